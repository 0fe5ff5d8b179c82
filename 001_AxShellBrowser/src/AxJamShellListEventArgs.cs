/*
 * Defines plain argument holders for shell list events. Each constructor copies its parameters
 * into the public fields of the same names and does no checking, so null strings, null IStrings
 * lists and any int or short values pass through unchanged. The fields stay writable after
 * construction.
 */
using System.Windows.Forms;
using ShellBrowser;
using StdVCL;

namespace AxShellBrowser
{
    public class IJamShellListEvents_OnContextMenuSelectEvent
    {
        public string command;
        public bool execute;

        public IJamShellListEvents_OnContextMenuSelectEvent(string command, bool execute)
        {
            this.command = command;
            this.execute = execute;
        }
    }

    public class IJamShellListEvents_OnCheckStateChangedEvent
    {
        public int itemIndex;
        public string path;
        public TJamSelectionState checkState;

        public IJamShellListEvents_OnCheckStateChangedEvent(int itemIndex,
                                                            string path,
                                                            TJamSelectionState checkState)
        {
            this.itemIndex = itemIndex;
            this.path = path;
            this.checkState = checkState;
        }
    }

    public class IJamShellListEvents_OnKeyPressEvent
    {
        /// <summary>
        /// Held as a 16-bit short; the constructor stores whatever value it is given, with no
        /// conversion to a char or key code.
        /// </summary>
        public short key;

        public IJamShellListEvents_OnKeyPressEvent(short key)
        {
            this.key = key;
        }
    }

    public class IJamShellListEvents_OnAddItemEvent
    {
        public string itemFullPath;
        public bool canAdd;

        public IJamShellListEvents_OnAddItemEvent(string itemFullPath, bool canAdd)
        {
            this.itemFullPath = itemFullPath;
            this.canAdd = canAdd;
        }
    }

    public class IJamShellListEvents_OnBeforeShellDropEvent
    {
        public string dropTarget;
        /// <summary>
        /// Holds the same IStrings reference the constructor received, so later changes made
        /// through that reference are visible here.
        /// </summary>
        public IStrings droppedFiles;
        public bool executeDrop;

        public IJamShellListEvents_OnBeforeShellDropEvent(string dropTarget,
                                                          IStrings droppedFiles,
                                                          bool executeDrop)
        {
            this.dropTarget = dropTarget;
            this.droppedFiles = droppedFiles;
            this.executeDrop = executeDrop;
        }
    }

    public class IJamShellListEvents_OnOperationEvent
    {
        public TJamShellOperation operation;
        /// <summary>
        /// As with droppedFiles, this keeps the caller's IStrings reference rather than a separate
        /// list.
        /// </summary>
        public IStrings files;
        public string destination;

        /// <summary>
        /// Parameters come in the same order as the fields: operation, files, destination.
        /// </summary>
        public IJamShellListEvents_OnOperationEvent(TJamShellOperation operation,
                                                    IStrings files,
                                                    string destination)
        {
            this.operation = operation;
            this.files = files;
            this.destination = destination;
        }
    }
}
