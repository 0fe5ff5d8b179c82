namespace AxShellBrowser
{
    using System.Windows.Forms;
    using ShellBrowser;
    using StdVCL;

    public class IJamShellTreeXEvents_OnContextMenuSelectEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnContextMenuSelectEvent(string command, bool execute)
        {
            // No argument is checked; a null command is stored as given.
            this.command = command;
            this.execute = execute;
        }


        // Fields
        public string command;
        /// <summary>
        /// This is a public writable field, so an event handler can change it after construction;
        /// the object keeps whatever value was last written.
        /// </summary>
        public bool execute;
    }

    public class IJamShellTreeXEvents_OnCheckStateChangedEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnCheckStateChangedEvent(int itemIndex, string path, TJamSelectionState checkState)
        {
            this.itemIndex = itemIndex;
            this.path = path;
            this.checkState = checkState;
        }


        // Fields
        public int itemIndex;
        public string path;
        public TJamSelectionState checkState;
    }

    public class IJamShellTreeXEvents_OnKeyPressEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnKeyPressEvent(short key)
        {
            this.key = key;
        }


        // Fields
        public short key;
    }

    public class IJamShellTreeXEvents_OnBeforeShellDropEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnBeforeShellDropEvent(string dropTarget, IStrings droppedFiles, bool executeDrop)
        {
            this.dropTarget = dropTarget;
            // Only the reference is stored, not a copy of the list, so changes made through the
            // same IStrings instance show through this field.
            this.droppedFiles = droppedFiles;
            this.executeDrop = executeDrop;
        }


        // Fields
        public string dropTarget;
        public IStrings droppedFiles;
        /// <summary>
        /// As with execute, a handler may overwrite this, and nothing here ties it to dropTarget or
        /// droppedFiles.
        /// </summary>
        public bool executeDrop;
    }

    public class IJamShellTreeXEvents_OnAddFolderEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnAddFolderEvent(string itemFullPath, bool canAdd)
        {
            this.itemFullPath = itemFullPath;
            this.canAdd = canAdd;
        }


        // Fields
        public string itemFullPath;
        /// <summary>
        /// Handlers can overwrite this, as with execute.
        /// </summary>
        public bool canAdd;
    }

    public class IJamShellTreeXEvents_OnUpdatedFolderEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnUpdatedFolderEvent(string itemFullPath)
        {
            this.itemFullPath = itemFullPath;
        }


        // Fields
        public string itemFullPath;
    }

    public class IJamShellTreeXEvents_OnChangeEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnChangeEvent(string path)
        {
            this.path = path;
        }


        // Fields
        public string path;
    }

    public class IJamShellTreeXEvents_OnOperationEvent
    {
        // Methods
        public IJamShellTreeXEvents_OnOperationEvent(TJamShellOperation operation, IStrings files, string destination)
        {
            this.operation = operation;
            // As with droppedFiles, the reference is stored rather than copied.
            this.files = files;
            this.destination = destination;
        }


        // Fields
        public TJamShellOperation operation;
        public IStrings files;
        public string destination;
    }
}
