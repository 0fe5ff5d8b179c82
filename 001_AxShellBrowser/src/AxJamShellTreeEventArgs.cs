/*
 * Holds the argument objects for the shell tree control's events, one class for each event that
 * carries data. Each constructor only copies its parameters into public fields. The event sink in
 * AxJamShellTreeEventMulticaster builds one of these for each incoming event and passes it to the
 * control's handlers. For events whose source passed a value by reference, the sink reads the
 * field back afterwards, so a handler's change to that field is what the source receives.
 */
using System;

namespace AxShellBrowser
{
    public class IJamShellTreeXEvents_OnContextMenuSelectEvent : EventArgs
    {
        public string command;
        /// <summary>
        /// Handlers may overwrite this field, and the sink copies its final value back to the
        /// source's by-reference flag once raising has finished.
        /// </summary>
        public bool execute;

        public IJamShellTreeXEvents_OnContextMenuSelectEvent(string command, bool execute)
        {
            this.command = command;
            this.execute = execute;
        }

    }

    public class IJamShellTreeXEvents_OnCheckStateChangedEvent : EventArgs
    {
        public int itemIndex;
        public string path;
        public ShellBrowser.TJamSelectionState checkState;

        public IJamShellTreeXEvents_OnCheckStateChangedEvent(int itemIndex, string path, ShellBrowser.TJamSelectionState checkState)
        {
            this.itemIndex = itemIndex;
            this.path = path;
            this.checkState = checkState;
        }
    }

    public class IJamShellTreeXEvents_OnKeyPressEvent : EventArgs
    {
        /// <summary>
        /// The sink reads this back after raising, so a handler that assigns a different key code
        /// changes the value the source gets back.
        /// </summary>
        public short key;

        public IJamShellTreeXEvents_OnKeyPressEvent(short key)
        {
            this.key = key;
        }
    }

    public class IJamShellTreeXEvents_OnBeforeShellDropEvent : EventArgs
    {
        public string dropTarget;
        public StdVCL.IStrings droppedFiles;
        /// <summary>
        /// Whatever value this holds after the handlers return is handed back to the source through
        /// its by-reference parameter.
        /// </summary>
        public bool executeDrop;

        public IJamShellTreeXEvents_OnBeforeShellDropEvent(string dropTarget, StdVCL.IStrings droppedFiles, bool executeDrop)
        {
            this.dropTarget = dropTarget;
            this.droppedFiles = droppedFiles;
            this.executeDrop = executeDrop;
        }

    }

    public class IJamShellTreeXEvents_OnAddFolderEvent : EventArgs
    {
        public string itemFullPath;
        /// <summary>
        /// Like executeDrop, this is read back after the handlers run and returned to the source by
        /// reference.
        /// </summary>
        public bool canAdd;

        public IJamShellTreeXEvents_OnAddFolderEvent(string itemFullPath, bool canAdd)
        {
            this.itemFullPath = itemFullPath;
            this.canAdd = canAdd;
        }

    }

    public class IJamShellTreeXEvents_OnEditCanceledEvent
    {
        public string itemFullPath;

        public IJamShellTreeXEvents_OnEditCanceledEvent(string itemFullPath)
        {
            this.itemFullPath = itemFullPath;
        }
    }

    public class IJamShellTreeXEvents_OnUpdatedFolderEvent : EventArgs
    {
        public string itemFullPath;

        public IJamShellTreeXEvents_OnUpdatedFolderEvent(string itemFullPath)
        {
            this.itemFullPath = itemFullPath;
        }
    }

    public class IJamShellTreeXEvents_OnChangeEvent : EventArgs
    {
        public string path;

        public IJamShellTreeXEvents_OnChangeEvent(string path)
        {
            this.path = path;
        }
    }

    public class IJamShellTreeXEvents_OnOperationEvent : EventArgs
    {
        public ShellBrowser.TJamShellOperation operation;
        /// <summary>
        /// The constructor stores the same list reference the source passed in, so handlers see
        /// that object itself rather than a copy.
        /// </summary>
        public StdVCL.IStrings files;
        public string destination;

        public IJamShellTreeXEvents_OnOperationEvent(ShellBrowser.TJamShellOperation operation, StdVCL.IStrings files, string destination)
        {
            this.operation = operation;
            this.files = files;
            this.destination = destination;
        }

    }
}
