/*
 * Declares the dual COM interface of a selection list keyed by path strings: a path is added,
 * removed or queried for its TJamSelectionState, entries are read by index or through FindNext,
 * and the list can be saved to or loaded from an INI file section. BeginUpdate and EndUpdate are
 * separate calls. All strings cross as BSTRs.
 */
using System;
using System.Runtime.InteropServices;
using stdole;

namespace ShellBrowser
{
  [ComImport, Guid("2E0381C8-14B0-4FAE-BA29-909832DBF9E3"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamSelectionListX
  {
    [DispId(202)]
    TJamSelectionState IsPathSelected([In, MarshalAs(UnmanagedType.BStr)] string Path);

    /// <summary>
    /// Takes its path as a BSTR under the parameter name sFQPath.
    /// </summary>
    [DispId(203)]
    void AddPathToSelection([In, MarshalAs(UnmanagedType.BStr)] string sFQPath);

    [DispId(204)]
    void RemovePathFromSelection([In, MarshalAs(UnmanagedType.BStr)] string sFQPath);

    [DispId(205)]
    void BeginUpdate();

    [DispId(206)]
    void EndUpdate();

    [DispId(207)]
    void Clear();

    [DispId(208)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string FindNext();

    /// <summary>
    /// File name and section are both passed as BSTRs.
    /// </summary>
    [DispId(212)]
    void SaveToIniFile([In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In, MarshalAs(UnmanagedType.BStr)] string section);

    [DispId(213)]
    void LoadFromIniFile([In, MarshalAs(UnmanagedType.BStr)] string sFileName, [In, MarshalAs(UnmanagedType.BStr)] string section);

    /// <summary>
    /// Declared last although its DispId 211 is lower than 212 and 213; the vtable slot follows
    /// declaration order, so it must stay here.
    /// </summary>
    [DispId(211)]
    [return: MarshalAs(UnmanagedType.BStr)]
    string Path([In] int Index);
  }
}
