/*
 * Exposes a COM grid control to .NET as the creatable control class CellClass, whose members have
 * no managed bodies: each is an extern InternalCall method that the runtime implements by
 * forwarding the call to the COM object identified by the class Guid. Every method carries a
 * DispId, the dispatch identifier the control's IDispatch uses. These numbers must therefore stay
 * in step with the control's type library, or a call reaches the wrong native member. Strings
 * cross as BSTRs and object parameters as VARIANTs, and ref parameters are the route by which the
 * control writes extra results back into caller variables. Events come through the _DCellEvents
 * source interface named in ComSourceInterfaces, whose string is a null-separated list ending in a
 * double terminator.
 */
namespace CELLLib
{
	using System.Runtime.CompilerServices;
	using System.Runtime.InteropServices;
	
	
	[ComSourceInterfaces("CELLLib._DCellEvents\0\0")]
	[Guid("DD44C0EA-B2CF-11D1-8DD3-444553540000")]
	[ComImport()]
	[TypeLibType(TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FControl)]
	[ClassInterface(ClassInterfaceType.None)]
	public partial class CellClass : Cell, CELLLib._DCell, _DCellEvents_Event
	{
		
		/// <summary>
		/// The runtime supplies the body of every extern member here and routes the call to the COM
		/// object by DispId. showdlg crosses as a plain bool, so this declaration fixes only its
		/// type, not what the control does with it. DispIds rise by one per method, from this 45 up
		/// to 265.
		/// </summary>
		[DispId(45)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPrint(bool showdlg);
		
		/// <summary>
		/// Takes no arguments and returns nothing, so no outcome of the call comes back to the
		/// caller through this signature.
		/// </summary>
		[DispId(46)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPrintPageSetup();
		
		/// <summary>
		/// Cell-level methods take the (col, row) pair as their first two arguments. align is a raw
		/// int whose accepted values are defined by the control, not by this declaration.
		/// </summary>
		[DispId(47)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellAlignment(int col, int row, int align);
		
		/// <summary>
		/// style is passed as a raw int. DoGetCellTextStyle returns the same type, so a value read
		/// there can be written back here unchanged.
		/// </summary>
		[DispId(48)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellTextStyle(int col, int row, int style);
		
		/// <summary>
		/// state is a raw int code like the other per-cell style setters, and it is not checked on
		/// the managed side.
		/// </summary>
		[DispId(49)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCell3DState(int col, int row, int state);
		
		/// <summary>
		/// data is marshalled as a VARIANT (MarshalAs Struct on object), so a string, a boxed
		/// number or any other variant-compatible value can be passed. Because of [In], nothing is
		/// copied back to the caller.
		/// </summary>
		[DispId(50)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellData(int col, int row, [In] [MarshalAs(UnmanagedType.Struct)] object data);
		
		[DispId(51)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellNumberStyle(int col, int row, short commas, bool percent, short @decimal, short currencychar, double unit, short minus, bool mathstyle);
		
		/// <summary>
		/// text and mesg are each marshalled as a BSTR, a length-prefixed string that the
		/// marshaller allocates and fills for the duration of the call.
		/// </summary>
		[DispId(52)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetButtonCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string text, [In] [MarshalAs(UnmanagedType.BStr)] string mesg);
		
		/// <summary>
		/// The whole item list travels as one BSTR, so any separation into entries is done by the
		/// control.
		/// </summary>
		[DispId(53)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetRadioCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string items);
		
		[DispId(54)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetDroplistCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string items, bool hidetag, bool @readonly);
		
		/// <summary>
		/// text is the only string; unlike the button and droplist setters, there is no second
		/// string or flag.
		/// </summary>
		[DispId(55)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCheckboxCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string text);
		
		/// <summary>
		/// Has exactly the (col, row, items) signature of DoSetRadioCell, with items again passed
		/// as one BSTR.
		/// </summary>
		[DispId(56)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetTextSpinCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string items);
		
		/// <summary>
		/// min, max and step are doubles, so fractional bounds and increments such as 0.5 are
		/// representable. No ordering between min and max is enforced on this side.
		/// </summary>
		[DispId(57)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetValueSpinCell(int col, int row, double min, double max, double step);
		
		/// <summary>
		/// Takes only the cell address, so whatever state it sets is decided entirely by the
		/// control.
		/// </summary>
		[DispId(58)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetNormalCell(int col, int row);
		
		/// <summary>
		/// state is a short, not an int, so an int variable needs a cast before the call.
		/// </summary>
		[DispId(59)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellInputControlCase(int col, int row, short state);
		
		/// <summary>
		/// mask travels as one BSTR. Its syntax is interpreted by the control, not here.
		/// </summary>
		[DispId(60)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellInputControlMask(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string mask);
		
		/// <summary>
		/// Each double bound is paired with its own bool (maxflag before max, minflag before min),
		/// so a caller passes a flag and a value for each bound separately.
		/// </summary>
		[DispId(61)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellInputOnlyValue(int col, int row, bool maxflag, double max, bool minflag, double min);
		
		/// <summary>
		/// foreclr and backclr are plain ints. DoGetCellColor returns colors through VARIANT slots
		/// instead, so read values must be converted before passing them back here.
		/// </summary>
		[DispId(62)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellColor(int col, int row, int foreclr, int backclr);
		
		/// <summary>
		/// Both arguments are plain ints and reach the control unchecked; a zero or negative count
		/// is handled, if at all, by the control.
		/// </summary>
		[DispId(63)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoInsertCol(int col, int count);
		
		/// <summary>
		/// Row counterpart of DoInsertCol, with the same (position, count) shape.
		/// </summary>
		[DispId(64)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoInsertRow(int row, int count);
		
		/// <summary>
		/// Only a count is passed, with no position argument.
		/// </summary>
		[DispId(65)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoAppendCol(int count);
		
		/// <summary>
		/// Row form of DoAppendCol, again with only a count.
		/// </summary>
		[DispId(66)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoAppendRow(int count);
		
		/// <summary>
		/// Takes no arguments. DoRedrawCell and DoRedrawRange take a cell or a range when a
		/// narrower repaint is wanted.
		/// </summary>
		[DispId(67)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawAll();
		
		/// <summary>
		/// Takes the same (col, row) address as the per-cell setters.
		/// </summary>
		[DispId(68)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawCell(int col, int row);
		
		/// <summary>
		/// The range is given as two corners in the order start col, start row, end col, end row.
		/// DoJoinCells, DoSelectRange, DoCopyArea and DoCutArea use the same order.
		/// </summary>
		[DispId(69)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawRange(int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// Parameterless, like each Redraw method from here through DoRedrawPageLabel.
		/// </summary>
		[DispId(70)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawGrid();
		
		[DispId(71)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawTopLabel();
		
		[DispId(72)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawSideLabel();
		
		[DispId(73)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawHScroll();
		
		[DispId(74)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawVScroll();
		
		/// <summary>
		/// Last of the parameterless redraw calls. None of the Redraw methods returns a result.
		/// </summary>
		[DispId(75)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedrawPageLabel();
		
		/// <summary>
		/// index and count are both ints passed unchecked to the control.
		/// </summary>
		[DispId(76)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDeletePage(int index, int count);
		
		/// <summary>
		/// label is one BSTR. DoGetPageLabel reads a label back through a ref VARIANT rather than
		/// returning a string.
		/// </summary>
		[DispId(77)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPageLabel(int index, [In] [MarshalAs(UnmanagedType.BStr)] string label);
		
		/// <summary>
		/// Named pos where the insert methods use col, but the argument order is the same
		/// (position, count).
		/// </summary>
		[DispId(78)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDeleteCol(int pos, int count);
		
		/// <summary>
		/// Row form of DoDeleteCol, with the same (pos, count) order.
		/// </summary>
		[DispId(79)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDeleteRow(int pos, int count);
		
		/// <summary>
		/// Unlike the other page methods, the string label comes first and count second.
		/// </summary>
		[DispId(80)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoAppendPage([In] [MarshalAs(UnmanagedType.BStr)] string label, int count);
		
		/// <summary>
		/// The font is given as size and style ints plus a name BSTR. DoSetDefaultFont takes the
		/// same three without a cell address, and DoGetCellFont returns them as VARIANTs.
		/// </summary>
		[DispId(81)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellFont(int col, int row, int size, int style, [In] [MarshalAs(UnmanagedType.BStr)] string name);
		
		/// <summary>
		/// Returns the int straight from the native call, with no ref parameters.
		/// </summary>
		[DispId(82)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetLeftCol();
		
		/// <summary>
		/// Same shape as DoGetLeftCol: no arguments and an int result.
		/// </summary>
		[DispId(83)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetTopRow();
		
		/// <summary>
		/// Together with DoGetCurrentRow this gives the current position, but as two separate
		/// calls, each returning one int.
		/// </summary>
		[DispId(84)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCurrentCol();
		
		[DispId(85)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCurrentRow();
		
		/// <summary>
		/// height is an int. DoSetRowHeightEx takes a double plus a units code instead.
		/// </summary>
		[DispId(86)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetDefaultRowHeight(int height);
		
		/// <summary>
		/// Column counterpart of DoSetDefaultRowHeight, taking a single int.
		/// </summary>
		[DispId(87)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetDefaultColWidth(int width);
		
		/// <summary>
		/// Sets one row. DoSetRowHeightEx covers a row1..row2 span in one call.
		/// </summary>
		[DispId(88)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetRowHeight(int row, int height);
		
		/// <summary>
		/// Sets one column. DoSetColWidthEx covers a col1..col2 span.
		/// </summary>
		[DispId(89)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetColWidth(int col, int width);
		
		/// <summary>
		/// width is a ref int, so the control writes into the caller's variable, and C# requires
		/// that variable to be assigned before the call. The bool return is separate from that
		/// value. DoGetColWidthVB returns the width through a VARIANT instead.
		/// </summary>
		[DispId(90)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetColWidth(int col, ref int width);
		
		/// <summary>
		/// Row form of DoGetColWidth; height is written back into the caller's int.
		/// </summary>
		[DispId(91)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetRowHeight(int row, ref int height);
		
		/// <summary>
		/// direction is a bool and comes before col, the reverse of DoSetSortCol's argument order.
		/// </summary>
		[DispId(92)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSortByCol(bool direction, int col);
		
		/// <summary>
		/// The argument order is (col, sort), the opposite of DoSortByCol's (direction, col).
		/// Swapping them still compiles only if the types line up, which they do not here, so the
		/// compiler catches a swap.
		/// </summary>
		[DispId(93)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetSortCol(int col, bool sort);
		
		/// <summary>
		/// Corner order matches DoRedrawRange: start col, start row, end col, end row.
		/// </summary>
		[DispId(94)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoJoinCells(int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// Takes one cell address rather than a range. DoGetJoinRange takes a single cell too and
		/// fills four ref ints with a range.
		/// </summary>
		[DispId(95)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoUnJoinCells(int col, int row);
		
		/// <summary>
		/// Takes a single int, the same type that DoGetLeftCol returns.
		/// </summary>
		[DispId(96)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetLeftCol(int col);
		
		/// <summary>
		/// Row form of DoSetLeftCol, with the same int type that DoGetTopRow returns.
		/// </summary>
		[DispId(97)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetTopRow(int row);
		
		/// <summary>
		/// Takes the same (col, row) address as the per-cell setters.
		/// </summary>
		[DispId(98)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoMoveToCell(int col, int row);
		
		/// <summary>
		/// Four ref ints receive startcol, startrow, endcol and endrow for the cell given by col
		/// and row. Callers must pass assigned variables because C# ref requires it.
		/// DoGetJoinRangeVB returns the same four through VARIANTs.
		/// </summary>
		[DispId(99)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetJoinRange(int col, int row, ref int startcol, ref int startrow, ref int endcol, ref int endrow);
		
		/// <summary>
		/// The formula text is one BSTR. DoGetFormula returns it through a ref VARIANT.
		/// </summary>
		[DispId(100)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetFormula(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string text);
		
		/// <summary>
		/// Takes only the address.
		/// </summary>
		[DispId(101)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelFormula(int col, int row);
		
		/// <summary>
		/// Takes no arguments. DoCalculatePage takes a page number for a call limited to one page.
		/// </summary>
		[DispId(102)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCalculateAll();
		
		/// <summary>
		/// Unlike most members, its name does not start with Do. The bool is returned directly from
		/// the native call.
		/// </summary>
		[DispId(103)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool IsFormulaCell(int col, int row);
		
		/// <summary>
		/// Six ints: the chart cell first, then a source range in start/end order.
		/// </summary>
		[DispId(104)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetRefChart(int col, int row, int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// datacols and datarows are passed as ints after the chart cell address.
		/// </summary>
		[DispId(105)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChart(int col, int row, int datacols, int datarows);
		
		/// <summary>
		/// Three address pairs: the chart cell, a position within the chart's data (chartdatacol,
		/// chartdatarow), and the referenced cell (refcol, refrow).
		/// </summary>
		[DispId(106)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChartRefData(int col, int row, int chartdatacol, int chartdatarow, int refcol, int refrow);
		
		/// <summary>
		/// data is an [In] VARIANT as in DoSetCellData. DoSetChartValueData and
		/// DoSetChartStringData are typed forms with the same first four arguments.
		/// </summary>
		[DispId(107)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChartData(int col, int row, int chartdatacol, int chartdatarow, [In] [MarshalAs(UnmanagedType.Struct)] object data);
		
		/// <summary>
		/// Takes only the chart cell's address.
		/// </summary>
		[DispId(108)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelChart(int col, int row);
		
		/// <summary>
		/// A bool query with the same shape as IsFormulaCell.
		/// </summary>
		[DispId(109)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool IsChartCell(int col, int row);
		
		/// <summary>
		/// Takes the same size, style and name trio as DoSetCellFont, without the cell address.
		/// </summary>
		[DispId(110)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetDefaultFont(int size, int style, [In] [MarshalAs(UnmanagedType.BStr)] string name);
		
		/// <summary>
		/// A single-cell form; DoSelectRange takes two corners.
		/// </summary>
		[DispId(111)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSelectCell(int col, int row);
		
		/// <summary>
		/// Uses the same corner order as DoRedrawRange.
		/// </summary>
		[DispId(112)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSelectRange(int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(113)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoClearSelection();
		
		/// <summary>
		/// A bool query on one cell, returned directly.
		/// </summary>
		[DispId(114)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool IsSelectedCell(int col, int row);
		
		/// <summary>
		/// Uses the same corner order as DoRedrawRange, with no destination argument.
		/// </summary>
		[DispId(115)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCopyArea(int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// Takes no arguments, unlike DoCopyArea, which names the range.
		/// </summary>
		[DispId(116)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCopySelected();
		
		/// <summary>
		/// Parameterless counterpart of DoCutArea.
		/// </summary>
		[DispId(117)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCutSelected();
		
		/// <summary>
		/// Uses the same corner order as DoCopyArea.
		/// </summary>
		[DispId(118)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCutArea(int startcol, int startrow, int endcol, int endrow);
		
		/// <summary>
		/// Takes the target cell plus the samesize bool.
		/// </summary>
		[DispId(119)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPaste(int col, int row, bool samesize);
		
		/// <summary>
		/// col and row are ref ints written by the control, and the bool is returned alongside
		/// them.
		/// </summary>
		[DispId(120)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetFirstSelectedCell(ref int col, ref int row);
		
		/// <summary>
		/// Has the same ref col/row pair, so the values left by DoGetFirstSelectedCell can be
		/// passed straight back in. DoGetFirstSelectedCellVB and DoGetNextSelectedCellVB are the
		/// VARIANT forms.
		/// </summary>
		[DispId(121)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetNextSelectedCell(ref int col, ref int row);
		
		/// <summary>
		/// data is a VARIANT passed by reference. The control fills it, and the marshaller converts
		/// the result into a managed object such as a string or a boxed number. Pass an assigned
		/// variable; null marshals as an empty VARIANT.
		/// </summary>
		[DispId(122)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetCellData(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object data);
		
		/// <summary>
		/// The line runs along one row from col1 to col2. top is a bool, and color and size are
		/// ints in that order.
		/// </summary>
		[DispId(123)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDrawHLine(int col1, int col2, int row, bool top, int color, int size);
		
		/// <summary>
		/// Vertical mirror of DoDrawHLine: row1 to row2 along col, with left in place of top.
		/// </summary>
		[DispId(124)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDrawVLine(int row1, int row2, int col, bool left, int color, int size);
		
		/// <summary>
		/// Note the order col1, row, col2, row2: the first row parameter is named row, not row1.
		/// dir, color and size follow.
		/// </summary>
		[DispId(125)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDrawXLine(int col1, int row, int col2, int row2, bool dir, int color, int size);
		
		/// <summary>
		/// Takes only the two corners, not the dir, color or size passed to DoDrawXLine.
		/// </summary>
		[DispId(126)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelXLine(int col1, int row1, int col2, int row2);
		
		/// <summary>
		/// name is one BSTR. The user-function adders take it as funcname or name.
		/// </summary>
		[DispId(127)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelUserFunction([In] [MarshalAs(UnmanagedType.BStr)] string name);
		
		/// <summary>
		/// Takes the same first four arguments as DoDrawHLine, without color and size.
		/// </summary>
		[DispId(128)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelHLine(int col1, int col2, int row, bool top);
		
		/// <summary>
		/// Takes the same first four arguments as DoDrawVLine, without color and size.
		/// </summary>
		[DispId(129)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDelVLine(int row1, int row2, int col, bool left);
		
		/// <summary>
		/// pageno is an int, the same type that DoGetCurrentPage returns.
		/// </summary>
		[DispId(130)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCurrentPage(int pageno);
		
		/// <summary>
		/// Returns the int directly from the native call.
		/// </summary>
		[DispId(131)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCurrentPage();
		
		/// <summary>
		/// pages is a single int; DoGetTotalPages returns the same type.
		/// </summary>
		[DispId(132)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetTotalPages(int pages);
		
		[DispId(133)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetTotalPages();
		
		/// <summary>
		/// drag is the only argument, a bool.
		/// </summary>
		[DispId(134)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCanDragDrop(bool drag);
		
		/// <summary>
		/// label comes first, then location and count, unlike DoAppendPage's (label, count).
		/// </summary>
		[DispId(135)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoInsertPage([In] [MarshalAs(UnmanagedType.BStr)] string label, int location, int count);
		
		/// <summary>
		/// Takes two independent bools, focus and highlight.
		/// </summary>
		[DispId(136)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoShowCurrentCell(bool focus, bool highlight);
		
		/// <summary>
		/// Takes a single bool.
		/// </summary>
		[DispId(137)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetEqualRowHeight(bool equal);
		
		/// <summary>
		/// Two corners named col, row, col2, row2, in the same positional order as DoRedrawRange.
		/// </summary>
		[DispId(138)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoChartGuide(int col, int row, int col2, int row2);
		
		/// <summary>
		/// Takes only the cell address.
		/// </summary>
		[DispId(139)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoInputFormula(int col, int row);
		
		/// <summary>
		/// no is a short index, and para is a VARIANT filled by the control. DoFetchFuncParameter2
		/// takes an int index and returns a BSTR instead.
		/// </summary>
		[DispId(140)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoFetchFuncParameter(short no, [MarshalAs(UnmanagedType.Struct)] ref object para);
		
		/// <summary>
		/// msgtitle and passwd are BSTRs and id is an int. The bool is returned directly.
		/// </summary>
		[DispId(141)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoLogin([In] [MarshalAs(UnmanagedType.BStr)] string msgtitle, int id, [In] [MarshalAs(UnmanagedType.BStr)] string passwd);
		
		/// <summary>
		/// rettype is a ref short and exprresult a ref VARIANT, both written by the control.
		/// DoCalculateExprVB uses VARIANTs for both.
		/// </summary>
		[DispId(142)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoCalculateExpr([In] [MarshalAs(UnmanagedType.BStr)] string expr, ref short rettype, [MarshalAs(UnmanagedType.Struct)] ref object exprresult);
		
		/// <summary>
		/// value is a double, a typed alternative to passing a VARIANT to DoSetCellData.
		/// </summary>
		[DispId(143)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellValue(int col, int row, double value);
		
		[DispId(144)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellString(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string @string);
		
		/// <summary>
		/// charttype is a short and xaxisAttr a bool, followed by three BSTR captions in the order
		/// title, foot, yaxisTitle.
		/// </summary>
		[DispId(145)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChartGeneralData(int col, int row, short charttype, bool xaxisAttr, [In] [MarshalAs(UnmanagedType.BStr)] string title, [In] [MarshalAs(UnmanagedType.BStr)] string foot, [In] [MarshalAs(UnmanagedType.BStr)] string yaxisTitle);
		
		/// <summary>
		/// Takes only the chart cell's address.
		/// </summary>
		[DispId(146)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRefreshChart(int col, int row);
		
		/// <summary>
		/// text is a ref VARIANT filled by the control, not a string return.
		/// </summary>
		[DispId(147)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetFormula(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object text);
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(148)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDrawLineDlg();
		
		/// <summary>
		/// The trailing order is type, size, color, which differs from DoDrawHLine's color then
		/// size.
		/// </summary>
		[DispId(149)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDrawLine(int startcol, int startrow, int endcol, int endrow, int type, int size, int color);
		
		/// <summary>
		/// value is a double. The first four ints match DoSetChartData.
		/// </summary>
		[DispId(150)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChartValueData(int col, int row, int chartcol, int chartrow, double value);
		
		/// <summary>
		/// type is an int after the two corners.
		/// </summary>
		[DispId(151)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoClearLine(int startcol, int startrow, int endcol, int endrow, int type);
		
		/// <summary>
		/// Takes no arguments; DoSetBackGround takes a style int.
		/// </summary>
		[DispId(152)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetBackGroundDlg();
		
		/// <summary>
		/// style is a raw int.
		/// </summary>
		[DispId(153)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetBackGround(int style);
		
		/// <summary>
		/// text is a BSTR. The first four ints match DoSetChartData.
		/// </summary>
		[DispId(154)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetChartStringData(int col, int row, int chartcol, int chartrow, [In] [MarshalAs(UnmanagedType.BStr)] string text);
		
		/// <summary>
		/// The width comes back in a VARIANT, so after the call it holds a boxed value whose type
		/// the control chooses. Convert.ToInt32 works across numeric variant types, whereas an
		/// unboxing cast throws if the type differs.
		/// </summary>
		[DispId(155)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetColWidthVB(int col, [MarshalAs(UnmanagedType.Struct)] ref object width);
		
		/// <summary>
		/// Row form of DoGetColWidthVB, again with a VARIANT result slot.
		/// </summary>
		[DispId(156)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetRowHeightVB(int row, [MarshalAs(UnmanagedType.Struct)] ref object height);
		
		/// <summary>
		/// Each of the four corner results is a separate ref VARIANT, so each needs its own
		/// conversion after the call.
		/// </summary>
		[DispId(157)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetJoinRangeVB(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object startcol, [MarshalAs(UnmanagedType.Struct)] ref object startrow, [MarshalAs(UnmanagedType.Struct)] ref object endcol, [MarshalAs(UnmanagedType.Struct)] ref object endrow);
		
		/// <summary>
		/// Both rttype and exprsult are VARIANTs here, unlike DoCalculateExpr's ref short for the
		/// type.
		/// </summary>
		[DispId(158)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoCalculateExprVB([In] [MarshalAs(UnmanagedType.BStr)] string expr, [MarshalAs(UnmanagedType.Struct)] ref object rttype, [MarshalAs(UnmanagedType.Struct)] ref object exprsult);
		
		/// <summary>
		/// col and row come back as VARIANTs rather than ints.
		/// </summary>
		[DispId(159)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetFirstSelectedCellVB([MarshalAs(UnmanagedType.Struct)] ref object col, [MarshalAs(UnmanagedType.Struct)] ref object row);
		
		/// <summary>
		/// withrepl is the only argument, a bool.
		/// </summary>
		[DispId(160)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoFind(bool withrepl);
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(161)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoReplace();
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(162)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoLocate();
		
		/// <summary>
		/// show is a bool; DoCloseFindDialog takes nothing.
		/// </summary>
		[DispId(163)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoShowFindDialog(bool show);
		
		[DispId(164)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCloseFindDialog();
		
		/// <summary>
		/// VARIANT form of DoGetNextSelectedCell. The VARIANTs filled by DoGetFirstSelectedCellVB
		/// can be passed back in.
		/// </summary>
		[DispId(165)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetNextSelectedCellVB([MarshalAs(UnmanagedType.Struct)] ref object col, [MarshalAs(UnmanagedType.Struct)] ref object row);
		
		[DispId(166)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetDropGridCell(int col, int row, int areacol1, int arearow1, int areacol2, int arearow2, int pageno, bool onlycol, int validcol, bool hidetag, bool @readonly);
		
		/// <summary>
		/// dbasetype is a short and filename a BSTR. tables is a ref VARIANT that the control
		/// fills.
		/// </summary>
		[DispId(167)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoOpenFileDbase(short dbasetype, [In] [MarshalAs(UnmanagedType.BStr)] string filename, [MarshalAs(UnmanagedType.Struct)] ref object tables);
		
		/// <summary>
		/// connectstr is one BSTR; tables is returned through a ref VARIANT as in DoOpenFileDbase.
		/// </summary>
		[DispId(168)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoOpenODBCDbase([In] [MarshalAs(UnmanagedType.BStr)] string connectstr, [MarshalAs(UnmanagedType.Struct)] ref object tables);
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(169)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCloseDbase();
		
		/// <summary>
		/// allowPageset is the only argument.
		/// </summary>
		[DispId(170)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPrintPreview(bool allowPageset);
		
		/// <summary>
		/// Three BSTRs in the order left, mid, right.
		/// </summary>
		[DispId(171)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintHead([In] [MarshalAs(UnmanagedType.BStr)] string left, [In] [MarshalAs(UnmanagedType.BStr)] string mid, [In] [MarshalAs(UnmanagedType.BStr)] string right);
		
		/// <summary>
		/// Same three-BSTR layout as DoSetPrintHead.
		/// </summary>
		[DispId(172)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintFoot([In] [MarshalAs(UnmanagedType.BStr)] string left, [In] [MarshalAs(UnmanagedType.BStr)] string mid, [In] [MarshalAs(UnmanagedType.BStr)] string right);
		
		/// <summary>
		/// Takes two bools, collabel and rowlabel.
		/// </summary>
		[DispId(173)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintLabel(bool collabel, bool rowlabel);
		
		/// <summary>
		/// Four corner ints, then Rows and Cols; the capitalized names are ordinary parameter
		/// names.
		/// </summary>
		[DispId(174)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintTitle(int col1, int row1, int col2, int row2, int Rows, int Cols);
		
		/// <summary>
		/// picturefile is a BSTR path and style an int.
		/// </summary>
		[DispId(175)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellPicture(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string picturefile, int style);
		
		/// <summary>
		/// Same shape as DoSetButtonCell, with runstring in place of mesg.
		/// </summary>
		[DispId(176)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetButtonCellEx(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string text, [In] [MarshalAs(UnmanagedType.BStr)] string runstring);
		
		/// <summary>
		/// pageno is an int.
		/// </summary>
		[DispId(177)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoCalculatePage(int pageno);
		
		/// <summary>
		/// Takes no arguments, as do DoRedo and DoDiscardUndo.
		/// </summary>
		[DispId(178)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoUndo();
		
		[DispId(179)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoRedo();
		
		[DispId(180)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoDiscardUndo();
		
		/// <summary>
		/// Returns a bool directly; DoGetUndoState has the same shape.
		/// </summary>
		[DispId(181)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetRedoState();
		
		[DispId(182)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetUndoState();
		
		/// <summary>
		/// page is placed between the address and data. Otherwise this matches DoSetCellData's [In]
		/// VARIANT.
		/// </summary>
		[DispId(183)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPageCellData(int col, int row, int page, [In] [MarshalAs(UnmanagedType.Struct)] object data);
		
		/// <summary>
		/// data is a ref VARIANT filled by the control, as in DoGetCellData, plus a page argument.
		/// </summary>
		[DispId(184)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetPageCellData(int col, int row, int page, [MarshalAs(UnmanagedType.Struct)] ref object data);
		
		[DispId(185)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellReadOnly(int col, int row, bool @readonly);
		
		/// <summary>
		/// Returns an int. DoOpenFileEx adds a password BSTR.
		/// </summary>
		[DispId(186)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoOpenFile([In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Returns an int, like DoOpenFile.
		/// </summary>
		[DispId(187)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoSaveFile([In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Returns the width as an int directly, with no ref slot.
		/// </summary>
		[DispId(188)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetColBestWidth(int col);
		
		/// <summary>
		/// Row form of DoGetColBestWidth.
		/// </summary>
		[DispId(189)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetRowBestHeight(int row);
		
		/// <summary>
		/// Seven parameters: a SQL BSTR, the target cell and page, withfieldname, and two ref
		/// VARIANTs, dumpcols and dumprows, that the control fills.
		/// </summary>
		[DispId(190)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoDumpDbaseData([In] [MarshalAs(UnmanagedType.BStr)] string sqlstring, int col, int row, int page, bool withfieldname, [MarshalAs(UnmanagedType.Struct)] ref object dumpcols, [MarshalAs(UnmanagedType.Struct)] ref object dumprows);
		
		/// <summary>
		/// Same shape as DoDumpDbaseData, with tablename in place of the SQL string.
		/// </summary>
		[DispId(191)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoDumpDbaseTable([In] [MarshalAs(UnmanagedType.BStr)] string tablename, int col, int row, int page, bool withfieldname, [MarshalAs(UnmanagedType.Struct)] ref object dumpcols, [MarshalAs(UnmanagedType.Struct)] ref object dumprows);
		
		/// <summary>
		/// rttype and paranum are shorts. paratype is a single ref short, so the marshaller passes
		/// the address of that one variable. DoAddUserFunctionVB takes paratype as a BSTR and the
		/// counts as ints instead.
		/// </summary>
		[DispId(192)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoAddUserFunction([In] [MarshalAs(UnmanagedType.BStr)] string functype, [In] [MarshalAs(UnmanagedType.BStr)] string funcname, short rttype, short paranum, ref short paratype, [In] [MarshalAs(UnmanagedType.BStr)] string funchelp);
		
		/// <summary>
		/// rttype and paranum are ints here, and paratype is a BSTR rather than a ref short.
		/// </summary>
		[DispId(193)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoAddUserFunctionVB([In] [MarshalAs(UnmanagedType.BStr)] string functype, [In] [MarshalAs(UnmanagedType.BStr)] string funcname, int rttype, int paranum, [In] [MarshalAs(UnmanagedType.BStr)] string paratype, [In] [MarshalAs(UnmanagedType.BStr)] string funchelp);
		
		/// <summary>
		/// scale is a float, papersize a short and orientation a bool. DoSetPrintPara2 takes scale
		/// as a short.
		/// </summary>
		[DispId(194)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintPara(float scale, short papersize, bool orientation);
		
		/// <summary>
		/// Unlike DoOpenFileDbase, there is no ref tables slot.
		/// </summary>
		[DispId(195)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoOpenFileDbaseVfp(short dbasetype, [In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Like DoDumpDbaseData without the dumpcols and dumprows result slots.
		/// </summary>
		[DispId(196)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoDumpDbaseDataVfp([In] [MarshalAs(UnmanagedType.BStr)] string sqlstring, int col, int row, int page, bool withfieldname);
		
		/// <summary>
		/// Takes two BSTRs; the bool is returned directly.
		/// </summary>
		[DispId(197)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoCreateODBCDSN([In] [MarshalAs(UnmanagedType.BStr)] string drivername, [In] [MarshalAs(UnmanagedType.BStr)] string description);
		
		/// <summary>
		/// dsnname is one BSTR.
		/// </summary>
		[DispId(198)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoRemoveODBCDSN([In] [MarshalAs(UnmanagedType.BStr)] string dsnname);
		
		/// <summary>
		/// Like DoOpenODBCDbase without the ref tables slot.
		/// </summary>
		[DispId(199)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoOpenODBCDbaseVfp([In] [MarshalAs(UnmanagedType.BStr)] string connectstr);
		
		/// <summary>
		/// Spans col1 to col2 with a double width, so fractional widths pass through. units is a
		/// short code.
		/// </summary>
		[DispId(200)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetColWidthEx(int col1, int col2, double width, short units);
		
		/// <summary>
		/// Row form of DoSetColWidthEx.
		/// </summary>
		[DispId(201)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetRowHeightEx(int row1, int row2, double height, short units);
		
		/// <summary>
		/// Takes a row1..row2 pair of ints.
		/// </summary>
		[DispId(202)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetUnScrollRow(int row1, int row2);
		
		/// <summary>
		/// Column form of DoSetUnScrollRow.
		/// </summary>
		[DispId(203)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetUnScrollCol(int col1, int col2);
		
		/// <summary>
		/// Four ref VARIANTs receive the selection's corners in the order col1, row1, col2, row2.
		/// </summary>
		[DispId(204)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetSelectRange([MarshalAs(UnmanagedType.Struct)] ref object col1, [MarshalAs(UnmanagedType.Struct)] ref object row1, [MarshalAs(UnmanagedType.Struct)] ref object col2, [MarshalAs(UnmanagedType.Struct)] ref object row2);
		
		/// <summary>
		/// Takes no arguments.
		/// </summary>
		[DispId(205)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoResetContent();
		
		/// <summary>
		/// devname is one BSTR.
		/// </summary>
		[DispId(206)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrinter([In] [MarshalAs(UnmanagedType.BStr)] string devname);
		
		/// <summary>
		/// scale is a short here, not a float as in DoSetPrintPara.
		/// </summary>
		[DispId(207)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintPara2(short scale, bool gridline, bool allcell);
		
		/// <summary>
		/// The bool is named hide, while the method name says printable.
		/// </summary>
		[DispId(208)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellPrintable(int col, int row, bool hide);
		
		/// <summary>
		/// filename is a BSTR, followed by startpage and count ints.
		/// </summary>
		[DispId(209)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoAppendPageFromFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, int startpage, int count);
		
		/// <summary>
		/// Returns a bool directly. DoSetModifiedFlag takes a bool of the same kind.
		/// </summary>
		[DispId(210)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool IsModified();
		
		/// <summary>
		/// Takes a single bool.
		/// </summary>
		[DispId(211)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetModifiedFlag(bool modified);
		
		/// <summary>
		/// dest comes before source.
		/// </summary>
		[DispId(212)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoCopyPage(int dest, int source);
		
		/// <summary>
		/// page comes before showdlg, unlike DoPrint, which takes only showdlg.
		/// </summary>
		[DispId(213)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPrintPage(int page, bool showdlg);
		
		/// <summary>
		/// Page-specific form of DoPrintPreview.
		/// </summary>
		[DispId(214)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoPrintPreviewPage(int page, bool allowPageset);
		
		/// <summary>
		/// Same as DoSetButtonCell, plus the hide and canEdit bools.
		/// </summary>
		[DispId(215)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetHintButtonCell(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string text, [In] [MarshalAs(UnmanagedType.BStr)] string mesg, bool hide, bool canEdit);
		
		/// <summary>
		/// format is an int, and an int is returned.
		/// </summary>
		[DispId(216)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoSaveTextFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, int format);
		
		/// <summary>
		/// Takes only filename and returns an int.
		/// </summary>
		[DispId(217)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoSaveHtmlFile([In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Mirrors DoSaveTextFile's (filename, format) shape.
		/// </summary>
		[DispId(218)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoReadTextFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, int format);
		
		/// <summary>
		/// paratype and defaultpara are each a single ref short. name and funchelpstring are BSTRs.
		/// </summary>
		[DispId(219)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoAddUserFunctionEx([In] [MarshalAs(UnmanagedType.BStr)] string functype, [In] [MarshalAs(UnmanagedType.BStr)] string name, short rttype, short paranum, ref short paratype, ref short defaultpara, [In] [MarshalAs(UnmanagedType.BStr)] string funchelpstring);
		
		/// <summary>
		/// value is a ref double that the control writes. index is a short.
		/// </summary>
		[DispId(220)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool GetUserDouble([In] [MarshalAs(UnmanagedType.BStr)] string filename, short index, ref double value);
		
		/// <summary>
		/// The string comes back in a ref VARIANT rather than a ref string.
		/// </summary>
		[DispId(221)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool GetUserString([In] [MarshalAs(UnmanagedType.BStr)] string filename, short index, [MarshalAs(UnmanagedType.Struct)] ref object value);
		
		/// <summary>
		/// value is passed by value as a double.
		/// </summary>
		[DispId(222)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool SetUserDouble([In] [MarshalAs(UnmanagedType.BStr)] string filename, short index, double value);
		
		/// <summary>
		/// value is passed as a BSTR.
		/// </summary>
		[DispId(223)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool SetUserString([In] [MarshalAs(UnmanagedType.BStr)] string filename, short index, [In] [MarshalAs(UnmanagedType.BStr)] string value);
		
		/// <summary>
		/// data is an [In] VARIANT, and a short is returned.
		/// </summary>
		[DispId(224)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoReadFromBuffer([In] [MarshalAs(UnmanagedType.Struct)] object data);
		
		/// <summary>
		/// data is a ref VARIANT filled by the control.
		/// </summary>
		[DispId(225)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoSaveToBuffer([MarshalAs(UnmanagedType.Struct)] ref object data);
		
		/// <summary>
		/// Returns a short, with size, style and name in three ref VARIANT slots.
		/// </summary>
		[DispId(226)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellFont(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object size, [MarshalAs(UnmanagedType.Struct)] ref object style, [MarshalAs(UnmanagedType.Struct)] ref object name);
		
		/// <summary>
		/// Colors come back in two ref VARIANTs, while DoSetCellColor takes ints.
		/// </summary>
		[DispId(227)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellColor(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object forecolor, [MarshalAs(UnmanagedType.Struct)] ref object backcolor);
		
		/// <summary>
		/// Returns an int, the same type that DoSetCellAlignment takes.
		/// </summary>
		[DispId(228)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCellAlignment(int col, int row);
		
		/// <summary>
		/// Returns an int, the same type that DoSetCellTextStyle takes.
		/// </summary>
		[DispId(229)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCellTextStyle(int col, int row);
		
		[DispId(230)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellNumberStyle(int col, int row, [MarshalAs(UnmanagedType.Struct)] ref object commas, [MarshalAs(UnmanagedType.Struct)] ref object percent, [MarshalAs(UnmanagedType.Struct)] ref object decimals, [MarshalAs(UnmanagedType.Struct)] ref object currency, [MarshalAs(UnmanagedType.Struct)] ref object unit, [MarshalAs(UnmanagedType.Struct)] ref object minus, [MarshalAs(UnmanagedType.Struct)] ref object scientific);
		
		/// <summary>
		/// Returns a short code for the cell.
		/// </summary>
		[DispId(231)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellDataType(int col, int row);
		
		/// <summary>
		/// A bool query with the same shape as IsFormulaCell.
		/// </summary>
		[DispId(232)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool IsReadOnlyCell(int col, int row);
		
		/// <summary>
		/// label comes back in a ref VARIANT, and the bool is returned directly.
		/// </summary>
		[DispId(233)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern bool DoGetPageLabel(int pageno, [MarshalAs(UnmanagedType.Struct)] ref object label);
		
		/// <summary>
		/// type is a short.
		/// </summary>
		[DispId(234)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoClearCell(int col, int row, short type);
		
		/// <summary>
		/// orientation is a short, matching DoGetCellTextOrientation's return type.
		/// </summary>
		[DispId(235)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellTextOrientation(int col, int row, short orientation);
		
		/// <summary>
		/// Returns a short.
		/// </summary>
		[DispId(236)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellTextOrientation(int col, int row);
		
		/// <summary>
		/// note is one BSTR.
		/// </summary>
		[DispId(237)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellNote(int col, int row, [In] [MarshalAs(UnmanagedType.BStr)] string note);
		
		/// <summary>
		/// The return attribute makes the marshaller turn the returned BSTR into a managed string
		/// and free the native copy.
		/// </summary>
		[DispId(238)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string DoGetCellNote(int col, int row);
		
		/// <summary>
		/// skip is a short, not a bool.
		/// </summary>
		[DispId(239)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetSkipReadOnlyCell(short skip);
		
		/// <summary>
		/// Returns a short, the same type that DoSetSkipReadOnlyCell takes.
		/// </summary>
		[DispId(240)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetSkipReadOnlyCell();
		
		/// <summary>
		/// option is a short.
		/// </summary>
		[DispId(241)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetFormulaWizardOption(short option);
		
		/// <summary>
		/// Returns a short.
		/// </summary>
		[DispId(242)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetFormulaWizardOption();
		
		/// <summary>
		/// move is a short, not a bool.
		/// </summary>
		[DispId(243)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoEnableMoveOffset(short move);
		
		/// <summary>
		/// Takes two int offsets, coloffset before rowoffset.
		/// </summary>
		[DispId(244)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetMoveOffset(int coloffset, int rowoffset);
		
		/// <summary>
		/// Returns nothing. Both offsets are written into the caller's ref ints, which must be
		/// assigned before the call.
		/// </summary>
		[DispId(245)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoGetMoveOffset(ref int coloffset, ref int rowoffset);
		
		/// <summary>
		/// textmode is a short.
		/// </summary>
		[DispId(246)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellTextMode(int col, int row, short textmode);
		
		/// <summary>
		/// Returns a short, the same type that DoSetCellTextMode takes.
		/// </summary>
		[DispId(247)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellTextMode(int col, int row);
		
		/// <summary>
		/// state is a short.
		/// </summary>
		[DispId(248)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetShowFormulaState(short state);
		
		/// <summary>
		/// Returns a short.
		/// </summary>
		[DispId(249)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetShowFormulaState();
		
		/// <summary>
		/// Takes two shorts, center then vcenter.
		/// </summary>
		[DispId(250)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintPara3(short center, short vcenter);
		
		/// <summary>
		/// DoOpenFile with an added password BSTR; returns an int.
		/// </summary>
		[DispId(251)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoOpenFileEx([In] [MarshalAs(UnmanagedType.BStr)] string filename, [In] [MarshalAs(UnmanagedType.BStr)] string password);
		
		/// <summary>
		/// password is one BSTR.
		/// </summary>
		[DispId(252)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetFilePassword([In] [MarshalAs(UnmanagedType.BStr)] string password);
		
		/// <summary>
		/// The order is colstart, colend, rowstart, rowend, grouped by axis rather than by corner
		/// as the range methods are.
		/// </summary>
		[DispId(253)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintRange(int colstart, int colend, int rowstart, int rowend);
		
		/// <summary>
		/// All four margins are shorts, in the order top, bottom, left, right.
		/// </summary>
		[DispId(254)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetPrintMargin(short top, short bottom, short left, short right);
		
		/// <summary>
		/// resfile is a BSTR, and a short is returned.
		/// </summary>
		[DispId(255)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoLocalize([In] [MarshalAs(UnmanagedType.BStr)] string resfile);
		
		/// <summary>
		/// The file, password, cell and page are passed in, the value comes back in a ref VARIANT,
		/// and an int is returned.
		/// </summary>
		[DispId(256)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoGetCellDataFromFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, [In] [MarshalAs(UnmanagedType.BStr)] string password, int col, int row, int page, [MarshalAs(UnmanagedType.Struct)] ref object data);
		
		/// <summary>
		/// Returns an int.
		/// </summary>
		[DispId(257)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoImportExcelFile([In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Returns an int, like DoImportExcelFile.
		/// </summary>
		[DispId(258)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoExportExcelFile([In] [MarshalAs(UnmanagedType.BStr)] string filename);
		
		/// <summary>
		/// Returns a double directly, with no ref slot.
		/// </summary>
		[DispId(259)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern double DoGetPageCellValue(int col, int row, int page);
		
		/// <summary>
		/// The BSTR result is converted to a managed string by the marshaller.
		/// </summary>
		[DispId(260)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string DoGetPageCellString(int col, int row, int page);
		
		/// <summary>
		/// port is an int, and user and password are BSTRs.
		/// </summary>
		[DispId(261)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoOpenFTPFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, int port, [In] [MarshalAs(UnmanagedType.BStr)] string user, [In] [MarshalAs(UnmanagedType.BStr)] string password);
		
		/// <summary>
		/// Same parameters as DoOpenFTPFile.
		/// </summary>
		[DispId(262)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern int DoSaveFTPFile([In] [MarshalAs(UnmanagedType.BStr)] string filename, int port, [In] [MarshalAs(UnmanagedType.BStr)] string user, [In] [MarshalAs(UnmanagedType.BStr)] string password);
		
		/// <summary>
		/// no is an int here, while DoFetchFuncParameter takes a short. The BSTR result is
		/// converted to a string.
		/// </summary>
		[DispId(263)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		[return: MarshalAs(UnmanagedType.BStr)]
		public virtual extern string DoFetchFuncParameter2(int no);
		
		/// <summary>
		/// show is a short.
		/// </summary>
		[DispId(264)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void DoSetCellShowZero(int col, int row, short show);
		
		/// <summary>
		/// Returns a short, the same type that DoSetCellShowZero takes.
		/// </summary>
		[DispId(265)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern short DoGetCellShowZero(int col, int row);
		
		/// <summary>
		/// -552 is the standard OLE dispatch identifier for the about box, the only negative DispId
		/// in the class.
		/// </summary>
		[DispId(-552)]
		[MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall, MethodCodeType=MethodCodeType.Runtime)]
		public virtual extern void AboutBox();
	}
}
