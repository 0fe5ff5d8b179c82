/*
 * COM event sink for an AxJamFileOperation; it keeps the parent but defines no callback methods
 * itself.
 */
using System.Runtime.InteropServices;

namespace AxShellBrowser
{
	[ClassInterfaceAttribute(ClassInterfaceType.None)]
	public class AxJamFileOperationEventMulticaster : ShellBrowser.IJamFileOperationEvents
	{
		private AxJamFileOperation parent;

		public AxJamFileOperationEventMulticaster(AxJamFileOperation parent)
		{
			this.parent = parent;
		}
	}
}
