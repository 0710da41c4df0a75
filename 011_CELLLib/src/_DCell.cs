/*
 * Declares, for COM interop, the dispatch interface of a component whose members mostly take cell
 * coordinates as a column-then-row pair of ints, often followed by a page number or a value to
 * store. No member has a managed body. The runtime's COM wrapper turns each call into
 * IDispatch::Invoke with that member's DispId, packs the arguments as VARIANTs and copies ref
 * arguments back once the call returns. Results arrive in one of three ways: as a direct return
 * value, through ref parameters of plain types, or through ref object parameters that carry
 * VARIANTs. The VB-suffixed members and several getters use the VARIANT form. State kept between
 * calls, such as a current page or a selection, lives in the COM object behind the wrapper, not in
 * this declaration.
 */
namespace CELLLib
{
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    
    
    /// <summary>
    /// ComImport with this Guid binds the interface to that IID, so an instance can't be created
    /// with new; it comes from casting a runtime callable wrapper that answers QueryInterface for
    /// the IID. InterfaceType(2) is ComInterfaceType.InterfaceIsIDispatch, so calls are dispatched
    /// by DispId and never by vtable slot. Reordering members here therefore changes nothing, but
    /// any DispId that differs from the component's sends the call to another method. TypeLibType
    /// 4112 combines the FHidden and FDispatchable flags.
    /// </summary>
    [ComImport()]
    [Guid("DD44C0E8-B2CF-11D1-8DD3-444553540000")]
    [TypeLibType(4112)]
    [InterfaceType(2)]
    public interface _DCell
    {
        
        /// <summary>
        /// The MethodImpl marking repeated on every member (InternalCall, runtime code type) means
        /// the runtime supplies each stub. DoPrint's single bool goes out as a VT_BOOL VARIANT,
        /// whose true is -1 on the COM side; the runtime does that conversion, so C# callers simply
        /// pass true or false.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(45)]
        void DoPrint(bool showdlg);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(46)]
        void DoPrintPageSetup();
        
