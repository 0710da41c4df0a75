/*
 * Receives event calls through the _DCellEvents interface and turns each into a call on a .NET
 * delegate. _DCellEvents_SinkHelper pairs every public method with a public delegate field of a
 * matching handler type. Each method checks its own field and, when it is set, invokes it with the
 * same arguments in the same order. The fields are the only shared state: code in the assembly
 * builds the helper, assigns the handlers it wants, and calls that arrive through the interface
 * then reach them. Arguments passed by ref travel both ways, so handlers can send values back,
 * while an unset field turns its event into a no-op that returns every ref argument untouched.
 */
using System;
using System.Runtime.InteropServices;
namespace CELLLib
{
	/// <summary>
	/// ClassInterfaceType.None stops COM interop from generating a class interface for this type,
	/// so COM clients reach it only through the interfaces it implements, here _DCellEvents.
	/// Because the class implements that interface, every method below must keep the exact
	/// signature the interface declares, including which parameters are ref, or the class no longer
	/// compiles.
	/// </summary>
	[ClassInterface(ClassInterfaceType.None)]
	public sealed class _DCellEvents_SinkHelper : _DCellEvents
	{

        /// <summary>
        /// Public and writable by anything holding the helper. Assigning a combined delegate makes
        /// every handler in it run, and assigning null again stops forwarding for this event only;
        /// the other fields are unaffected.
        /// </summary>
        public _DCellEvents_OnExecuteUserFunc2EventHandler m_OnExecuteUserFunc2Delegate = null;
        /// <summary>
        /// The string d is passed by ref, so a handler's assignment reaches the caller. For
        /// example, if the caller passes "x" and the handler sets d to "42", the caller reads "42"
        /// after the return. With no handler attached it reads "x". The string a and the two shorts
        /// are by value, so changing them inside a handler changes only the handler's copies.
        /// </summary>
        public void OnExecuteUserFunc2(System.String a,short b, short c, ref System.String d)
        {
            // When the delegate combines several handlers, they run in the order they were
            // combined. Each sees the d left by the one before, so the last handler to write d
            // decides what the caller gets back.
            if (m_OnExecuteUserFunc2Delegate != null) m_OnExecuteUserFunc2Delegate(a,b,c,ref d);
        }
        public _DCellEvents_OnAllowComeToPage2EventHandler m_OnAllowComeToPage2Delegate = null;
        /// <summary>
        /// Forwards only to m_OnAllowComeToPage2Delegate. The object-typed OnAllowComeToPage has
        /// its own separate field, so a handler set for one of the two never receives calls made to
        /// the other.
        /// </summary>
        public void OnAllowComeToPage2(int a, ref System.Boolean b)
        {
            // The helper sets no default for b before calling. If the caller passes true and the
            // only handler leaves b alone, true comes back; if the handler writes false, false
            // comes back.
            if (m_OnAllowComeToPage2Delegate != null) m_OnAllowComeToPage2Delegate(a,ref b);
        }
        public _DCellEvents_OnPrint2EventHandler m_OnPrint2Delegate = null;
        /// <summary>
        /// A handler may overwrite the short a. Without one the value returns as passed, for
        /// example 3 in and 3 out.
        /// </summary>
        public void OnPrint2(ref short a)
        {
            if (m_OnPrint2Delegate != null) m_OnPrint2Delegate(ref a);
        }
        public _DCellEvents_OnInputFormula2EventHandler m_OnInputFormula2Delegate = null;
        /// <summary>
        /// Same shape as OnPrint2 but with its own field. OnInputFormula further down takes a ref
        /// object instead of a ref short and is dispatched separately.
        /// </summary>
        public void OnInputFormula2(ref short a)
        {
            if (m_OnInputFormula2Delegate != null) m_OnInputFormula2Delegate(ref a);
        }
        public _DCellEvents_OnEditFinish2EventHandler m_OnEditFinish2Delegate = null;
        /// <summary>
        /// Only d flows back to the caller. The string c is passed by value, so a handler that
        /// reassigns it changes only its own copy, and the caller's string stays as it was.
        /// </summary>
        public void OnEditFinish2(int a, int b, System.String c, ref System.Boolean d)
        {
            if (m_OnEditFinish2Delegate != null) m_OnEditFinish2Delegate(a,b,c,ref d);
        }
        public _DCellEvents_OnUserFuncGuide2EventHandler m_OnUserFuncGuide2Delegate = null;
        /// <summary>
        /// Here the string b is read-only for the handler, while c is by ref and can be replaced.
        /// With no handler, the caller's c is returned unchanged.
        /// </summary>
        public void OnUserFuncGuide2(int a, System.String b, ref System.String c)
        {
            if (m_OnUserFuncGuide2Delegate != null) m_OnUserFuncGuide2Delegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowSizeRowInGrid2EventHandler m_OnAllowSizeRowInGrid2Delegate = null;
        /// <summary>
        /// Like the other Allow methods taking ref Boolean, the answer is whatever value c holds
        /// when the handler returns. The helper itself never decides.
        /// </summary>
        public void OnAllowSizeRowInGrid2(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowSizeRowInGrid2Delegate != null) m_OnAllowSizeRowInGrid2Delegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowSizeColInGrid2EventHandler m_OnAllowSizeColInGrid2Delegate = null;
        /// <summary>
        /// Independent of OnAllowSizeColInGrid, which uses a ref object. Attaching a handler to one
        /// of the two does not cover the other.
        /// </summary>
        public void OnAllowSizeColInGrid2(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowSizeColInGrid2Delegate != null) m_OnAllowSizeColInGrid2Delegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowDeleteCell2EventHandler m_OnAllowDeleteCell2Delegate = null;
        public void OnAllowDeleteCell2(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowDeleteCell2Delegate != null) m_OnAllowDeleteCell2Delegate(a,b,ref c);
        }
        public _DCellEvents_OnEndPrintDocEventHandler m_OnEndPrintDocDelegate = null;
        /// <summary>
        /// Nothing flows back: the single int is passed by value, and the call returns as soon as
        /// the handler, if any, finishes.
        /// </summary>
        public void OnEndPrintDoc(int a)
        {
            if (m_OnEndPrintDocDelegate != null) m_OnEndPrintDocDelegate(a);
        }
        public _DCellEvents_OnStartPrintDocEventHandler m_OnStartPrintDocDelegate = null;
        /// <summary>
        /// Handlers run synchronously on whatever thread calls this method. An exception thrown by
        /// one propagates out of this method to the caller and skips any handlers combined after
        /// it.
        /// </summary>
        public void OnStartPrintDoc(int a)
        {
            if (m_OnStartPrintDocDelegate != null) m_OnStartPrintDocDelegate(a);
        }
        public _DCellEvents_OnInputFormulaEventHandler m_OnInputFormulaDelegate = null;
        /// <summary>
        /// The ref parameter is typed object, so a handler may replace a with any object, including
        /// null or a boxed value of a different type than the caller passed. The helper performs no
        /// conversion or checking on the way back.
        /// </summary>
        public void OnInputFormula(ref object a)
        {
            if (m_OnInputFormulaDelegate != null) m_OnInputFormulaDelegate(ref a);
        }
        public _DCellEvents_OnCellDropSelectedEventHandler m_OnCellDropSelectedDelegate = null;
        /// <summary>
        /// The two ints are by value, making this a pure notification with no way for a handler to
        /// answer.
        /// </summary>
        public void OnCellDropSelected(int a, int b)
        {
            if (m_OnCellDropSelectedDelegate != null) m_OnCellDropSelectedDelegate(a,b);
        }
        public _DCellEvents_OnCellSpinScrolledEventHandler m_OnCellSpinScrolledDelegate = null;
        public void OnCellSpinScrolled(int a, int b)
        {
            if (m_OnCellSpinScrolledDelegate != null) m_OnCellSpinScrolledDelegate(a,b);
        }
        public _DCellEvents_OnCellCheckChangedEventHandler m_OnCellCheckChangedDelegate = null;
        public void OnCellCheckChanged(int a, int b)
        {
            if (m_OnCellCheckChangedDelegate != null) m_OnCellCheckChangedDelegate(a,b);
        }
        public _DCellEvents_OnCellRadioChangedEventHandler m_OnCellRadioChangedDelegate = null;
        public void OnCellRadioChanged(int a, int b)
        {
            if (m_OnCellRadioChangedDelegate != null) m_OnCellRadioChangedDelegate(a,b);
        }
        public _DCellEvents_OnPrintEventHandler m_OnPrintDelegate = null;
        /// <summary>
        /// Object-typed partner of OnPrint2. A handler attached here does not run for OnPrint2, and
        /// the reverse is also true.
        /// </summary>
        public void OnPrint(ref object a)
        {
            if (m_OnPrintDelegate != null) m_OnPrintDelegate(ref a);
        }
        public _DCellEvents_OnCellButtonClickedEventHandler m_OnCellButtonClickedDelegate = null;
        public void OnCellButtonClicked(int a, int b)
        {
            if (m_OnCellButtonClickedDelegate != null) m_OnCellButtonClickedDelegate(a,b);
        }
        public _DCellEvents_OnEditFinishEventHandler m_OnEditFinishDelegate = null;
        /// <summary>
        /// Same argument order as OnEditFinish2, except that d is a ref object rather than a ref
        /// Boolean. A handler may therefore hand back a value of any type.
        /// </summary>
        public void OnEditFinish(int a, int b, System.String c, ref object d)
        {
            if (m_OnEditFinishDelegate != null) m_OnEditFinishDelegate(a,b,c,ref d);
        }
        public _DCellEvents_OnAllowSizeColInGridEventHandler m_OnAllowSizeColInGridDelegate = null;
        public void OnAllowSizeColInGrid(int a, int b, ref object c)
        {
            if (m_OnAllowSizeColInGridDelegate != null) m_OnAllowSizeColInGridDelegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowSizeRowInGridEventHandler m_OnAllowSizeRowInGridDelegate = null;
        public void OnAllowSizeRowInGrid(int a, int b, ref object c)
        {
            if (m_OnAllowSizeRowInGridDelegate != null) m_OnAllowSizeRowInGridDelegate(a,b,ref c);
        }
        public _DCellEvents_OnUserFuncGuideEventHandler m_OnUserFuncGuideDelegate = null;
        /// <summary>
        /// Only c comes back to the caller. The int a and the string b are inputs the handler can
        /// read but cannot change for the caller.
        /// </summary>
        public void OnUserFuncGuide(int a, System.String b, ref object c)
        {
            if (m_OnUserFuncGuideDelegate != null) m_OnUserFuncGuideDelegate(a,b,ref c);
        }
        public _DCellEvents_OnSetCellDataEventHandler m_OnSetCellDataDelegate = null;
        /// <summary>
        /// Both c and d are ref objects, so a handler can rewrite either or both. The caller sees
        /// the two final values together only after the whole invocation list has returned.
        /// </summary>
        public void OnSetCellData(int a, int b, ref object c, ref object d)
        {
            if (m_OnSetCellDataDelegate != null) m_OnSetCellDataDelegate(a,b,ref c,ref d);
        }
        public _DCellEvents_OnAllowDeleteCellEventHandler m_OnAllowDeleteCellDelegate = null;
        public void OnAllowDeleteCell(int a, int b, ref object c)
        {
            if (m_OnAllowDeleteCellDelegate != null) m_OnAllowDeleteCellDelegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowComeToPageEventHandler m_OnAllowComeToPageDelegate = null;
        public void OnAllowComeToPage(int a, ref object b)
        {
            if (m_OnAllowComeToPageDelegate != null) m_OnAllowComeToPageDelegate(a,ref b);
        }
        public _DCellEvents_OnEditErrorEventHandler m_OnEditErrorDelegate = null;
        /// <summary>
        /// Unlike most object parameters here, c is passed by value. A handler can inspect it, but
        /// any replacement it assigns stays local and never reaches the caller.
        /// </summary>
        public void OnEditError(int a, int b, object c)
        {
            if (m_OnEditErrorDelegate != null) m_OnEditErrorDelegate(a,b,c);
        }
        public _DCellEvents_OnAllowEditCellEventHandler m_OnAllowEditCellDelegate = null;
        public void OnAllowEditCell(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowEditCellDelegate != null) m_OnAllowEditCellDelegate(a,b,ref c);
        }
        public _DCellEvents_OnCompareSortDataEventHandler m_OnCompareSortDataDelegate = null;
        /// <summary>
        /// The int result travels back through c. With no handler, c keeps the caller's value, so 0
        /// passed in comes back as 0.
        /// </summary>
        public void OnCompareSortData(object a, object b, ref int c)
        {
            if (m_OnCompareSortDataDelegate != null) m_OnCompareSortDataDelegate(a,b,ref c);
        }
        public _DCellEvents_OnCompareSortDataVBSEventHandler m_OnCompareSortDataVBSDelegate = null;
        /// <summary>
        /// Object-typed counterpart with its own field. Setting m_OnCompareSortDataDelegate does
        /// not make this method forward anything, and this field does not feed OnCompareSortData.
        /// </summary>
        public void OnCompareSortDataVBS(object a, object b, ref object c)
        {
            if (m_OnCompareSortDataVBSDelegate != null) m_OnCompareSortDataVBSDelegate(a,b,ref c);
        }
        public _DCellEvents_OnGetCellDataVBSEventHandler m_OnGetCellDataVBSDelegate = null;
        /// <summary>
        /// Both c and d are ref objects here. OnGetCellData further down types d as ref Boolean
        /// instead, and each of the two methods reaches only its own field.
        /// </summary>
        public void OnGetCellDataVBS(int a, int b, ref object c, ref object d)
        {
            if (m_OnGetCellDataVBSDelegate != null) m_OnGetCellDataVBSDelegate(a,b,ref c,ref d);
        }
        public _DCellEvents_OnExecuteUserFuncVBSEventHandler m_OnExecuteUserFuncVBSDelegate = null;
        /// <summary>
        /// The strings a and d are by value; e is the only argument a handler can send back to the
        /// caller.
        /// </summary>
        public void OnExecuteUserFuncVBS(string a, int b, int c, string d, ref object e)
        {
            if (m_OnExecuteUserFuncVBSDelegate != null) m_OnExecuteUserFuncVBSDelegate(a,b,c,d,ref e);
        }
        public _DCellEvents_OnCharDownVBSEventHandler m_OnCharDownVBSDelegate = null;
        /// <summary>
        /// Boxed counterpart of OnCharDown, which takes a ref int. A handler here may return a
        /// non-int object, and the helper passes it back as is.
        /// </summary>
        public void OnCharDownVBS(ref object a)
        {
            if (m_OnCharDownVBSDelegate != null) m_OnCharDownVBSDelegate(ref a);
        }
        public _DCellEvents_OnKeyDownVBSEventHandler m_OnKeyDownVBSDelegate = null;
        public void OnKeyDownVBS(ref object a)
        {
            if (m_OnKeyDownVBSDelegate != null) m_OnKeyDownVBSDelegate(ref a);
        }
        public _DCellEvents_OnAllowChartGuideVBSEventHandler m_OnAllowChartGuideVBSDelegate = null;
        public void OnAllowChartGuideVBS(int a, int b, ref object c)
        {
            if (m_OnAllowChartGuideVBSDelegate != null) m_OnAllowChartGuideVBSDelegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowInputFormulaVBSEventHandler m_OnAllowInputFormulaVBSDelegate = null;
        public void OnAllowInputFormulaVBS(int a, int b, ref object c)
        {
            if (m_OnAllowInputFormulaVBSDelegate != null) m_OnAllowInputFormulaVBSDelegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowSizeSideLabelVBSEventHandler m_OnAllowSizeSideLabelVBSDelegate = null;
        /// <summary>
        /// The single ref object is the whole exchange: the caller's value goes in, and whatever
        /// the last handler leaves comes out.
        /// </summary>
        public void OnAllowSizeSideLabelVBS(ref object a)
        {
            if (m_OnAllowSizeSideLabelVBSDelegate != null) m_OnAllowSizeSideLabelVBSDelegate(ref a);
        }
        public _DCellEvents_OnAllowSizeTopLabelVBSEventHandler m_OnAllowSizeTopLabelVBSDelegate = null;
        public void OnAllowSizeTopLabelVBS(ref object a)
        {
            if (m_OnAllowSizeTopLabelVBSDelegate != null) m_OnAllowSizeTopLabelVBSDelegate(ref a);
        }
        public _DCellEvents_OnAllowSizeColVBSEventHandler m_OnAllowSizeColVBSDelegate = null;
        public void OnAllowSizeColVBS(int a, ref object b)
        {
            if (m_OnAllowSizeColVBSDelegate != null) m_OnAllowSizeColVBSDelegate(a,ref b);
        }
        public _DCellEvents_OnAllowSizeRowVBSEventHandler m_OnAllowSizeRowVBSDelegate = null;
        public void OnAllowSizeRowVBS(int a, ref object b)
        {
            if (m_OnAllowSizeRowVBSDelegate != null) m_OnAllowSizeRowVBSDelegate(a,ref b);
        }
        public _DCellEvents_OnAllowMoveVBSEventHandler m_OnAllowMoveVBSDelegate = null;
        /// <summary>
        /// Five arguments are forwarded in order: four ints by value and the ref object e last.
        /// Swapping parameter positions in the handler type would silently change which int a
        /// handler sees where.
        /// </summary>
        public void OnAllowMoveVBS(int a, int b, int c, int d, ref object e)
        {
            if (m_OnAllowMoveVBSDelegate != null) m_OnAllowMoveVBSDelegate(a,b,c,d,ref e);
        }
        public _DCellEvents_OnAllowEditCellVBSEventHandler m_OnAllowEditCellVBSDelegate = null;
        public void OnAllowEditCellVBS(int a, int b, ref object c)
        {
            if (m_OnAllowEditCellVBSDelegate != null) m_OnAllowEditCellVBSDelegate(a,b,ref c);
        }
        public _DCellEvents_OnGetCellDataEventHandler m_OnGetCellDataDelegate = null;
        /// <summary>
        /// Mixed ref types: c is an object and d a Boolean, and both are returned to the caller
        /// after the handler runs.
        /// </summary>
        public void OnGetCellData(int a, int b, ref object c, ref System.Boolean d)
        {
            if (m_OnGetCellDataDelegate != null) m_OnGetCellDataDelegate(a,b,ref c,ref d);
        }
        public _DCellEvents_OnExecuteUserFuncEventHandler m_OnExecuteUserFuncDelegate = null;
        /// <summary>
        /// Two results flow back, the int d and the object e. OnExecuteUserFunc2 above has a single
        /// ref string instead and dispatches through a different field.
        /// </summary>
        public void OnExecuteUserFunc(System.String a, short b, short c, ref int d, ref object e)
        {
            if (m_OnExecuteUserFuncDelegate != null) m_OnExecuteUserFuncDelegate(a,b,c,ref d,ref e);
        }
        public _DCellEvents_OnCharDownEventHandler m_OnCharDownDelegate = null;
        /// <summary>
        /// The key value a is by ref, so a handler can change the int the caller sees after the
        /// call, for example 65 in and 0 out if the handler writes 0.
        /// </summary>
        public void OnCharDown(ref int a)
        {
            if (m_OnCharDownDelegate != null) m_OnCharDownDelegate(ref a);
        }
        public _DCellEvents_OnKeyDownEventHandler m_OnKeyDownDelegate = null;
        public void OnKeyDown(ref int a)
        {
            if (m_OnKeyDownDelegate != null) m_OnKeyDownDelegate(ref a);
        }
        public _DCellEvents_DblClickEventHandler m_DblClickDelegate = null;
        /// <summary>
        /// Parameterless: the only effect is running the handler, if one is set, and no data moves
        /// either way.
        /// </summary>
        public void DblClick()
        {
            if (m_DblClickDelegate != null) m_DblClickDelegate();
        }
        public _DCellEvents_ClickEventHandler m_ClickDelegate = null;
        public void Click()
        {
            if (m_ClickDelegate != null) m_ClickDelegate();
        }
        public _DCellEvents_OnDClickCornerEventHandler m_OnDClickCornerDelegate = null;
        public void OnDClickCorner()
        {
            if (m_OnDClickCornerDelegate != null) m_OnDClickCornerDelegate();
        }
        public _DCellEvents_OnRClickCornerEventHandler m_OnRClickCornerDelegate = null;
        /// <summary>
        /// The bool is passed by value, so the handler learns it but cannot change it for the
        /// caller.
        /// </summary>
        public void OnRClickCorner(bool a)
        {
            if (m_OnRClickCornerDelegate != null) m_OnRClickCornerDelegate(a);
        }
        public _DCellEvents_OnLClickCornerEventHandler m_OnLClickCornerDelegate = null;
        public void OnLClickCorner(bool a)
        {
            if (m_OnLClickCornerDelegate != null) m_OnLClickCornerDelegate(a);
        }
        public _DCellEvents_OnDClickSideLabelEventHandler m_OnDClickSideLabelDelegate = null;
        public void OnDClickSideLabel(int a)
        {
            if (m_OnDClickSideLabelDelegate != null) m_OnDClickSideLabelDelegate(a);
        }
        public _DCellEvents_OnRClickSideLabelEventHandler m_OnRClickSideLabelDelegate = null;
        public void OnRClickSideLabel(int a, bool b)
        {
            if (m_OnRClickSideLabelDelegate != null) m_OnRClickSideLabelDelegate(a,b);
        }
        public _DCellEvents_OnLClickSideLabelEventHandler m_OnLClickSideLabelDelegate = null;
        public void OnLClickSideLabel(int a, bool b)
        {
            if (m_OnLClickSideLabelDelegate != null) m_OnLClickSideLabelDelegate(a,b);
        }
        public _DCellEvents_OnDClickTopLabelEventHandler m_OnDClickTopLabelDelegate = null;
        public void OnDClickTopLabel(int a)
        {
            if (m_OnDClickTopLabelDelegate != null) m_OnDClickTopLabelDelegate(a);
        }
        public _DCellEvents_OnRClickTopLabelEventHandler m_OnRClickTopLabelDelegate = null;
        public void OnRClickTopLabel(int a, bool b)
        {
            if (m_OnRClickTopLabelDelegate != null) m_OnRClickTopLabelDelegate(a,b);
        }
        public _DCellEvents_OnLClickTopLabelEventHandler m_OnLClickTopLabelDelegate = null;
        public void OnLClickTopLabel(int a, bool b)
        {
            if (m_OnLClickTopLabelDelegate != null) m_OnLClickTopLabelDelegate(a,b);
        }
        public _DCellEvents_OnDClickGridEventHandler m_OnDClickGridDelegate = null;
        public void OnDClickGrid(int a, int b)
        {
            if (m_OnDClickGridDelegate != null) m_OnDClickGridDelegate(a,b);
        }
        public _DCellEvents_OnRClickGridEventHandler m_OnRClickGridDelegate = null;
        public void OnRClickGrid(int a, int b, bool c)
        {
            if (m_OnRClickGridDelegate != null) m_OnRClickGridDelegate(a,b,c);
        }
        public _DCellEvents_OnLClickGridEventHandler m_OnLClickGridDelegate = null;
        /// <summary>
        /// Three by-value arguments are forwarded unchanged, and nothing is returned to the caller.
        /// </summary>
        public void OnLClickGrid(int a, int b, bool c)
        {
            if (m_OnLClickGridDelegate != null) m_OnLClickGridDelegate(a,b,c);
        }
        public _DCellEvents_OnAllowChartGuideEventHandler m_OnAllowChartGuideDelegate = null;
        public void OnAllowChartGuide(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowChartGuideDelegate != null) m_OnAllowChartGuideDelegate(a,b,ref c);
        }
        public _DCellEvents_OnAllowInputFormulaEventHandler m_OnAllowInputFormulaDelegate = null;
        public void OnAllowInputFormula(int a, int b, ref System.Boolean c)
        {
            if (m_OnAllowInputFormulaDelegate != null) m_OnAllowInputFormulaDelegate(a,b,ref c);
        }
        public _DCellEvents_OnPageChangeEventHandler m_OnPageChangeDelegate = null;
        public void OnPageChange(int a, int b)
        {
            if (m_OnPageChangeDelegate != null) m_OnPageChangeDelegate(a,b);
        }
        public _DCellEvents_OnTopRowChangeEventHandler m_OnTopRowChangeDelegate = null;
        public void OnTopRowChange(int a, int b)
        {
            if (m_OnTopRowChangeDelegate != null) m_OnTopRowChangeDelegate(a,b);
        }
        public _DCellEvents_OnLeftColChangeEventHandler m_OnLeftColChangeDelegate = null;
        public void OnLeftColChange(int a, int b)
        {
            if (m_OnLeftColChangeDelegate != null) m_OnLeftColChangeDelegate(a,b);
        }
        public _DCellEvents_OnCellChangeEventHandler m_OnCellChangeDelegate = null;
        /// <summary>
        /// Four ints are forwarded in the order received. None is ref, so handlers cannot alter
        /// them for the caller.
        /// </summary>
        public void OnCellChange(int a, int b, int c, int d)
        {
            if (m_OnCellChangeDelegate != null) m_OnCellChangeDelegate(a,b,c,d);
        }
        public _DCellEvents_OnRowChangeEventHandler m_OnRowChangeDelegate = null;
        public void OnRowChange(int a, int b)
        {
            if (m_OnRowChangeDelegate != null) m_OnRowChangeDelegate(a,b);
        }
        public _DCellEvents_OnColChangeEventHandler m_OnColChangeDelegate = null;
        public void OnColChange(int a, int b)
        {
            if (m_OnColChangeDelegate != null) m_OnColChangeDelegate(a,b);
        }
        public _DCellEvents_OnAllowSizeSideLabelEventHandler m_OnAllowSizeSideLabelDelegate = null;
        /// <summary>
        /// The ref Boolean a is the only argument, and the handler's final assignment is what the
        /// caller receives.
        /// </summary>
        public void OnAllowSizeSideLabel(ref System.Boolean a)
        {
            if (m_OnAllowSizeSideLabelDelegate != null) m_OnAllowSizeSideLabelDelegate(ref a);
        }
        public _DCellEvents_OnAllowSizeTopLabelEventHandler m_OnAllowSizeTopLabelDelegate = null;
        public void OnAllowSizeTopLabel(ref System.Boolean a)
        {
            if (m_OnAllowSizeTopLabelDelegate != null) m_OnAllowSizeTopLabelDelegate(ref a);
        }
        public _DCellEvents_OnAllowSizeColEventHandler m_OnAllowSizeColDelegate = null;
        public void OnAllowSizeCol(int a, ref System.Boolean b)
        {
            if (m_OnAllowSizeColDelegate != null) m_OnAllowSizeColDelegate(a,ref b);
        }
        public _DCellEvents_OnAllowSizeRowEventHandler m_OnAllowSizeRowDelegate = null;
        public void OnAllowSizeRow(int a, ref System.Boolean b)
        {
            if (m_OnAllowSizeRowDelegate != null) m_OnAllowSizeRowDelegate(a,ref b);
        }
        public _DCellEvents_OnAllowMoveEventHandler m_OnAllowMoveDelegate = null;
        /// <summary>
        /// bool and System.Boolean name the same type, so e behaves exactly like the ref Boolean
        /// results of the other Allow methods.
        /// </summary>
        public void OnAllowMove(int a, int b, int c, int d, ref bool e)
        {
            if (m_OnAllowMoveDelegate != null) m_OnAllowMoveDelegate(a,b,c,d,ref e);
        }
        public _DCellEvents_OnNewPageSetupEventHandler m_OnNewPageSetupDelegate = null;
        public void OnNewPageSetup(int a)
        {
            if (m_OnNewPageSetupDelegate != null) m_OnNewPageSetupDelegate(a);
        }
        /// <summary>
        /// Internal, so only code in this assembly can create the helper. The constructor sets
        /// m_dwCookie to 0 and every handler field to null, so a fresh helper forwards nothing
        /// until handlers are assigned to its public fields.
        /// </summary>
        internal _DCellEvents_SinkHelper()
		{
            m_dwCookie = 0;
            m_OnExecuteUserFunc2Delegate = null;
            m_OnAllowComeToPage2Delegate = null;
            m_OnPrint2Delegate = null;
            m_OnInputFormula2Delegate = null;
            m_OnEditFinish2Delegate = null;
            m_OnUserFuncGuide2Delegate = null;
            m_OnAllowSizeRowInGrid2Delegate = null;
            m_OnAllowSizeColInGrid2Delegate = null;
            m_OnAllowDeleteCell2Delegate = null;
            m_OnEndPrintDocDelegate = null;
            m_OnStartPrintDocDelegate = null;
            m_OnInputFormulaDelegate = null;
            m_OnCellDropSelectedDelegate = null;
            m_OnCellSpinScrolledDelegate = null;
            m_OnCellCheckChangedDelegate = null;
            m_OnCellRadioChangedDelegate = null;
            m_OnPrintDelegate = null;
            m_OnCellButtonClickedDelegate = null;
            m_OnEditFinishDelegate = null;
            m_OnAllowSizeColInGridDelegate = null;
            m_OnAllowSizeRowInGridDelegate = null;
            m_OnUserFuncGuideDelegate = null;
            m_OnSetCellDataDelegate = null;
            m_OnAllowDeleteCellDelegate = null;
            m_OnAllowComeToPageDelegate = null;
            m_OnEditErrorDelegate = null;
            m_OnAllowEditCellDelegate = null;
            m_OnCompareSortDataDelegate = null;
            m_OnCompareSortDataVBSDelegate = null;
            m_OnGetCellDataVBSDelegate = null;
            m_OnExecuteUserFuncVBSDelegate = null;
            m_OnCharDownVBSDelegate = null;
            m_OnKeyDownVBSDelegate = null;
            m_OnAllowChartGuideVBSDelegate = null;
            m_OnAllowInputFormulaVBSDelegate = null;
            m_OnAllowSizeSideLabelVBSDelegate = null;
            m_OnAllowSizeTopLabelVBSDelegate = null;
            m_OnAllowSizeColVBSDelegate = null;
            m_OnAllowSizeRowVBSDelegate = null;
            m_OnAllowMoveVBSDelegate = null;
            m_OnAllowEditCellVBSDelegate = null;
            m_OnGetCellDataDelegate = null;
            m_OnExecuteUserFuncDelegate = null;
            m_OnCharDownDelegate = null;
            m_OnKeyDownDelegate = null;
            m_DblClickDelegate = null;
            m_ClickDelegate = null;
            m_OnDClickCornerDelegate = null;
            m_OnRClickCornerDelegate = null;
            m_OnLClickCornerDelegate = null;
            m_OnDClickSideLabelDelegate = null;
            m_OnRClickSideLabelDelegate = null;
            m_OnLClickSideLabelDelegate = null;
            m_OnDClickTopLabelDelegate = null;
            m_OnRClickTopLabelDelegate = null;
            m_OnLClickTopLabelDelegate = null;
            m_OnDClickGridDelegate = null;
            m_OnRClickGridDelegate = null;
            m_OnLClickGridDelegate = null;
            m_OnAllowChartGuideDelegate = null;
            m_OnAllowInputFormulaDelegate = null;
            m_OnPageChangeDelegate = null;
            m_OnTopRowChangeDelegate = null;
            m_OnLeftColChangeDelegate = null;
            m_OnCellChangeDelegate = null;
            m_OnRowChangeDelegate = null;
            m_OnColChangeDelegate = null;
            m_OnAllowSizeSideLabelDelegate = null;
            m_OnAllowSizeTopLabelDelegate = null;
            m_OnAllowSizeColDelegate = null;
            m_OnAllowSizeRowDelegate = null;
            m_OnAllowMoveDelegate = null;
            m_OnNewPageSetupDelegate = null;
		}
		/// <summary>
		/// A plain public int that this class sets to 0 in its constructor and never reads
		/// afterwards. Its meaning rests with whatever code assigns it.
		/// </summary>
		public int m_dwCookie;
	}
}
