/*
 * Connects .NET handlers for the single OnChange event of a watched COM object to its connection
 * point, using the same scheme as the drive-list provider. add_OnChange calls Init if no
 * connection point is held, advises a new sink helper and keeps it with its cookie.
 * remove_OnChange unadvises the first equal handler, and after the last one it releases the
 * connection point so a later add starts over.
 */
using System;
using System.Threading;
using System.Runtime.InteropServices;
using StdVCL;

namespace ShellBrowser
{
	internal sealed partial class IJamPathEditXEvents_EventProvider : IJamPathEditXEvents_Event, IDisposable
	{
		private System.Runtime.InteropServices.ComTypes.IConnectionPointContainer m_ConnectionPointContainer;
		private System.Collections.ArrayList m_aEventSinkHelpers;
		/// <summary>
		/// Null until the first add_OnChange and again after the last handler is removed.
		/// </summary>
		private System.Runtime.InteropServices.ComTypes.IConnectionPoint m_ConnectionPoint;

		private void Init()
		{
			System.Runtime.InteropServices.ComTypes.IConnectionPoint connectionPoint = null;
			var key = new Guid(new byte[] { 223, 132, 130, 4, 222, 237, 48, 79, 164, 64, 75, 221, 156, 194, 65, 143 }); //'{048284DF-EDDE-4F30-A440-4BDD9CC2418F}'
			// A failing lookup throws and leaves m_ConnectionPoint null.
			m_ConnectionPointContainer.FindConnectionPoint(ref key, out connectionPoint);
			m_ConnectionPoint = connectionPoint;
			m_aEventSinkHelpers = new System.Collections.ArrayList();
		}

		public void add_OnChange(IJamPathEditXEvents_OnChangeEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_ConnectionPoint == null)
				{
					Init();
				}
				IJamPathEditXEvents_SinkHelper sh = new IJamPathEditXEvents_SinkHelper();
				int cookie = 0;
				m_ConnectionPoint.Advise(sh, out cookie);
				sh.m_dwCookie = cookie;
				// The helper carries only this delegate plus its cookie.
				sh.m_OnChangeDelegate = value;
				m_aEventSinkHelpers.Add(sh);
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		public void remove_OnChange(IJamPathEditXEvents_OnChangeEventHandler value)
		{
			Monitor.Enter(this);
			try
			{
				if (m_aEventSinkHelpers != null)
				{
					int count = m_aEventSinkHelpers.Count;
					for (int i = 0; i < count; i++)
					{
						IJamPathEditXEvents_SinkHelper sh = (IJamPathEditXEvents_SinkHelper)m_aEventSinkHelpers[i];
						if (sh.m_OnChangeDelegate != null && sh.m_OnChangeDelegate.Equals(value))
						{
							m_aEventSinkHelpers.RemoveAt(i);
							m_ConnectionPoint.Unadvise(sh.m_dwCookie);
							// count is taken before RemoveAt, so 1 means no handlers remain.
							if (count == 1)
							{
								Marshal.ReleaseComObject(m_ConnectionPoint);
								m_ConnectionPoint = null;
								m_aEventSinkHelpers = null;
							}
							break;
						}
					}
				}
			}
			finally
			{
				Monitor.Exit(this);
			}
		}

		/// <summary>
		/// Stores the container only; COM calls start at the first add_OnChange.
		/// </summary>
		public IJamPathEditXEvents_EventProvider(object objectToWatch)
		{
			m_ConnectionPointContainer = (System.Runtime.InteropServices.ComTypes.IConnectionPointContainer)objectToWatch;
		}

		public void Dispose()
		{
			// Invoking object's Finalize through reflection dispatches to the most derived
			// Finalize of this instance.
			typeof(object).GetMethod("Finalize", System.Reflection.BindingFlags.Instance | System.Reflection.BindingFlags.NonPublic).Invoke(this, null);
			GC.SuppressFinalize(this);
		}
	}
}