        /// <summary>
        /// The first of many setters that name a cell by col then row and then add a value. The int
        /// align is passed through unchanged as VT_I4: nothing in this declaration restricts its
        /// range, so any check happens inside the component.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(47)]
        void DoSetCellAlignment(int col, int row, int align);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(48)]
        void DoSetCellTextStyle(int col, int row, int style);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(49)]
        void DoSetCell3DState(int col, int row, int state);
        
        /// <summary>
        /// data is object marshalled as Struct, so it travels as a VARIANT whose type follows the
        /// boxed CLR value. A double becomes VT_R8, an int VT_I4, a string VT_BSTR and a null
        /// reference VT_EMPTY. DoSetCellValue and DoSetCellString below accept only one of those
        /// kinds each.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(50)]
        void DoSetCellData(int col, int row, [MarshalAs(UnmanagedType.Struct)] object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(51)]
        void DoSetCellNumberStyle(int col, int row, short commas, bool percent, short @decimal, short currencychar, double unit, short minus, bool mathstyle);
        
        /// <summary>
        /// Both strings go out as BSTRs, text first and mesg second. Because they share a type,
        /// swapping them still compiles. A null string is sent as a null BSTR rather than an empty
        /// one.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(52)]
        void DoSetButtonCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string text, [MarshalAs(UnmanagedType.BStr)] string mesg);
        
        /// <summary>
        /// items is a single BSTR, not an array, so whatever it holds is packed into one string.
        /// Any structure inside it is interpreted by the component, not checked here.
        /// DoSetTextSpinCell takes the same shape.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(53)]
        void DoSetRadioCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string items);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(54)]
        void DoSetDroplistCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string items, bool hidetag, bool @readonly);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(55)]
        void DoSetCheckboxCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string text);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(56)]
        void DoSetTextSpinCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string items);
        
        /// <summary>
        /// min, max and step are plain doubles with no ordering enforced by the declaration. A call
        /// with min 10 and max 0 is sent exactly as written, and whatever follows is decided by the
        /// component.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(57)]
        void DoSetValueSpinCell(int col, int row, double min, double max, double step);
        
        /// <summary>
        /// Takes only the cell, with no value. Among the cell-kind setters that surround it, it is
        /// the only one with no extra arguments.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(58)]
        void DoSetNormalCell(int col, int row);
        
        /// <summary>
        /// state is a short, so it goes out as VT_I2. Getting or setting this input-control case
        /// doesn't pass through any of the cell-kind setters above.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(59)]
        void DoSetCellInputControlCase(int col, int row, short state);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(60)]
        void DoSetCellInputControlMask(int col, int row, [MarshalAs(UnmanagedType.BStr)] string mask);
        
        /// <summary>
        /// The bounds come in flag/value pairs, with max before min. That order is the reverse of
        /// DoSetValueSpinCell, which puts min before max. Since both bounds are doubles and
        /// dispatch binds by position, reusing the spin-cell order here silently swaps the limits.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(61)]
        void DoSetCellInputOnlyValue(int col, int row, bool maxflag, double max, bool minflag, double min);
        
        /// <summary>
        /// Foreground comes before background, and both are plain ints. A System.Drawing.Color
        /// can't be passed directly, because this signature accepts only int.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(62)]
        void DoSetCellColor(int col, int row, int foreclr, int backclr);
        
        /// <summary>
        /// Insertion takes a position and a count, while DoAppendCol and DoAppendRow take only a
        /// count. The same position-plus-count layout is used by DoDeleteCol, DoDeleteRow and
        /// DoDeletePage.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(63)]
        void DoInsertCol(int col, int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(64)]
        void DoInsertRow(int row, int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(65)]
        void DoAppendCol(int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(66)]
        void DoAppendRow(int count);
        
        /// <summary>
        /// Whole-area redraws take no arguments, so only the DispId is sent. DoRedrawCell and
        /// DoRedrawRange narrow the area by coordinates.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(67)]
        void DoRedrawAll();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(68)]
        void DoRedrawCell(int col, int row);
        
        /// <summary>
        /// Corners are given column first within each corner: startcol, startrow, endcol, endrow.
        /// For columns 2..4 and rows 3..6 the call is (2, 3, 4, 6). DoJoinCells, DoSelectRange,
        /// DoCopyArea, DoCutArea and DoClearLine use the same layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(69)]
        void DoRedrawRange(int startcol, int startrow, int endcol, int endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(70)]
        void DoRedrawGrid();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(71)]
        void DoRedrawTopLabel();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(72)]
        void DoRedrawSideLabel();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(73)]
        void DoRedrawHScroll();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(74)]
        void DoRedrawVScroll();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(75)]
        void DoRedrawPageLabel();
        
        /// <summary>
        /// index and count are both ints, and transposing them compiles. DoSetPageLabel uses the
        /// same index position with a label BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(76)]
        void DoDeletePage(int index, int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(77)]
        void DoSetPageLabel(int index, [MarshalAs(UnmanagedType.BStr)] string label);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(78)]
        void DoDeleteCol(int pos, int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(79)]
        void DoDeleteRow(int pos, int count);
        
        /// <summary>
        /// Here the label BSTR comes before count. DoInsertPage puts a location int between the
        /// two, so its arguments are (label, location, count), not (location, label, count).
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(80)]
        void DoAppendPage([MarshalAs(UnmanagedType.BStr)] string label, int count);
        
        /// <summary>
        /// The cell is followed by size, style and name. DoSetDefaultFont takes the same three
        /// values without a cell, and DoGetCellFont returns them through three VARIANT refs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(81)]
        void DoSetCellFont(int col, int row, int size, int style, [MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// These getters return their int directly as the call's result, with no ref parameter and
        /// no success flag.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(82)]
        int DoGetLeftCol();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(83)]
        int DoGetTopRow();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(84)]
        int DoGetCurrentCol();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(85)]
        int DoGetCurrentRow();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(86)]
        void DoSetDefaultRowHeight(int height);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(87)]
        void DoSetDefaultColWidth(int width);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(88)]
        void DoSetRowHeight(int row, int height);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(89)]
        void DoSetColWidth(int col, int width);
        
        /// <summary>
        /// Returns a bool and also writes width through a ref int, sent as VT_BYREF|VT_I4 and
        /// copied back afterwards. C# requires width to be assigned before the call, so the
        /// caller's value stays in place unless the component overwrites it. Starting from a
        /// recognisable value such as -1 makes an unwritten result visible.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(90)]
        bool DoGetColWidth(int col, ref int width);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(91)]
        bool DoGetRowHeight(int row, ref int height);
        
        /// <summary>
        /// The bool comes first and the column second, the opposite of DoSetSortCol(col, sort).
        /// Because bool and int don't convert implicitly, passing the arguments in the other
        /// method's order is a compile error rather than a silent mismatch.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(92)]
        void DoSortByCol(bool direction, int col);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(93)]
        void DoSetSortCol(int col, bool sort);
        
        /// <summary>
        /// Joining takes a full corner pair, but DoUnJoinCells takes only one cell. DoGetJoinRange
        /// reports the four corners for a single cell through refs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(94)]
        void DoJoinCells(int startcol, int startrow, int endcol, int endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(95)]
        void DoUnJoinCells(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(96)]
        void DoSetLeftCol(int col);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(97)]
        void DoSetTopRow(int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(98)]
        void DoMoveToCell(int col, int row);
        
        /// <summary>
        /// The bool result travels alongside four ref ints that follow the corner layout of
        /// DoJoinCells. Each ref must be assigned before the call. DoGetJoinRangeVB returns the
        /// same four values as VARIANTs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(99)]
        bool DoGetJoinRange(int col, int row, ref int startcol, ref int startrow, ref int endcol, ref int endrow);
        
        /// <summary>
        /// The formula text is one BSTR. DoGetFormula reads it back through a ref VARIANT rather
        /// than as a string return, and IsFormulaCell answers with a bool for the same cell pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(100)]
        void DoSetFormula(int col, int row, [MarshalAs(UnmanagedType.BStr)] string text);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(101)]
        void DoDelFormula(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(102)]
        void DoCalculateAll();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(103)]
        bool IsFormulaCell(int col, int row);
        
        /// <summary>
        /// Six ints: the first pair is the cell, and the remaining four are a start/end corner pair
        /// in column-then-row order. They all share a type, so any transposition compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(104)]
        void DoSetRefChart(int col, int row, int startcol, int startrow, int endcol, int endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(105)]
        void DoSetChart(int col, int row, int datacols, int datarows);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(106)]
        void DoSetChartRefData(int col, int row, int chartdatacol, int chartdatarow, int refcol, int refrow);
        
        /// <summary>
        /// Takes two coordinate pairs: the cell (col, row) and a second pair (chartdatacol,
        /// chartdatarow), followed by a VARIANT value. DoSetChartValueData and DoSetChartStringData
        /// keep the same two pairs but type the value as double or BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(107)]
        void DoSetChartData(int col, int row, int chartdatacol, int chartdatarow, [MarshalAs(UnmanagedType.Struct)] object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(108)]
        void DoDelChart(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(109)]
        bool IsChartCell(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(110)]
        void DoSetDefaultFont(int size, int style, [MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// Single-cell and range selection both take coordinates. DoClearSelection takes nothing,
        /// and IsSelectedCell tests one cell with a bool result.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(111)]
        void DoSelectCell(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(112)]
        void DoSelectRange(int startcol, int startrow, int endcol, int endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(113)]
        void DoClearSelection();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(114)]
        bool IsSelectedCell(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(115)]
        void DoCopyArea(int startcol, int startrow, int endcol, int endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(116)]
        void DoCopySelected();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(117)]
        void DoCutSelected();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(118)]
        void DoCutArea(int startcol, int startrow, int endcol, int endrow);
        
        /// <summary>
        /// The paste target is one cell. samesize is the only other input; whatever was copied is
        /// held by the component between DoCopyArea or DoCutSelected and this call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(119)]
        void DoPaste(int col, int row, bool samesize);
        
        /// <summary>
        /// This signature is shared with DoGetNextSelectedCell: each writes col and row through
        /// refs and returns a bool. A caller can therefore keep one pair of variables for both. The
        /// VB versions return the pair as VARIANTs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(120)]
        bool DoGetFirstSelectedCell(ref int col, ref int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(121)]
        bool DoGetNextSelectedCell(ref int col, ref int row);
        
        /// <summary>
        /// The value comes back as a VARIANT unboxed to its CLR type. VT_R8 becomes double, VT_BSTR
        /// becomes string and VT_EMPTY becomes null, so a caller has to type-test data rather than
        /// cast blindly. The bool result comes back in the same call.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(122)]
        bool DoGetCellData(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object data);
        
        /// <summary>
        /// The horizontal form takes a column span and one row; DoDrawVLine mirrors it with a row
        /// span and one column. The trailing color and size are both ints, and DoDrawLine lists the
        /// same two in the opposite order (size, color), so moving code between the two can swap
        /// them without a compile error.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(123)]
        void DoDrawHLine(int col1, int col2, int row, bool top, int color, int size);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(124)]
        void DoDrawVLine(int row1, int row2, int col, bool left, int color, int size);
        
        /// <summary>
        /// The coordinates run col1, row, col2, row2, followed by the bool dir and then color and
        /// size. DoDelXLine takes the same four coordinates and nothing else.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(125)]
        void DoDrawXLine(int col1, int row, int col2, int row2, bool dir, int color, int size);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(126)]
        void DoDelXLine(int col1, int row1, int col2, int row2);
        
        /// <summary>
        /// Removes by name alone, as one BSTR. The matching add methods also take the name, but
        /// with a function type and parameter description.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(127)]
        void DoDelUserFunction([MarshalAs(UnmanagedType.BStr)] string name);
        
        /// <summary>
        /// Mirrors DoDrawHLine without color or size. DoDelVLine does the same for DoDrawVLine,
        /// keeping its row1, row2, col, left order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(128)]
        void DoDelHLine(int col1, int col2, int row, bool top);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(129)]
        void DoDelVLine(int row1, int row2, int col, bool left);
        
        /// <summary>
        /// DoSetCurrentPage and DoGetCurrentPage form an int set/get pair. DoSetTotalPages and
        /// DoGetTotalPages form a second such pair.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(130)]
        void DoSetCurrentPage(int pageno);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(131)]
        int DoGetCurrentPage();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(132)]
        void DoSetTotalPages(int pages);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(133)]
        int DoGetTotalPages();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(134)]
        void DoSetCanDragDrop(bool drag);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(135)]
        void DoInsertPage([MarshalAs(UnmanagedType.BStr)] string label, int location, int count);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(136)]
        void DoShowCurrentCell(bool focus, bool highlight);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(137)]
        void DoSetEqualRowHeight(bool equal);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(138)]
        void DoChartGuide(int col, int row, int col2, int row2);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(139)]
        void DoInputFormula(int col, int row);
        
        /// <summary>
        /// The index is a short here and a VARIANT ref carries the value back with a bool.
        /// DoFetchFuncParameter2 takes an int index and returns a string directly, so the two forms
        /// differ in both index width and result path.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(140)]
        bool DoFetchFuncParameter(short no, [MarshalAs(UnmanagedType.Struct)] ref object para);
        
        /// <summary>
        /// The arguments are a BSTR, an int and another BSTR, in the order msgtitle, id, passwd.
        /// Only the bool result comes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(141)]
        bool DoLogin([MarshalAs(UnmanagedType.BStr)] string msgtitle, int id, [MarshalAs(UnmanagedType.BStr)] string passwd);
        
        /// <summary>
        /// rettype is a ref short (VT_BYREF|VT_I2) and exprresult a ref VARIANT. DoCalculateExprVB
        /// takes both outputs as VARIANTs instead, so its type code arrives boxed and has to be
        /// unboxed by its runtime type.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(142)]
        bool DoCalculateExpr([MarshalAs(UnmanagedType.BStr)] string expr, ref short rettype, [MarshalAs(UnmanagedType.Struct)] ref object exprresult);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(143)]
        void DoSetCellValue(int col, int row, double value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(144)]
        void DoSetCellString(int col, int row, [MarshalAs(UnmanagedType.BStr)] string @string);
        
        /// <summary>
        /// After the cell come a short, a bool and three BSTRs in the order title, foot,
        /// yaxisTitle. The strings share a type, so a reordering compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(145)]
        void DoSetChartGeneralData(int col, int row, short charttype, bool xaxisAttr, [MarshalAs(UnmanagedType.BStr)] string title, [MarshalAs(UnmanagedType.BStr)] string foot, [MarshalAs(UnmanagedType.BStr)] string yaxisTitle);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(146)]
        void DoRefreshChart(int col, int row);
        
        /// <summary>
        /// The formula text comes back through a ref VARIANT, not as a string return. A caller
        /// therefore passes an object variable and reads a boxed value from it.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(147)]
        bool DoGetFormula(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object text);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(148)]
        void DoDrawLineDlg();
        
        /// <summary>
        /// Seven ints: a corner pair, then type, size and color. DoClearLine uses the same corner
        /// pair with type but no size or color.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(149)]
        void DoDrawLine(int startcol, int startrow, int endcol, int endrow, int type, int size, int color);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(150)]
        void DoSetChartValueData(int col, int row, int chartcol, int chartrow, double value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(151)]
        void DoClearLine(int startcol, int startrow, int endcol, int endrow, int type);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(152)]
        void DoSetBackGroundDlg();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(153)]
        void DoSetBackGround(int style);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(154)]
        void DoSetChartStringData(int col, int row, int chartcol, int chartrow, [MarshalAs(UnmanagedType.BStr)] string text);
        
        /// <summary>
        /// The VB-suffixed getters replace ref int with ref object VARIANTs. A caller passes an
        /// object variable, which goes out as VT_EMPTY if it is null, and afterwards reads whatever
        /// boxed value the component placed there.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(155)]
        bool DoGetColWidthVB(int col, [MarshalAs(UnmanagedType.Struct)] ref object width);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(156)]
        bool DoGetRowHeightVB(int row, [MarshalAs(UnmanagedType.Struct)] ref object height);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(157)]
        bool DoGetJoinRangeVB(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object startcol, [MarshalAs(UnmanagedType.Struct)] ref object startrow, [MarshalAs(UnmanagedType.Struct)] ref object endcol, [MarshalAs(UnmanagedType.Struct)] ref object endrow);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(158)]
        bool DoCalculateExprVB([MarshalAs(UnmanagedType.BStr)] string expr, [MarshalAs(UnmanagedType.Struct)] ref object rttype, [MarshalAs(UnmanagedType.Struct)] ref object exprsult);
        
        /// <summary>
        /// VARIANT-ref form of DoGetFirstSelectedCell, for callers that can only hand over
        /// VARIANTs. Its companion DoGetNextSelectedCellVB sits at a non-adjacent DispId, which
        /// doesn't matter because calls bind by DispId value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(159)]
        bool DoGetFirstSelectedCellVB([MarshalAs(UnmanagedType.Struct)] ref object col, [MarshalAs(UnmanagedType.Struct)] ref object row);
        
        /// <summary>
        /// withrepl is the only input. DoReplace and DoLocate take none, and DoShowFindDialog and
        /// DoCloseFindDialog work on the same dialog through a bool and no argument respectively.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(160)]
        void DoFind(bool withrepl);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(161)]
        void DoReplace();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(162)]
        void DoLocate();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(163)]
        void DoShowFindDialog(bool show);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(164)]
        void DoCloseFindDialog();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(165)]
        bool DoGetNextSelectedCellVB([MarshalAs(UnmanagedType.Struct)] ref object col, [MarshalAs(UnmanagedType.Struct)] ref object row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(166)]
        void DoSetDropGridCell(int col, int row, int areacol1, int arearow1, int areacol2, int arearow2, int pageno, bool onlycol, int validcol, bool hidetag, bool @readonly);
        
        /// <summary>
        /// Takes a short type code and a file name, and reports tables through a ref VARIANT
        /// alongside the bool. DoOpenODBCDbase takes a connection string in place of both. The Vfp
        /// variants take the same inputs without any tables output.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(167)]
        bool DoOpenFileDbase(short dbasetype, [MarshalAs(UnmanagedType.BStr)] string filename, [MarshalAs(UnmanagedType.Struct)] ref object tables);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(168)]
        bool DoOpenODBCDbase([MarshalAs(UnmanagedType.BStr)] string connectstr, [MarshalAs(UnmanagedType.Struct)] ref object tables);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(169)]
        void DoCloseDbase();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(170)]
        void DoPrintPreview(bool allowPageset);
        
        /// <summary>
        /// Three BSTRs in left, mid, right order. DoSetPrintFoot has the same layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(171)]
        void DoSetPrintHead([MarshalAs(UnmanagedType.BStr)] string left, [MarshalAs(UnmanagedType.BStr)] string mid, [MarshalAs(UnmanagedType.BStr)] string right);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(172)]
        void DoSetPrintFoot([MarshalAs(UnmanagedType.BStr)] string left, [MarshalAs(UnmanagedType.BStr)] string mid, [MarshalAs(UnmanagedType.BStr)] string right);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(173)]
        void DoSetPrintLabel(bool collabel, bool rowlabel);
        
        /// <summary>
        /// Four coordinates in col1, row1, col2, row2 order, then Rows before Cols. That order is
        /// the reverse of the coordinates' column-first habit; all six are ints, so a mix-up
        /// compiles.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(174)]
        void DoSetPrintTitle(int col1, int row1, int col2, int row2, int Rows, int Cols);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(175)]
        void DoSetCellPicture(int col, int row, [MarshalAs(UnmanagedType.BStr)] string picturefile, int style);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(176)]
        void DoSetButtonCellEx(int col, int row, [MarshalAs(UnmanagedType.BStr)] string text, [MarshalAs(UnmanagedType.BStr)] string runstring);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(177)]
        void DoCalculatePage(int pageno);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(178)]
        void DoUndo();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(179)]
        void DoRedo();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(180)]
        void DoDiscardUndo();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(181)]
        bool DoGetRedoState();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(182)]
        bool DoGetUndoState();
        
        /// <summary>
        /// The page number comes third, after col and row. DoGetPageCellData reads the same
        /// position back through a ref VARIANT, while DoGetPageCellValue and DoGetPageCellString
        /// return typed results directly.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(183)]
        void DoSetPageCellData(int col, int row, int page, [MarshalAs(UnmanagedType.Struct)] object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(184)]
        bool DoGetPageCellData(int col, int row, int page, [MarshalAs(UnmanagedType.Struct)] ref object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(185)]
        void DoSetCellReadOnly(int col, int row, bool @readonly);
        
        /// <summary>
        /// Returns an int rather than a bool, and the meaning of its values is set by the
        /// component. DoSaveFile, DoSaveTextFile, DoSaveHtmlFile and DoReadTextFile return ints the
        /// same way.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(186)]
        int DoOpenFile([MarshalAs(UnmanagedType.BStr)] string filename);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(187)]
        int DoSaveFile([MarshalAs(UnmanagedType.BStr)] string filename);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(188)]
        int DoGetColBestWidth(int col);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(189)]
        int DoGetRowBestHeight(int row);
        
        /// <summary>
        /// The query string is sent as one BSTR with the target cell, page and a header flag. Two
        /// VARIANT refs report dumpcols and dumprows. DoDumpDbaseTable has the identical shape with
        /// a table name in place of the query, and DoDumpDbaseDataVfp drops the two refs.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(190)]
        bool DoDumpDbaseData([MarshalAs(UnmanagedType.BStr)] string sqlstring, int col, int row, int page, bool withfieldname, [MarshalAs(UnmanagedType.Struct)] ref object dumpcols, [MarshalAs(UnmanagedType.Struct)] ref object dumprows);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(191)]
        bool DoDumpDbaseTable([MarshalAs(UnmanagedType.BStr)] string tablename, int col, int row, int page, bool withfieldname, [MarshalAs(UnmanagedType.Struct)] ref object dumpcols, [MarshalAs(UnmanagedType.Struct)] ref object dumprows);
        
        /// <summary>
        /// paratype is a single short passed by reference (VT_BYREF|VT_I2), not an array, so the
        /// component receives the address of that one variable. In DoAddUserFunctionVB every type
        /// slot is widened: rttype and paranum become ints and paratype a BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(192)]
        bool DoAddUserFunction([MarshalAs(UnmanagedType.BStr)] string functype, [MarshalAs(UnmanagedType.BStr)] string funcname, short rttype, short paranum, ref short paratype, [MarshalAs(UnmanagedType.BStr)] string funchelp);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(193)]
        bool DoAddUserFunctionVB([MarshalAs(UnmanagedType.BStr)] string functype, [MarshalAs(UnmanagedType.BStr)] string funcname, int rttype, int paranum, [MarshalAs(UnmanagedType.BStr)] string paratype, [MarshalAs(UnmanagedType.BStr)] string funchelp);
        
        /// <summary>
        /// scale is a float here, but DoSetPrintPara2 declares scale as a short. A value such as
        /// 1.5f is accepted only by this form; the other needs a whole number.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(194)]
        void DoSetPrintPara(float scale, short papersize, bool orientation);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(195)]
        bool DoOpenFileDbaseVfp(short dbasetype, [MarshalAs(UnmanagedType.BStr)] string filename);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(196)]
        bool DoDumpDbaseDataVfp([MarshalAs(UnmanagedType.BStr)] string sqlstring, int col, int row, int page, bool withfieldname);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(197)]
        bool DoCreateODBCDSN([MarshalAs(UnmanagedType.BStr)] string drivername, [MarshalAs(UnmanagedType.BStr)] string description);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(198)]
        bool DoRemoveODBCDSN([MarshalAs(UnmanagedType.BStr)] string dsnname);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(199)]
        bool DoOpenODBCDbaseVfp([MarshalAs(UnmanagedType.BStr)] string connectstr);
        
        /// <summary>
        /// The range variant takes a column span, a double width and a short units code.
        /// DoSetColWidth instead sets one column with an int width. DoSetRowHeightEx mirrors this
        /// for rows.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(200)]
        void DoSetColWidthEx(int col1, int col2, double width, short units);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(201)]
        void DoSetRowHeightEx(int row1, int row2, double height, short units);
        
        /// <summary>
        /// The row span is given as row1 then row2. DoSetUnScrollCol takes a column span the same
        /// way.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(202)]
        void DoSetUnScrollRow(int row1, int row2);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(203)]
        void DoSetUnScrollCol(int col1, int col2);
        
        /// <summary>
        /// The selection's corners come back as four VARIANT refs in col1, row1, col2, row2 order,
        /// with a bool result. Each variable must be read as a boxed value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(204)]
        bool DoGetSelectRange([MarshalAs(UnmanagedType.Struct)] ref object col1, [MarshalAs(UnmanagedType.Struct)] ref object row1, [MarshalAs(UnmanagedType.Struct)] ref object col2, [MarshalAs(UnmanagedType.Struct)] ref object row2);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(205)]
        void DoResetContent();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(206)]
        void DoSetPrinter([MarshalAs(UnmanagedType.BStr)] string devname);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(207)]
        void DoSetPrintPara2(short scale, bool gridline, bool allcell);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(208)]
        void DoSetCellPrintable(int col, int row, bool hide);
        
        /// <summary>
        /// The file name comes first, then startpage and count, both ints. Only the bool result
        /// comes back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(209)]
        bool DoAppendPageFromFile([MarshalAs(UnmanagedType.BStr)] string filename, int startpage, int count);
        
        /// <summary>
        /// IsModified reads the flag that DoSetModifiedFlag writes. Callers can clear it after
        /// their own save, or set it to force a prompt elsewhere.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(210)]
        bool IsModified();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(211)]
        void DoSetModifiedFlag(bool modified);
        
        /// <summary>
        /// The destination comes before the source. Both are ints, so the reverse order compiles
        /// and copies the wrong way.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(212)]
        bool DoCopyPage(int dest, int source);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(213)]
        void DoPrintPage(int page, bool showdlg);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(214)]
        void DoPrintPreviewPage(int page, bool allowPageset);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(215)]
        void DoSetHintButtonCell(int col, int row, [MarshalAs(UnmanagedType.BStr)] string text, [MarshalAs(UnmanagedType.BStr)] string mesg, bool hide, bool canEdit);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(216)]
        int DoSaveTextFile([MarshalAs(UnmanagedType.BStr)] string filename, int format);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(217)]
        int DoSaveHtmlFile([MarshalAs(UnmanagedType.BStr)] string filename);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(218)]
        int DoReadTextFile([MarshalAs(UnmanagedType.BStr)] string filename, int format);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(219)]
        bool DoAddUserFunctionEx([MarshalAs(UnmanagedType.BStr)] string functype, [MarshalAs(UnmanagedType.BStr)] string name, short rttype, short paranum, ref short paratype, ref short defaultpara, [MarshalAs(UnmanagedType.BStr)] string funchelpstring);
        
        /// <summary>
        /// Each value is addressed by a file name plus a short index. The double getter writes
        /// through a ref double, and the string getter through a ref VARIANT. The setters take the
        /// value by plain double or BSTR.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(220)]
        bool GetUserDouble([MarshalAs(UnmanagedType.BStr)] string filename, short index, ref double value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(221)]
        bool GetUserString([MarshalAs(UnmanagedType.BStr)] string filename, short index, [MarshalAs(UnmanagedType.Struct)] ref object value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(222)]
        bool SetUserDouble([MarshalAs(UnmanagedType.BStr)] string filename, short index, double value);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(223)]
        bool SetUserString([MarshalAs(UnmanagedType.BStr)] string filename, short index, [MarshalAs(UnmanagedType.BStr)] string value);
        
        /// <summary>
        /// data is passed by value, so nothing flows back through it, and only the short result
        /// returns. DoSaveToBuffer takes data by ref, which is the one direction in which a filled
        /// VARIANT can come back to the caller.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(224)]
        short DoReadFromBuffer([MarshalAs(UnmanagedType.Struct)] object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(225)]
        short DoSaveToBuffer([MarshalAs(UnmanagedType.Struct)] ref object data);
        
        /// <summary>
        /// The font comes back as three VARIANT refs in size, style, name order, plus a short
        /// result. This mirrors the int, int, BSTR tail of DoSetCellFont.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(226)]
        short DoGetCellFont(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object size, [MarshalAs(UnmanagedType.Struct)] ref object style, [MarshalAs(UnmanagedType.Struct)] ref object name);
        
        /// <summary>
        /// Both colours come back as VARIANT refs, foreground first. DoSetCellColor takes them as
        /// plain ints in the same order.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(227)]
        short DoGetCellColor(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object forecolor, [MarshalAs(UnmanagedType.Struct)] ref object backcolor);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(228)]
        int DoGetCellAlignment(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(229)]
        int DoGetCellTextStyle(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(230)]
        short DoGetCellNumberStyle(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object commas, [MarshalAs(UnmanagedType.Struct)] ref object percent, [MarshalAs(UnmanagedType.Struct)] ref object decimals, [MarshalAs(UnmanagedType.Struct)] ref object currency, [MarshalAs(UnmanagedType.Struct)] ref object unit, [MarshalAs(UnmanagedType.Struct)] ref object minus, [MarshalAs(UnmanagedType.Struct)] ref object scientific);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(231)]
        short DoGetCellDataType(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(232)]
        bool IsReadOnlyCell(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(233)]
        bool DoGetPageLabel(int pageno, [MarshalAs(UnmanagedType.Struct)] ref object label);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(234)]
        void DoClearCell(int col, int row, short type);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(235)]
        void DoSetCellTextOrientation(int col, int row, short orientation);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(236)]
        short DoGetCellTextOrientation(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(237)]
        void DoSetCellNote(int col, int row, [MarshalAs(UnmanagedType.BStr)] string note);
        
        /// <summary>
        /// The return MarshalAs BStr hands back the note as a managed string, so no ref variable is
        /// needed. DoGetPageCellString and DoFetchFuncParameter2 follow the same pattern.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(238)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DoGetCellNote(int col, int row);
        
        /// <summary>
        /// These short set/get pairs keep one value per pair in the component. Similar pairs cover
        /// formula wizard option, cell text mode, show-formula state, text orientation and
        /// show-zero.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(239)]
        void DoSetSkipReadOnlyCell(short skip);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(240)]
        short DoGetSkipReadOnlyCell();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(241)]
        void DoSetFormulaWizardOption(short option);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(242)]
        short DoGetFormulaWizardOption();
        
        /// <summary>
        /// A short enable switch sits beside an int offset pair. DoSetMoveOffset writes the pair
        /// and DoGetMoveOffset reads it back.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(243)]
        void DoEnableMoveOffset(short move);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(244)]
        void DoSetMoveOffset(int coloffset, int rowoffset);
        
        /// <summary>
        /// Returns void, so the two ref ints are the only result and there is no success flag. Both
        /// must be assigned before the call, and they keep those values unless the component writes
        /// them.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(245)]
        void DoGetMoveOffset(ref int coloffset, ref int rowoffset);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(246)]
        void DoSetCellTextMode(int col, int row, short textmode);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(247)]
        short DoGetCellTextMode(int col, int row);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(248)]
        void DoSetShowFormulaState(short state);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(249)]
        short DoGetShowFormulaState();
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(250)]
        void DoSetPrintPara3(short center, short vcenter);
        
        /// <summary>
        /// Opening and reading take a password BSTR beside the file name. DoSetFilePassword takes a
        /// password alone, and DoGetCellDataFromFile adds a cell, a page and a ref VARIANT for the
        /// value.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(251)]
        int DoOpenFileEx([MarshalAs(UnmanagedType.BStr)] string filename, [MarshalAs(UnmanagedType.BStr)] string password);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(252)]
        void DoSetFilePassword([MarshalAs(UnmanagedType.BStr)] string password);
        
        /// <summary>
        /// Unlike the corner layout used elsewhere, this takes the column span first and then the
        /// row span. For columns 2..4 and rows 3..6 it is (2, 4, 3, 6), where DoSelectRange would
        /// be (2, 3, 4, 6).
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(253)]
        void DoSetPrintRange(int colstart, int colend, int rowstart, int rowend);
        
        /// <summary>
        /// Four shorts in top, bottom, left, right order, not clockwise. A clockwise argument list
        /// would still compile and set the wrong margins.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(254)]
        void DoSetPrintMargin(short top, short bottom, short left, short right);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(255)]
        short DoLocalize([MarshalAs(UnmanagedType.BStr)] string resfile);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(256)]
        int DoGetCellDataFromFile([MarshalAs(UnmanagedType.BStr)] string filename, [MarshalAs(UnmanagedType.BStr)] string password, int col, int row, int page, [MarshalAs(UnmanagedType.Struct)] ref object data);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(257)]
        int DoImportExcelFile([MarshalAs(UnmanagedType.BStr)] string filename);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(258)]
        int DoExportExcelFile([MarshalAs(UnmanagedType.BStr)] string filename);
        
        /// <summary>
        /// Returns the double directly, with no success flag. A caller can't tell from this call
        /// alone whether the cell held a number.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(259)]
        double DoGetPageCellValue(int col, int row, int page);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(260)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DoGetPageCellString(int col, int row, int page);
        
        /// <summary>
        /// The file name comes first, then an int port and two BSTRs, user before password.
        /// DoSaveFTPFile has the identical layout.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(261)]
        int DoOpenFTPFile([MarshalAs(UnmanagedType.BStr)] string filename, int port, [MarshalAs(UnmanagedType.BStr)] string user, [MarshalAs(UnmanagedType.BStr)] string password);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(262)]
        int DoSaveFTPFile([MarshalAs(UnmanagedType.BStr)] string filename, int port, [MarshalAs(UnmanagedType.BStr)] string user, [MarshalAs(UnmanagedType.BStr)] string password);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(263)]
        [return: MarshalAs(UnmanagedType.BStr)]
        string DoFetchFuncParameter2(int no);
        
        /// <summary>
        /// show is a short, and DoGetCellShowZero returns it as a short. This makes the pair
        /// another per-cell set/get like text mode and orientation.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(264)]
        void DoSetCellShowZero(int col, int row, short show);
        
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(265)]
        short DoGetCellShowZero(int col, int row);
        
        /// <summary>
        /// DispId -552 is the standard DISPID_ABOUTBOX that ActiveX containers invoke to show a
        /// control's About box. It takes no arguments and returns nothing.
        /// </summary>
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
        [DispId(-552)]
        void AboutBox();
    }
}
