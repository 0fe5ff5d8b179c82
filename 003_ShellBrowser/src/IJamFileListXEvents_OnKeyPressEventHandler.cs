/*
 * Handler type whose Key is passed by reference both ways, so a handler's change to it reaches the
 * caller.
 */
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComVisible(false)]
  public delegate void IJamFileListXEvents_OnKeyPressEventHandler([In, Out] ref short Key);
}
