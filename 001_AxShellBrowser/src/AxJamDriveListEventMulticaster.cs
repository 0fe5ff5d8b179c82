/*
 * Acts as the COM event sink for an AxJamDriveList: each callback of
 * ShellBrowser.IJamDriveListEvents is turned into a .NET event on the parent control. Every method
 * packs its arguments into an event-args object (plain EventArgs when there are none) and calls
 * the parent's matching RaiseOnOn method, with the parent as sender. For ref parameters, the value
 * in the event args is written back after the handlers run, so the COM caller sees any change a
 * handler made.
 */
using System;
using System.Runtime.InteropServices;
using System.ComponentModel.Design;
using StdVCL;

namespace AxShellBrowser
{
	/// <summary>
	/// With ClassInterfaceType.None, COM sees only the implemented event interface, not a generated
	/// class interface.
	/// </summary>
	[ClassInterfaceAttribute(ClassInterfaceType.None)]
	public class AxJamDriveListEventMulticaster : ShellBrowser.IJamDriveListEvents
	{
		/// <summary>
		/// Control on which every event is raised and which is passed as sender; set once in the
		/// constructor.
		/// </summary>
		private AxJamDriveList parent;

		public AxJamDriveListEventMulticaster(AxJamDriveList parent)
		{
			this.parent = parent;
		}

		/// <summary>
		/// If a handler sets e.canAdd to false, that value is copied back through the ref
		/// parameter, so the COM side sees the path refused.
		/// </summary>
		public virtual void OnAddPath(string path, ref bool canAdd)
		{
			IJamDriveListEvents_OnAddPathEvent e = new IJamDriveListEvents_OnAddPathEvent(path, canAdd);
			parent.RaiseOnOnAddPath(parent, e);
			canAdd = e.canAdd;
		}

		public virtual void OnCreateColumns()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnCreateColumns(parent, e);	
		}

		public virtual void OnCheckStateChanged(int itemIndex, string path, ShellBrowser.TxJamSelectionState checkState)
		{
			IJamDriveListEvents_OnCheckStateChangedEvent e = new IJamDriveListEvents_OnCheckStateChangedEvent(itemIndex, path, checkState);
			parent.RaiseOnOnCheckStateChanged(parent, e);	
		}

		public virtual void OnMouseEnter()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnMouseEnter(parent, e);	
		}

		public virtual void OnMouseLeave()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnMouseLeave(parent, e);	
		}

		public virtual void OnClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnClick(parent, e);	
		}

		public virtual void OnDblClick()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnDblClick(parent, e);	
		}

		/// <summary>
		/// Handlers may change e.key; the new value replaces the caller's key on return.
		/// </summary>
		public virtual void OnKeyPress(ref short key)
		{
			IJamDriveListEvents_OnKeyPressEvent e = new
				IJamDriveListEvents_OnKeyPressEvent(key);
			parent.RaiseOnOnKeyPress(parent, e);
			key = e.key;
		}

		public virtual void OnResize()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnResize(parent, e);	
		}

		public virtual void OnColumnDragged()
		{
			System.EventArgs e = new System.EventArgs();
			parent.RaiseOnOnColumnDragged(parent, e);	
		}

		/// <summary>
		/// A handler can stop the drop by clearing e.executeDrop, which is copied back to the ref
		/// parameter.
		/// </summary>
		public virtual void OnBeforeShellDrop(string dropTarget, IStrings droppedFiles, ref bool executeDrop)
		{
			IJamDriveListEvents_OnBeforeShellDropEvent e = new IJamDriveListEvents_OnBeforeShellDropEvent(dropTarget, droppedFiles, executeDrop);
			parent.RaiseOnOnBeforeShellDrop(parent, e);
			executeDrop = e.executeDrop;
		}

		public virtual void OnOperation(ShellBrowser.TJamShellOperation operation, IStrings files, string destination)
		{
			IJamDriveListEvents_OnOperationEvent e = new IJamDriveListEvents_OnOperationEvent(operation, files, destination);
			parent.RaiseOnOnOperation(parent, e);	
		}
	}

		
}
