/*
 * Carries one key-press code to OnKeyPress handlers in a public field.
 */
namespace AxShellBrowser
{
	public class IJamFolderComboXEvents_OnKeyPressEvent
	{
		public short key;

		public IJamFolderComboXEvents_OnKeyPressEvent(short key)
		{
			this.key = key;
		}
	}
}
