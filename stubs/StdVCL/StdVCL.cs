// Stand-in for the StdVCL type library (the Delphi VCL's standard COM interfaces), which no
// package registry serves. It declares only IStrings, the one type the interop files name,
// with no members: nothing in the project calls any.
namespace StdVCL
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("EE05DFE2-5549-11D0-9EA9-0020AF3D82DA")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface IStrings
    {
    }
}
