/*
 * Defines the argument classes for the drive list control's events and the delegates that receive
 * them. Each class stores the values passed to its constructor in public fields and does nothing
 * else, and each delegate takes a sender plus one of these classes.
 */
using System.Runtime.InteropServices.ComTypes;

namespace AxShellBrowser {
    using ShellBrowser;

    /// <summary>
    /// The fields are public and writable, so a handler can change them after the constructor has
    /// set them; nothing checks for null or empty paths.
    /// </summary>
    public class IJamDriveListEvents_OnAddPathEvent
    {
        public string path;
        public bool canAdd;

        public IJamDriveListEvents_OnAddPathEvent(string path, bool canAdd)
        {
            this.path = path;
            this.canAdd = canAdd;
        }
    }

    public class IJamDriveListEvents_OnCheckStateChangedEvent
    {
        /// <summary>
        /// itemIndex and path are stored separately, and nothing checks that the index lies in
        /// range or matches the path.
        /// </summary>
        public int itemIndex;
        public string path;
        public TxJamSelectionState checkState;

        public IJamDriveListEvents_OnCheckStateChangedEvent(int itemIndex, string path, TxJamSelectionState checkState)
        {
            this.itemIndex = itemIndex;
            this.path = path;
            this.checkState = checkState;
        }
    }

    public class IJamDriveListEvents_OnKeyPressEvent
    {
        public short key;

        public IJamDriveListEvents_OnKeyPressEvent(short key)
        {
            this.key = key;
        }
    }

    public class IJamDriveListEvents_OnBeforeShellDropEvent
    {
        public string dropTarget;
        /// <summary>
        /// Holds the reference passed to the constructor rather than a copy, so handlers see that
        /// same list object.
        /// </summary>
        public StdVCL.IStrings droppedFiles;
        public bool executeDrop;

        public IJamDriveListEvents_OnBeforeShellDropEvent(string dropTarget, StdVCL.IStrings droppedFiles, bool executeDrop)
        {
            this.dropTarget = dropTarget;
            this.droppedFiles = droppedFiles;
            this.executeDrop = executeDrop;
        }
    }

    public class IJamDriveListEvents_OnOperationEvent
    {
        public TJamShellOperation operation;
        public StdVCL.IStrings files;
        public string destination;

        public IJamDriveListEvents_OnOperationEvent(TJamShellOperation operation, StdVCL.IStrings files, string destination)
        {
            this.operation = operation;
            this.files = files;
            this.destination = destination;
        }
    }

    /// <summary>
    /// All five delegates share the (object sender, argument object) shape, but each argument class
    /// belongs to exactly one event and they are not interchangeable.
    /// </summary>
    public delegate void IJamDriveListEvents_OnAddPathEventHandler(object sender, IJamDriveListEvents_OnAddPathEvent e);

    public delegate void IJamDriveListEvents_OnCheckStateChangedEventHandler(object sender, IJamDriveListEvents_OnCheckStateChangedEvent e);

    public delegate void IJamDriveListEvents_OnKeyPressEventHandler(object sender, IJamDriveListEvents_OnKeyPressEvent e);

    public delegate void IJamDriveListEvents_OnBeforeShellDropEventHandler(object sender, IJamDriveListEvents_OnBeforeShellDropEvent e);

    public delegate void IJamDriveListEvents_OnOperationEventHandler(object sender, IJamDriveListEvents_OnOperationEvent e);
}
