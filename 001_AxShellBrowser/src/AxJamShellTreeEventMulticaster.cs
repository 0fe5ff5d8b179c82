/*
 * Receives the shell tree's COM events and forwards each one to the owning AxJamShellTree. Every
 * callback wraps its parameters in the matching argument object, or a plain EventArgs when there
 * are none. It then calls the parent's RaiseOn method with the parent as sender and returns. For
 * the four callbacks with by-reference parameters, the field is read back from the argument object
 * after raising, so whatever the handlers leave there becomes the value the event source sees.
 */
using System;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace AxShellBrowser
{
	/// <summary>
	/// No class interface is generated, so COM clients reach this object only through the event
	/// interface it implements.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public class AxJamShellTreeEventMulticaster : ShellBrowser.IJamShellTreeXEvents
	{
		/// <summary>
		/// This is set once in the constructor and never checked, so a null parent makes the first
		/// incoming event throw a NullReferenceException.
		/// </summary>
		AxJamShellTree parent;
		
		public AxJamShellTreeEventMulticaster(AxJamShellTree parent)
		{
			this.parent = parent;
		}
		
		#region IJamShellTreeXEvents Members

		public virtual void OnContextMenuSelect(string command, ref bool execute)
		{
			IJamShellTreeXEvents_OnContextMenuSelectEvent e = new IJamShellTreeXEvents_OnContextMenuSelectEvent(command, execute);
			parent.RaiseOnOnContextMenuSelect(this.parent, e);
			// Example: the source passes execute as true, a handler sets e.execute to false, and
			// false is written back to the source here.
			execute = e.execute;
		}

		public virtual void OnCheckStateChanged(int itemIndex, string path, ShellBrowser.TJamSelectionState checkState)
		{
			IJamShellTreeXEvents_OnCheckStateChangedEvent e = new IJamShellTreeXEvents_OnCheckStateChangedEvent(itemIndex, path, checkState);
			parent.RaiseOnOnCheckStateChanged(this.parent, e);
		}

		public virtual void OnClick()
		{
                        EventArgs e = new EventArgs();
			parent.RaiseOnOnClick(this.parent, e);
		}

		public virtual void OnDblClick()
		{
                        EventArgs e = new EventArgs();
			parent.RaiseOnOnDblClick(this.parent, e);
		}

		public virtual void OnKeyPress(ref short key)
		{
			IJamShellTreeXEvents_OnKeyPressEvent e = new IJamShellTreeXEvents_OnKeyPressEvent(key);
			parent.RaiseOnOnKeyPress(this.parent, e);
			// Writing the field back lets a handler change the key code that the source holds when
			// this call returns.
			key = e.key;
		}

		public virtual void OnBeforeShellDrop(string dropTarget, StdVCL.IStrings droppedFiles, ref bool executeDrop)
		{
			IJamShellTreeXEvents_OnBeforeShellDropEvent e = new IJamShellTreeXEvents_OnBeforeShellDropEvent(dropTarget, droppedFiles, executeDrop);
			parent.RaiseOnOnBeforeShellDrop(this.parent, e);
			executeDrop = e.executeDrop;
		}

		public virtual void OnAddFolder(string itemFullPath, ref bool canAdd)
		{
			IJamShellTreeXEvents_OnAddFolderEvent e = new IJamShellTreeXEvents_OnAddFolderEvent(itemFullPath, canAdd);
			parent.RaiseOnOnAddFolder(this.parent, e);
			canAdd = e.canAdd;
		}

		public virtual void OnEditCanceled(string itemFullPath)
		{
			IJamShellTreeXEvents_OnEditCanceledEvent e = new IJamShellTreeXEvents_OnEditCanceledEvent(itemFullPath);
			parent.RaiseOnOnEditCanceled(this.parent, e);
		}

		public virtual void OnUpdatedFolder(string itemFullPath)
		{
			IJamShellTreeXEvents_OnUpdatedFolderEvent e = new IJamShellTreeXEvents_OnUpdatedFolderEvent(itemFullPath);
			parent.RaiseOnOnUpdatedFolder(this.parent, e);
		}

		public virtual void OnChange(string path)
		{
			IJamShellTreeXEvents_OnChangeEvent e = new IJamShellTreeXEvents_OnChangeEvent(path);
			parent.RaiseOnOnChange(this.parent, e);
		}

		public virtual void OnOperation(ShellBrowser.TJamShellOperation operation, StdVCL.IStrings files, string destination)
		{
			IJamShellTreeXEvents_OnOperationEvent e = new IJamShellTreeXEvents_OnOperationEvent(operation, files, destination);
			// The files list is passed on as the same reference, so handlers work with the
			// source's own list object.
			parent.RaiseOnOnOperation(this.parent, e);
		}

		public virtual void OnMouseEnter()
		{
                        EventArgs e = new EventArgs();
			parent.RaiseOnOnMouseEnter(this.parent, e);
		}

		public virtual void OnMouseLeave()
		{
                        EventArgs e = new EventArgs();
			parent.RaiseOnOnMouseLeave(this.parent, e);
		}

		#endregion
	}
}
