using System;
using System.Runtime.InteropServices;
using StdVCL;
using stdole;

namespace ShellBrowser
{
  /// <summary>
  /// Dual interface: calls can go through the vtable or through IDispatch with the DispIds below,
  /// so the method order and the DispIds must both stay as they are.
  /// </summary>
  [ComImport, Guid("B272BD1F-3FE2-4F65-B587-75CEB048D8ED"), TypeLibType(TypeLibTypeFlags.FDual | TypeLibTypeFlags.FDispatchable)]
  public interface IJamFileOperation
  {
    [DispId(201)]
    bool execute();

    [DispId(210)]
    int DrawTextBiDiModeFlagsReadingOnly();

    [DispId(211)]
    void InitiateAction();

    [DispId(212)]
    bool IsRightToLeft();

    [DispId(213)]
    bool UseRightToLeftReading();

    [DispId(214)]
    bool UseRightToLeftScrollBar();

    [DispId(216)]
    void SetSubComponent([In] bool IsSubComponent);

    /// <summary>
    /// Hidden from the type library; reads one option flag at a time rather than the whole set.
    /// </summary>
    [DispId(217)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    bool GetOptions([In] TJamFileOperationOptions Flag);

    /// <summary>
    /// Include true adds Flag to the option set and false removes it; other flags stay unchanged.
    /// </summary>
    [DispId(218)]
    [TypeLibFunc(TypeLibFuncFlags.FHidden)]
    void SetOptions([In] TJamFileOperationOptions Flag, [In] bool Include);
  }
}
