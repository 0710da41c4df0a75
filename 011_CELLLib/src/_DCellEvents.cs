#pragma warning disable CS1591

namespace CELLLib
{
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;

    /// <summary>
    /// ComImport with this Guid makes the runtime treat the interface as the COM interface
    /// identified by that IID. InterfaceIsIDispatch means callers reach members only through
    /// IDispatch by DispId, so reordering or renaming methods does not change the binding, but
    /// changing a DispId or a parameter type breaks it.
    /// </summary>
    [ComImport()]
    [Guid("DD44C0E9-B2CF-11D1-8DD3-444553540000")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface _DCellEvents
    {
        /// <summary>
        /// PreserveSig stops the runtime from turning HRESULTs into exceptions for this member, and
        /// InternalCall marks it as having no managed body; every member below carries the same
        /// pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(1)]
        void OnNewPageSetup(int pageno);

        /// <summary>
        /// The ref bool is how the handler answers: whatever it leaves in allow is marshalled back
        /// to the control after the call. OnAllowMoveVBS at DispId 32 asks the same question with
        /// allow as a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(2)]
        void OnAllowMove(int oldcol, int oldrow, int newcol, int newrow, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(3)]
        void OnAllowSizeRow(int row, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(4)]
        void OnAllowSizeCol(int col, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(5)]
        void OnAllowSizeTopLabel(ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(6)]
        void OnAllowSizeSideLabel(ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(7)]
        void OnColChange(int oldcol, int newcol);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(8)]
        void OnRowChange(int oldrow, int newrow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(9)]
        void OnCellChange(int oldcol, int oldrow, int newcol, int newrow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(10)]
        void OnLeftColChange(int oldcol, int newcol);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(11)]
        void OnTopRowChange(int oldrow, int newrow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(12)]
        void OnPageChange(int oldpage, int newpage);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(13)]
        void OnAllowInputFormula(int col, int row, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(14)]
        void OnAllowChartGuide(int col, int row, ref bool allow);

        /// <summary>
        /// updn is passed by value, unlike the ref parameters of the Allow callbacks, so a handler
        /// can read it but cannot send a value back through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(15)]
        void OnLClickGrid(int col, int row, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(16)]
        void OnRClickGrid(int col, int row, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(17)]
        void OnDClickGrid(int col, int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(18)]
        void OnLClickTopLabel(int col, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(19)]
        void OnRClickTopLabel(int col, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(20)]
        void OnDClickTopLabel(int col);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(21)]
        void OnLClickSideLabel(int row, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(22)]
        void OnRClickSideLabel(int row, bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(23)]
        void OnDClickSideLabel(int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(24)]
        void OnLClickCorner(bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(25)]
        void OnRClickCorner(bool updn);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(26)]
        void OnDClickCorner();

        /// <summary>
        /// -600 and -601 are the stock OLE control dispatch IDs for Click and DblClick, which is
        /// why they sit outside the control's own positive numbering.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-600)]
        void Click();

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(-601)]
        void DblClick();

        /// <summary>
        /// keycode is by ref, so the handler may overwrite the code before control returns to the
        /// caller. OnKeyDownVBS at DispId 39 passes the same value wrapped in a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(27)]
        void OnKeyDown(ref int keycode);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(28)]
        void OnCharDown(ref int charcode);

        /// <summary>
        /// The user-function callback with typed inputs. name arrives as a BSTR, rettype and
        /// paranum as 16-bit values, and paratype as a single int by reference. The handler stores
        /// its result in funcResult, a VARIANT that can carry any type back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(29)]
        void OnExecuteUserFunc(
            [MarshalAs(UnmanagedType.BStr)] string name,
            short rettype,
            short paranum,
            ref int paratype,
            [MarshalAs(UnmanagedType.Struct)] ref object funcResult);

        /// <summary>
        /// data and changed both flow back to the caller. data is a VARIANT the handler may replace
        /// with a value of any type, while changed is a typed bool. In OnGetCellDataVBS both are
        /// VARIANTs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(30)]
        void OnGetCellData(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object data,
            ref bool changed);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(31)]
        void OnAllowEditCellVBS(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        /// <summary>
        /// VARIANT form of OnAllowMove. The answer is written into allow as a boxed object, and the
        /// marshaller converts it to a VARIANT of whatever type was stored. For example, storing
        /// true yields a boolean VARIANT, while storing 1 yields an integer one.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(32)]
        void OnAllowMoveVBS(
            int oldcol,
            int oldrow,
            int newcol,
            int newrow,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(33)]
        void OnAllowSizeRowVBS(
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(34)]
        void OnAllowSizeColVBS(
            int col,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(35)]
        void OnAllowSizeTopLabelVBS([MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(36)]
        void OnAllowSizeSideLabelVBS([MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(37)]
        void OnAllowInputFormulaVBS(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(38)]
        void OnAllowChartGuideVBS(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(39)]
        void OnKeyDownVBS([MarshalAs(UnmanagedType.Struct)] ref object keycode);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(40)]
        void OnCharDownVBS([MarshalAs(UnmanagedType.Struct)] ref object charcode);

        /// <summary>
        /// Differs from OnExecuteUserFunc in width and form only. rttype and paranum are int rather
        /// than short, and paratype arrives as a by-value BSTR instead of a ref int, so the handler
        /// cannot return anything through it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(41)]
        void OnExecuteUserFuncVBS(
            [MarshalAs(UnmanagedType.BStr)] string name,
            int rttype,
            int paranum,
            [MarshalAs(UnmanagedType.BStr)] string paratype,
            [MarshalAs(UnmanagedType.Struct)] ref object funcResult);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(42)]
        void OnGetCellDataVBS(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object data,
            [MarshalAs(UnmanagedType.Struct)] ref object changed);

        /// <summary>
        /// data1 and data2 are by-value VARIANTs, so only compareresult reaches the caller. Here
        /// compareresult is a VARIANT, while OnCompareSortData at DispId 44 takes it as a ref int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(43)]
        void OnCompareSortDataVBS(
            [MarshalAs(UnmanagedType.Struct)] object data1,
            [MarshalAs(UnmanagedType.Struct)] object data2,
            [MarshalAs(UnmanagedType.Struct)] ref object compareresult);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(44)]
        void OnCompareSortData(
            [MarshalAs(UnmanagedType.Struct)] object data1,
            [MarshalAs(UnmanagedType.Struct)] object data2,
            ref int compareresult);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(45)]
        void OnAllowEditCell(int col, int row, ref bool allow);

        /// <summary>
        /// text is a by-value VARIANT, so, unlike the Allow callbacks, nothing the handler does to
        /// it is returned to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(46)]
        void OnEditError(int col, int row, [MarshalAs(UnmanagedType.Struct)] object text);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(47)]
        void OnAllowComeToPage(
            int page,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(48)]
        void OnAllowDeleteCell(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        /// <summary>
        /// Has the same shape as OnGetCellDataVBS, with data and changed both VARIANT refs. Among
        /// these members it has no typed twin.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(49)]
        void OnSetCellData(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object data,
            [MarshalAs(UnmanagedType.Struct)] ref object changed);

        /// <summary>
        /// guidestring is a VARIANT ref. OnUserFuncGuide2 at DispId 66 takes the same value as a
        /// ref BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(50)]
        void OnUserFuncGuide(
            int parent,
            [MarshalAs(UnmanagedType.BStr)] string funcname,
            [MarshalAs(UnmanagedType.Struct)] ref object guidestring);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(51)]
        void OnAllowSizeRowInGrid(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(52)]
        void OnAllowSizeColInGrid(
            int col,
            int row,
            [MarshalAs(UnmanagedType.Struct)] ref object allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(53)]
        void OnEditFinish(
            int col,
            int row,
            [MarshalAs(UnmanagedType.BStr)] string str,
            [MarshalAs(UnmanagedType.Struct)] ref object valid);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(54)]
        void OnCellButtonClicked(int col, int row);

        /// <summary>
        /// processed is a VARIANT ref here; OnPrint2 at DispId 69 carries it as a ref short.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(55)]
        void OnPrint([MarshalAs(UnmanagedType.Struct)] ref object processed);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(56)]
        void OnCellRadioChanged(int col, int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(57)]
        void OnCellCheckChanged(int col, int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(58)]
        void OnCellSpinScrolled(int col, int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(59)]
        void OnCellDropSelected(int col, int row);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(60)]
        void OnInputFormula([MarshalAs(UnmanagedType.Struct)] ref object processed);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(61)]
        void OnStartPrintDoc(int handle);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(62)]
        void OnEndPrintDoc(int handle);

        /// <summary>
        /// The members numbered 63 through 71 restate earlier VARIANT-based callbacks with typed
        /// refs: bool for allow and valid, short for processed, and string for the guide and result
        /// text. The earlier DispIds remain declared, so a sink implementing this interface must
        /// provide both forms.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(63)]
        void OnAllowDeleteCell2(int col, int row, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(64)]
        void OnAllowSizeColInGrid2(int col, int row, ref bool allow);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(65)]
        void OnAllowSizeRowInGrid2(int col, int row, ref bool allow);

        /// <summary>
        /// guidestring is a ref BSTR here rather than the VARIANT of OnUserFuncGuide, so the
        /// handler can hand back only a string or null.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(66)]
        void OnUserFuncGuide2(
            int parent,
            [MarshalAs(UnmanagedType.BStr)] string funcname,
            [MarshalAs(UnmanagedType.BStr)] ref string guidestring);

        /// <summary>
        /// valid becomes a typed ref bool, where OnEditFinish at DispId 53 carries it as a VARIANT.
        /// The edited text still arrives by value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(67)]
        void OnEditFinish2(
            int col,
            int row,
            [MarshalAs(UnmanagedType.BStr)] string text,
            ref bool valid);

        /// <summary>
        /// processed is a 16-bit ref value here, where OnInputFormula takes a VARIANT. OnPrint2
        /// below follows the same pattern against OnPrint.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(68)]
        void OnInputFormula2(ref short processed);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(69)]
        void OnPrint2(ref short processed);

        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(70)]
        void OnAllowComeToPage2(int pageno, ref bool allow);

        /// <summary>
        /// retype and paranum keep the 16-bit width of OnExecuteUserFunc. This form has no
        /// paratype, though, and returns the result as a BSTR in resultstr instead of a VARIANT.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [DispId(71)]
        void OnExecuteUserFunc2(
            [MarshalAs(UnmanagedType.BStr)] string name,
            short retype,
            short paranum,
            [MarshalAs(UnmanagedType.BStr)] ref string resultstr);
    }

    /// <summary>
    /// These delegates are not COM-visible. They exist only for
    /// managed subscribers, and COM never calls them directly.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_ClickEventHandler();

    /// <summary>
    /// Matches the parameterless DblClick member at DispId -601.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_DblClickEventHandler();

    /// <summary>
    /// Same parameters as OnAllowChartGuide, including the ref bool. A managed handler's assignment
    /// to allow is therefore visible to whoever invoked the delegate.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowChartGuideEventHandler(
        int col,
        int row,
        ref bool allow);

    /// <summary>
    /// Keeps MarshalAs(Struct) on allow so the object parameter lines up with the VARIANT in
    /// OnAllowChartGuideVBS.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowChartGuideVBSEventHandler(
        int col,
        int row,
        [MarshalAs(UnmanagedType.Struct)] ref object allow);

    /// <summary>
    /// Typed counterpart of the delegate below, just as DispId 70 is of DispId 47. The two differ
    /// in the type of allow and in the name of the page parameter.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowComeToPage2EventHandler(
        int pageno,
        ref bool allow);

    /// <summary>
    /// allow stays a VARIANT ref, matching OnAllowComeToPage at DispId 47, so a handler may store
    /// any boxed value in it.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowComeToPageEventHandler(
        int page,
        [MarshalAs(UnmanagedType.Struct)] ref object allow);

    /// <summary>
    /// Mirrors OnAllowDeleteCell2 at DispId 63, where allow is a plain ref bool.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowDeleteCell2EventHandler(
        int col,
        int row,
        ref bool allow);

    /// <summary>
    /// Mirrors OnAllowDeleteCell at DispId 48. allow is an object carrying the Struct marshalling,
    /// as in the interface member.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowDeleteCellEventHandler(
        int col,
        int row,
        [MarshalAs(UnmanagedType.Struct)] ref object allow);

    /// <summary>
    /// Mirrors OnAllowEditCell at DispId 45, with allow as a ref bool the handler may change.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowEditCellEventHandler(
        int col,
        int row,
        ref bool allow);

    /// <summary>
    /// Mirrors OnAllowEditCellVBS at DispId 31. allow is a VARIANT ref, so the handler's choice of
    /// boxed type decides the VARIANT type the caller sees.
    /// </summary>
    [ComVisible(false)]
    public delegate void _DCellEvents_OnAllowEditCellVBSEventHandler(
        int col,
        int row,
        [MarshalAs(UnmanagedType.Struct)] ref object allow);
}
