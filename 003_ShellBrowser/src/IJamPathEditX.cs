using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// DispId -552 is the standard AboutBox id, recognised by OLE hosts.
  /// </summary>
  [ComImport, TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable), Guid("855415B0-C640-4146-B2A9-4FDA5E8D1B98")]
  public interface IJamPathEditX
  {
    [DispId(-552)]
    void AboutBox();

    [DispId(-512)]
    [return: MarshalAs(UnmanagedType.Interface)]
    [return: ComAliasName("stdole.IFontDisp")]
    IFontDisp get_Font();

    [DispId(-512)]
    void let_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] IFontDisp Value);

    /// <summary>
    /// Putref form of the shared -512 font property; the reference is passed, not a copy.
    /// </summary>
    [DispId(-512)]
    void set_Font([In, MarshalAs(UnmanagedType.Interface), ComAliasName("stdole.IFontDisp")] ref IFontDisp Value);
  }
}
