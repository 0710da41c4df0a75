// Stand-in for the FPDTCLib COM type library: only the interfaces that 001_AxFPDTCLib's wrappers
// call, declared from those callers. There is no COM here, so nothing implements them.
namespace FPDTCLib
{
    using System.Runtime.InteropServices;

    public interface INavBarCtl
    {
        [DispId(1)] object DTC__Preview { get; }
        [DispId(2)] object NavBarPtr { get; }
        void BeforeNavigate2(object pDisp, ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers, ref bool Cancel);
        void DocumentComplete(object pDisp, ref object pvURL);
        void RefreshNavBarPreview();
    }

    public interface IListViewCtl
    {
        [DispId(1)] object DTC__Preview { get; }
        [DispId(2)] object DTC__Tag { get; }
        [DispId(3)] string List { get; set; }
        [DispId(4)] string View { get; set; }
        [DispId(5)] string XML { get; set; }
        [DispId(8)] int IsDocLib { get; set; }
        [DispId(9)] string Style { get; set; }
        [DispId(10)] int FirstInsert { get; set; }
        [DispId(11)] string Empty { get; set; }
        void BeforeNavigate2(object pDisp, ref object URL, ref object Flags, ref object TargetFrameName, ref object PostData, ref object Headers, ref bool Cancel);
        void DocumentComplete(object pDisp, ref object pvURL);
        void RefreshPreview();
        void GetOwsLists(ref object pLists);
    }

    // The wrappers' event sink interface; the control raises no events they handle.
    public interface INotImplEventAdvise
    {
    }
}
