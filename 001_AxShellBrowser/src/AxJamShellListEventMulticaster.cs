/*
 * Turns callbacks from the shell list's COM event interface into .NET events on an AxJamShellList.
 * Each callback builds an event-args object, either a plain EventArgs or a type carrying the
 * callback's arguments. It then calls the matching RaiseOn method on the parent, passing the
 * parent as the sender. For callbacks with ref parameters, the value is copied into the args
 * before handlers run and copied back afterwards, so handlers can change what the caller receives.
 */
namespace AxShellBrowser
{
    using System;
    using System.Runtime.InteropServices;
    using System.Windows.Forms;

    /// <summary>
    /// With ClassInterfaceType.None, no class interface is generated, so COM reaches this object
    /// only through the interfaces it implements.
    /// </summary>
    [ClassInterface(ClassInterfaceType.None)]
    public class AxJamShellListEventMulticaster : ShellBrowser.IJamShellListEvents
    {
        /// <summary>
        /// The control whose events are raised. It is set once in the constructor and never checked
        /// for null, so a null parent makes every callback throw.
        /// </summary>
        private AxJamShellList parent;
        
        public AxJamShellListEventMulticaster(AxJamShellList parent)
        {
            this.parent = parent;
        }
        
        /// <summary>
        /// Callbacks without arguments all follow this pattern: a fresh EventArgs, with the parent
        /// as sender.
        /// </summary>
        public virtual void OnPopulated()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnPopulated(this.parent, e);
        }
        
        public virtual void OnCreateColumns()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnCreateColumns(this.parent, e);
        }
        
        public virtual void OnContextMenuSelect(string command, ref bool execute)
        {
            IJamShellListEvents_OnContextMenuSelectEvent e = new IJamShellListEvents_OnContextMenuSelectEvent(command, execute);
            this.parent.RaiseOnOnContextMenuSelect(this.parent, e);
            // Handlers may change e.execute, and the final value goes back through the ref
            // parameter; if execute arrives true and a handler sets it false, the caller sees
            // false.
            execute = e.execute;
        }
        
        public virtual void OnCheckStateChanged(int itemIndex, string path, ShellBrowser.TJamSelectionState checkState)
        {
            IJamShellListEvents_OnCheckStateChangedEvent e = new IJamShellListEvents_OnCheckStateChangedEvent(itemIndex, path, checkState);
            this.parent.RaiseOnOnCheckStateChanged(this.parent, e);
        }
        
        public virtual void OnClick()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnClick(this.parent, e);
        }
        
        public virtual void OnDblClick()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnDblClick(this.parent, e);
        }
        
        public virtual void OnKeyPress(ref short key)
        {
            IJamShellListEvents_OnKeyPressEvent e = new IJamShellListEvents_OnKeyPressEvent(key);
            this.parent.RaiseOnOnKeyPress(this.parent, e);
            // Returns whatever key value the handlers left in e.key, which may be the original one
            // if no handler changed it.
            key = e.key;
        }
        
        public virtual void OnResize()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnResize(this.parent, e);
        }
        
        public virtual void OnColumnDragged()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnColumnDragged(this.parent, e);
        }
        
        public virtual void OnPathChanged()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnPathChanged(this.parent, e);
        }
        
        public virtual void OnAddItem(string itemFullPath, ref bool canAdd)
        {
            IJamShellListEvents_OnAddItemEvent e = new IJamShellListEvents_OnAddItemEvent(itemFullPath, canAdd);
            this.parent.RaiseOnOnAddItem(this.parent, e);
            // Writes the handlers' decision back so the caller learns whether the item may be
            // added.
            canAdd = e.canAdd;
        }
        
        public virtual void OnBeforeShellDrop(string dropTarget, StdVCL.IStrings droppedFiles, ref bool executeDrop)
        {
            IJamShellListEvents_OnBeforeShellDropEvent e = new IJamShellListEvents_OnBeforeShellDropEvent(dropTarget, droppedFiles, executeDrop);
            this.parent.RaiseOnOnBeforeShellDrop(this.parent, e);
            // Writes the handlers' decision back to the caller so it knows whether to carry out
            // the drop.
            executeDrop = e.executeDrop;
        }
        
        /// <summary>
        /// No ref parameter here, so nothing the handlers do to the args returns to the caller.
        /// </summary>
        public virtual void OnOperation(ShellBrowser.TJamShellOperation operation, StdVCL.IStrings files, string destination)
        {
            IJamShellListEvents_OnOperationEvent e = new IJamShellListEvents_OnOperationEvent(operation, files, destination);
            this.parent.RaiseOnOnOperation(this.parent, e);
        }
        
        public virtual void OnMouseEnter()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnMouseEnter(this.parent, e);
        }
        
        public virtual void OnMouseLeave()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnMouseLeave(this.parent, e);
        }
        
        public virtual void OnBeforeFullRefresh()
        {
            EventArgs e = new EventArgs();
            this.parent.RaiseOnOnBeforeFullRefresh(this.parent, e);
        }
    }
}
