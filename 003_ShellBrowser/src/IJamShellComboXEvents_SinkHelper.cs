/*
 * Forwards the five events of IJamShellComboXEvents to matching public delegate fields, so a
 * caller subscribes by assigning a field. Each event method checks its delegate for null first, so
 * an event with no handler does nothing. The attributes hide the class from type-library browsers
 * and give it no class interface of its own.
 */
using System.Runtime.InteropServices;

namespace ShellBrowser
{
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    [ClassInterface(ClassInterfaceType.None)]
    public sealed class IJamShellComboXEvents_SinkHelper : IJamShellComboXEvents
    {
        public IJamShellComboXEvents_OnChangeEventHandler m_OnChangeDelegate;
        public IJamShellComboXEvents_OnClickEventHandler m_OnClickDelegate;
        public IJamShellComboXEvents_OnDblClickEventHandler m_OnDblClickDelegate;
        public IJamShellComboXEvents_OnDropDownEventHandler m_OnDropDownDelegate;
        public IJamShellComboXEvents_OnCloseUpEventHandler m_OnCloseUpDelegate;
        /// <summary>
        /// Starts at zero; nothing in this class reads it or changes it afterwards.
        /// </summary>
        public int m_dwCookie;

        public void OnChange()
        {
            if ((m_OnChangeDelegate != null))
            {
                m_OnChangeDelegate();
            }
        }

        public void OnClick()
        {
            if ((m_OnClickDelegate != null))
            {
                m_OnClickDelegate();
            }
        }

        public void OnDblClick()
        {
            if ((m_OnDblClickDelegate != null))
            {
                m_OnDblClickDelegate();
            }
        }

        public void OnDropDown()
        {
            if ((m_OnDropDownDelegate != null))
            {
                m_OnDropDownDelegate();
            }
        }

        public void OnCloseUp()
        {
            if ((m_OnCloseUpDelegate != null))
            {
                m_OnCloseUpDelegate();
            }
        }

        /// <summary>
        /// Internal, so only code in this assembly can create a sink. Every delegate starts unset.
        /// </summary>
        internal IJamShellComboXEvents_SinkHelper()
        {
            this.m_dwCookie = 0;
            this.m_OnChangeDelegate = null;
            this.m_OnClickDelegate = null;
            this.m_OnDblClickDelegate = null;
            this.m_OnDropDownDelegate = null;
            this.m_OnCloseUpDelegate = null;
        }
    }
}
