// The coclass interface Cell and the event interface _DCellEvents_Event (one event per delegate),
// with the event members of CellClass and of _DCellEvents_EventProvider that join them.
namespace CELLLib
{
    using System.Runtime.InteropServices;

    [ComImport]
    [Guid("DD44C0E8-B2CF-11D1-8DD3-444553540000")]
    [CoClass(typeof(CellClass))]
    public interface Cell : _DCell, _DCellEvents_Event
    {
    }

    [ComVisible(false)]
    [ComEventInterface(typeof(_DCellEvents), typeof(_DCellEvents_EventProvider))]
    [TypeLibType(TypeLibTypeFlags.FHidden)]
    public interface _DCellEvents_Event
    {
        event _DCellEvents_ClickEventHandler Click;
        event _DCellEvents_DblClickEventHandler DblClick;
        event _DCellEvents_OnAllowChartGuideEventHandler OnAllowChartGuide;
        event _DCellEvents_OnAllowChartGuideVBSEventHandler OnAllowChartGuideVBS;
        event _DCellEvents_OnAllowComeToPageEventHandler OnAllowComeToPage;
        event _DCellEvents_OnAllowComeToPage2EventHandler OnAllowComeToPage2;
        event _DCellEvents_OnAllowDeleteCellEventHandler OnAllowDeleteCell;
        event _DCellEvents_OnAllowDeleteCell2EventHandler OnAllowDeleteCell2;
        event _DCellEvents_OnAllowEditCellEventHandler OnAllowEditCell;
        event _DCellEvents_OnAllowEditCellVBSEventHandler OnAllowEditCellVBS;
        event _DCellEvents_OnAllowInputFormulaEventHandler OnAllowInputFormula;
        event _DCellEvents_OnAllowInputFormulaVBSEventHandler OnAllowInputFormulaVBS;
        event _DCellEvents_OnAllowMoveEventHandler OnAllowMove;
        event _DCellEvents_OnAllowMoveVBSEventHandler OnAllowMoveVBS;
        event _DCellEvents_OnAllowSizeColEventHandler OnAllowSizeCol;
        event _DCellEvents_OnAllowSizeColInGridEventHandler OnAllowSizeColInGrid;
        event _DCellEvents_OnAllowSizeColInGrid2EventHandler OnAllowSizeColInGrid2;
        event _DCellEvents_OnAllowSizeColVBSEventHandler OnAllowSizeColVBS;
        event _DCellEvents_OnAllowSizeRowEventHandler OnAllowSizeRow;
        event _DCellEvents_OnAllowSizeRowInGridEventHandler OnAllowSizeRowInGrid;
        event _DCellEvents_OnAllowSizeRowInGrid2EventHandler OnAllowSizeRowInGrid2;
        event _DCellEvents_OnAllowSizeRowVBSEventHandler OnAllowSizeRowVBS;
        event _DCellEvents_OnAllowSizeSideLabelEventHandler OnAllowSizeSideLabel;
        event _DCellEvents_OnAllowSizeSideLabelVBSEventHandler OnAllowSizeSideLabelVBS;
        event _DCellEvents_OnAllowSizeTopLabelEventHandler OnAllowSizeTopLabel;
        event _DCellEvents_OnAllowSizeTopLabelVBSEventHandler OnAllowSizeTopLabelVBS;
        event _DCellEvents_OnCellButtonClickedEventHandler OnCellButtonClicked;
        event _DCellEvents_OnCellChangeEventHandler OnCellChange;
        event _DCellEvents_OnCellCheckChangedEventHandler OnCellCheckChanged;
        event _DCellEvents_OnCellDropSelectedEventHandler OnCellDropSelected;
        event _DCellEvents_OnCellRadioChangedEventHandler OnCellRadioChanged;
        event _DCellEvents_OnCellSpinScrolledEventHandler OnCellSpinScrolled;
        event _DCellEvents_OnCharDownEventHandler OnCharDown;
        event _DCellEvents_OnCharDownVBSEventHandler OnCharDownVBS;
        event _DCellEvents_OnColChangeEventHandler OnColChange;
        event _DCellEvents_OnCompareSortDataEventHandler OnCompareSortData;
        event _DCellEvents_OnCompareSortDataVBSEventHandler OnCompareSortDataVBS;
        event _DCellEvents_OnDClickCornerEventHandler OnDClickCorner;
        event _DCellEvents_OnDClickGridEventHandler OnDClickGrid;
        event _DCellEvents_OnDClickSideLabelEventHandler OnDClickSideLabel;
        event _DCellEvents_OnDClickTopLabelEventHandler OnDClickTopLabel;
        event _DCellEvents_OnEditErrorEventHandler OnEditError;
        event _DCellEvents_OnEditFinishEventHandler OnEditFinish;
        event _DCellEvents_OnEditFinish2EventHandler OnEditFinish2;
        event _DCellEvents_OnEndPrintDocEventHandler OnEndPrintDoc;
        event _DCellEvents_OnExecuteUserFuncEventHandler OnExecuteUserFunc;
        event _DCellEvents_OnExecuteUserFunc2EventHandler OnExecuteUserFunc2;
        event _DCellEvents_OnExecuteUserFuncVBSEventHandler OnExecuteUserFuncVBS;
        event _DCellEvents_OnGetCellDataEventHandler OnGetCellData;
        event _DCellEvents_OnGetCellDataVBSEventHandler OnGetCellDataVBS;
        event _DCellEvents_OnInputFormulaEventHandler OnInputFormula;
        event _DCellEvents_OnInputFormula2EventHandler OnInputFormula2;
        event _DCellEvents_OnKeyDownEventHandler OnKeyDown;
        event _DCellEvents_OnKeyDownVBSEventHandler OnKeyDownVBS;
        event _DCellEvents_OnLClickCornerEventHandler OnLClickCorner;
        event _DCellEvents_OnLClickGridEventHandler OnLClickGrid;
        event _DCellEvents_OnLClickSideLabelEventHandler OnLClickSideLabel;
        event _DCellEvents_OnLClickTopLabelEventHandler OnLClickTopLabel;
        event _DCellEvents_OnLeftColChangeEventHandler OnLeftColChange;
        event _DCellEvents_OnNewPageSetupEventHandler OnNewPageSetup;
        event _DCellEvents_OnPageChangeEventHandler OnPageChange;
        event _DCellEvents_OnPrintEventHandler OnPrint;
        event _DCellEvents_OnPrint2EventHandler OnPrint2;
        event _DCellEvents_OnRClickCornerEventHandler OnRClickCorner;
        event _DCellEvents_OnRClickGridEventHandler OnRClickGrid;
        event _DCellEvents_OnRClickSideLabelEventHandler OnRClickSideLabel;
        event _DCellEvents_OnRClickTopLabelEventHandler OnRClickTopLabel;
        event _DCellEvents_OnRowChangeEventHandler OnRowChange;
        event _DCellEvents_OnSetCellDataEventHandler OnSetCellData;
        event _DCellEvents_OnStartPrintDocEventHandler OnStartPrintDoc;
        event _DCellEvents_OnTopRowChangeEventHandler OnTopRowChange;
        event _DCellEvents_OnUserFuncGuideEventHandler OnUserFuncGuide;
        event _DCellEvents_OnUserFuncGuide2EventHandler OnUserFuncGuide2;
    }

    public partial class CellClass
    {
        public virtual extern event _DCellEvents_ClickEventHandler Click;
        public virtual extern event _DCellEvents_DblClickEventHandler DblClick;
        public virtual extern event _DCellEvents_OnAllowChartGuideEventHandler OnAllowChartGuide;
        public virtual extern event _DCellEvents_OnAllowChartGuideVBSEventHandler OnAllowChartGuideVBS;
        public virtual extern event _DCellEvents_OnAllowComeToPageEventHandler OnAllowComeToPage;
        public virtual extern event _DCellEvents_OnAllowComeToPage2EventHandler OnAllowComeToPage2;
        public virtual extern event _DCellEvents_OnAllowDeleteCellEventHandler OnAllowDeleteCell;
        public virtual extern event _DCellEvents_OnAllowDeleteCell2EventHandler OnAllowDeleteCell2;
        public virtual extern event _DCellEvents_OnAllowEditCellEventHandler OnAllowEditCell;
        public virtual extern event _DCellEvents_OnAllowEditCellVBSEventHandler OnAllowEditCellVBS;
        public virtual extern event _DCellEvents_OnAllowInputFormulaEventHandler OnAllowInputFormula;
        public virtual extern event _DCellEvents_OnAllowInputFormulaVBSEventHandler OnAllowInputFormulaVBS;
        public virtual extern event _DCellEvents_OnAllowMoveEventHandler OnAllowMove;
        public virtual extern event _DCellEvents_OnAllowMoveVBSEventHandler OnAllowMoveVBS;
        public virtual extern event _DCellEvents_OnAllowSizeColEventHandler OnAllowSizeCol;
        public virtual extern event _DCellEvents_OnAllowSizeColInGridEventHandler OnAllowSizeColInGrid;
        public virtual extern event _DCellEvents_OnAllowSizeColInGrid2EventHandler OnAllowSizeColInGrid2;
        public virtual extern event _DCellEvents_OnAllowSizeColVBSEventHandler OnAllowSizeColVBS;
        public virtual extern event _DCellEvents_OnAllowSizeRowEventHandler OnAllowSizeRow;
        public virtual extern event _DCellEvents_OnAllowSizeRowInGridEventHandler OnAllowSizeRowInGrid;
        public virtual extern event _DCellEvents_OnAllowSizeRowInGrid2EventHandler OnAllowSizeRowInGrid2;
        public virtual extern event _DCellEvents_OnAllowSizeRowVBSEventHandler OnAllowSizeRowVBS;
        public virtual extern event _DCellEvents_OnAllowSizeSideLabelEventHandler OnAllowSizeSideLabel;
        public virtual extern event _DCellEvents_OnAllowSizeSideLabelVBSEventHandler OnAllowSizeSideLabelVBS;
        public virtual extern event _DCellEvents_OnAllowSizeTopLabelEventHandler OnAllowSizeTopLabel;
        public virtual extern event _DCellEvents_OnAllowSizeTopLabelVBSEventHandler OnAllowSizeTopLabelVBS;
        public virtual extern event _DCellEvents_OnCellButtonClickedEventHandler OnCellButtonClicked;
        public virtual extern event _DCellEvents_OnCellChangeEventHandler OnCellChange;
        public virtual extern event _DCellEvents_OnCellCheckChangedEventHandler OnCellCheckChanged;
        public virtual extern event _DCellEvents_OnCellDropSelectedEventHandler OnCellDropSelected;
        public virtual extern event _DCellEvents_OnCellRadioChangedEventHandler OnCellRadioChanged;
        public virtual extern event _DCellEvents_OnCellSpinScrolledEventHandler OnCellSpinScrolled;
        public virtual extern event _DCellEvents_OnCharDownEventHandler OnCharDown;
        public virtual extern event _DCellEvents_OnCharDownVBSEventHandler OnCharDownVBS;
        public virtual extern event _DCellEvents_OnColChangeEventHandler OnColChange;
        public virtual extern event _DCellEvents_OnCompareSortDataEventHandler OnCompareSortData;
        public virtual extern event _DCellEvents_OnCompareSortDataVBSEventHandler OnCompareSortDataVBS;
        public virtual extern event _DCellEvents_OnDClickCornerEventHandler OnDClickCorner;
        public virtual extern event _DCellEvents_OnDClickGridEventHandler OnDClickGrid;
        public virtual extern event _DCellEvents_OnDClickSideLabelEventHandler OnDClickSideLabel;
        public virtual extern event _DCellEvents_OnDClickTopLabelEventHandler OnDClickTopLabel;
        public virtual extern event _DCellEvents_OnEditErrorEventHandler OnEditError;
        public virtual extern event _DCellEvents_OnEditFinishEventHandler OnEditFinish;
        public virtual extern event _DCellEvents_OnEditFinish2EventHandler OnEditFinish2;
        public virtual extern event _DCellEvents_OnEndPrintDocEventHandler OnEndPrintDoc;
        public virtual extern event _DCellEvents_OnExecuteUserFuncEventHandler OnExecuteUserFunc;
        public virtual extern event _DCellEvents_OnExecuteUserFunc2EventHandler OnExecuteUserFunc2;
        public virtual extern event _DCellEvents_OnExecuteUserFuncVBSEventHandler OnExecuteUserFuncVBS;
        public virtual extern event _DCellEvents_OnGetCellDataEventHandler OnGetCellData;
        public virtual extern event _DCellEvents_OnGetCellDataVBSEventHandler OnGetCellDataVBS;
        public virtual extern event _DCellEvents_OnInputFormulaEventHandler OnInputFormula;
        public virtual extern event _DCellEvents_OnInputFormula2EventHandler OnInputFormula2;
        public virtual extern event _DCellEvents_OnKeyDownEventHandler OnKeyDown;
        public virtual extern event _DCellEvents_OnKeyDownVBSEventHandler OnKeyDownVBS;
        public virtual extern event _DCellEvents_OnLClickCornerEventHandler OnLClickCorner;
        public virtual extern event _DCellEvents_OnLClickGridEventHandler OnLClickGrid;
        public virtual extern event _DCellEvents_OnLClickSideLabelEventHandler OnLClickSideLabel;
        public virtual extern event _DCellEvents_OnLClickTopLabelEventHandler OnLClickTopLabel;
        public virtual extern event _DCellEvents_OnLeftColChangeEventHandler OnLeftColChange;
        public virtual extern event _DCellEvents_OnNewPageSetupEventHandler OnNewPageSetup;
        public virtual extern event _DCellEvents_OnPageChangeEventHandler OnPageChange;
        public virtual extern event _DCellEvents_OnPrintEventHandler OnPrint;
        public virtual extern event _DCellEvents_OnPrint2EventHandler OnPrint2;
        public virtual extern event _DCellEvents_OnRClickCornerEventHandler OnRClickCorner;
        public virtual extern event _DCellEvents_OnRClickGridEventHandler OnRClickGrid;
        public virtual extern event _DCellEvents_OnRClickSideLabelEventHandler OnRClickSideLabel;
        public virtual extern event _DCellEvents_OnRClickTopLabelEventHandler OnRClickTopLabel;
        public virtual extern event _DCellEvents_OnRowChangeEventHandler OnRowChange;
        public virtual extern event _DCellEvents_OnSetCellDataEventHandler OnSetCellData;
        public virtual extern event _DCellEvents_OnStartPrintDocEventHandler OnStartPrintDoc;
        public virtual extern event _DCellEvents_OnTopRowChangeEventHandler OnTopRowChange;
        public virtual extern event _DCellEvents_OnUserFuncGuideEventHandler OnUserFuncGuide;
        public virtual extern event _DCellEvents_OnUserFuncGuide2EventHandler OnUserFuncGuide2;
    }

    internal sealed partial class _DCellEvents_EventProvider
    {
        event _DCellEvents_ClickEventHandler _DCellEvents_Event.Click { add { add_Click(value); } remove { remove_Click(value); } }
        event _DCellEvents_DblClickEventHandler _DCellEvents_Event.DblClick { add { add_DblClick(value); } remove { remove_DblClick(value); } }
        event _DCellEvents_OnAllowChartGuideEventHandler _DCellEvents_Event.OnAllowChartGuide { add { add_OnAllowChartGuide(value); } remove { remove_OnAllowChartGuide(value); } }
        event _DCellEvents_OnAllowChartGuideVBSEventHandler _DCellEvents_Event.OnAllowChartGuideVBS { add { add_OnAllowChartGuideVBS(value); } remove { remove_OnAllowChartGuideVBS(value); } }
        event _DCellEvents_OnAllowComeToPageEventHandler _DCellEvents_Event.OnAllowComeToPage { add { add_OnAllowComeToPage(value); } remove { remove_OnAllowComeToPage(value); } }
        event _DCellEvents_OnAllowComeToPage2EventHandler _DCellEvents_Event.OnAllowComeToPage2 { add { add_OnAllowComeToPage2(value); } remove { remove_OnAllowComeToPage2(value); } }
        event _DCellEvents_OnAllowDeleteCellEventHandler _DCellEvents_Event.OnAllowDeleteCell { add { add_OnAllowDeleteCell(value); } remove { remove_OnAllowDeleteCell(value); } }
        event _DCellEvents_OnAllowDeleteCell2EventHandler _DCellEvents_Event.OnAllowDeleteCell2 { add { add_OnAllowDeleteCell2(value); } remove { remove_OnAllowDeleteCell2(value); } }
        event _DCellEvents_OnAllowEditCellEventHandler _DCellEvents_Event.OnAllowEditCell { add { add_OnAllowEditCell(value); } remove { remove_OnAllowEditCell(value); } }
        event _DCellEvents_OnAllowEditCellVBSEventHandler _DCellEvents_Event.OnAllowEditCellVBS { add { add_OnAllowEditCellVBS(value); } remove { remove_OnAllowEditCellVBS(value); } }
        event _DCellEvents_OnAllowInputFormulaEventHandler _DCellEvents_Event.OnAllowInputFormula { add { add_OnAllowInputFormula(value); } remove { remove_OnAllowInputFormula(value); } }
        event _DCellEvents_OnAllowInputFormulaVBSEventHandler _DCellEvents_Event.OnAllowInputFormulaVBS { add { add_OnAllowInputFormulaVBS(value); } remove { remove_OnAllowInputFormulaVBS(value); } }
        event _DCellEvents_OnAllowMoveEventHandler _DCellEvents_Event.OnAllowMove { add { add_OnAllowMove(value); } remove { remove_OnAllowMove(value); } }
        event _DCellEvents_OnAllowMoveVBSEventHandler _DCellEvents_Event.OnAllowMoveVBS { add { add_OnAllowMoveVBS(value); } remove { remove_OnAllowMoveVBS(value); } }
        event _DCellEvents_OnAllowSizeColEventHandler _DCellEvents_Event.OnAllowSizeCol { add { add_OnAllowSizeCol(value); } remove { remove_OnAllowSizeCol(value); } }
        event _DCellEvents_OnAllowSizeColInGridEventHandler _DCellEvents_Event.OnAllowSizeColInGrid { add { add_OnAllowSizeColInGrid(value); } remove { remove_OnAllowSizeColInGrid(value); } }
        event _DCellEvents_OnAllowSizeColInGrid2EventHandler _DCellEvents_Event.OnAllowSizeColInGrid2 { add { add_OnAllowSizeColInGrid2(value); } remove { remove_OnAllowSizeColInGrid2(value); } }
        event _DCellEvents_OnAllowSizeColVBSEventHandler _DCellEvents_Event.OnAllowSizeColVBS { add { add_OnAllowSizeColVBS(value); } remove { remove_OnAllowSizeColVBS(value); } }
        event _DCellEvents_OnAllowSizeRowEventHandler _DCellEvents_Event.OnAllowSizeRow { add { add_OnAllowSizeRow(value); } remove { remove_OnAllowSizeRow(value); } }
        event _DCellEvents_OnAllowSizeRowInGridEventHandler _DCellEvents_Event.OnAllowSizeRowInGrid { add { add_OnAllowSizeRowInGrid(value); } remove { remove_OnAllowSizeRowInGrid(value); } }
        event _DCellEvents_OnAllowSizeRowInGrid2EventHandler _DCellEvents_Event.OnAllowSizeRowInGrid2 { add { add_OnAllowSizeRowInGrid2(value); } remove { remove_OnAllowSizeRowInGrid2(value); } }
        event _DCellEvents_OnAllowSizeRowVBSEventHandler _DCellEvents_Event.OnAllowSizeRowVBS { add { add_OnAllowSizeRowVBS(value); } remove { remove_OnAllowSizeRowVBS(value); } }
        event _DCellEvents_OnAllowSizeSideLabelEventHandler _DCellEvents_Event.OnAllowSizeSideLabel { add { add_OnAllowSizeSideLabel(value); } remove { remove_OnAllowSizeSideLabel(value); } }
        event _DCellEvents_OnAllowSizeSideLabelVBSEventHandler _DCellEvents_Event.OnAllowSizeSideLabelVBS { add { add_OnAllowSizeSideLabelVBS(value); } remove { remove_OnAllowSizeSideLabelVBS(value); } }
        event _DCellEvents_OnAllowSizeTopLabelEventHandler _DCellEvents_Event.OnAllowSizeTopLabel { add { add_OnAllowSizeTopLabel(value); } remove { remove_OnAllowSizeTopLabel(value); } }
        event _DCellEvents_OnAllowSizeTopLabelVBSEventHandler _DCellEvents_Event.OnAllowSizeTopLabelVBS { add { add_OnAllowSizeTopLabelVBS(value); } remove { remove_OnAllowSizeTopLabelVBS(value); } }
        event _DCellEvents_OnCellButtonClickedEventHandler _DCellEvents_Event.OnCellButtonClicked { add { add_OnCellButtonClicked(value); } remove { remove_OnCellButtonClicked(value); } }
        event _DCellEvents_OnCellChangeEventHandler _DCellEvents_Event.OnCellChange { add { add_OnCellChange(value); } remove { remove_OnCellChange(value); } }
        event _DCellEvents_OnCellCheckChangedEventHandler _DCellEvents_Event.OnCellCheckChanged { add { add_OnCellCheckChanged(value); } remove { remove_OnCellCheckChanged(value); } }
        event _DCellEvents_OnCellDropSelectedEventHandler _DCellEvents_Event.OnCellDropSelected { add { add_OnCellDropSelected(value); } remove { remove_OnCellDropSelected(value); } }
        event _DCellEvents_OnCellRadioChangedEventHandler _DCellEvents_Event.OnCellRadioChanged { add { add_OnCellRadioChanged(value); } remove { remove_OnCellRadioChanged(value); } }
        event _DCellEvents_OnCellSpinScrolledEventHandler _DCellEvents_Event.OnCellSpinScrolled { add { add_OnCellSpinScrolled(value); } remove { remove_OnCellSpinScrolled(value); } }
        event _DCellEvents_OnCharDownEventHandler _DCellEvents_Event.OnCharDown { add { add_OnCharDown(value); } remove { remove_OnCharDown(value); } }
        event _DCellEvents_OnCharDownVBSEventHandler _DCellEvents_Event.OnCharDownVBS { add { add_OnCharDownVBS(value); } remove { remove_OnCharDownVBS(value); } }
        event _DCellEvents_OnColChangeEventHandler _DCellEvents_Event.OnColChange { add { add_OnColChange(value); } remove { remove_OnColChange(value); } }
        event _DCellEvents_OnCompareSortDataEventHandler _DCellEvents_Event.OnCompareSortData { add { add_OnCompareSortData(value); } remove { remove_OnCompareSortData(value); } }
        event _DCellEvents_OnCompareSortDataVBSEventHandler _DCellEvents_Event.OnCompareSortDataVBS { add { add_OnCompareSortDataVBS(value); } remove { remove_OnCompareSortDataVBS(value); } }
        event _DCellEvents_OnDClickCornerEventHandler _DCellEvents_Event.OnDClickCorner { add { add_OnDClickCorner(value); } remove { remove_OnDClickCorner(value); } }
        event _DCellEvents_OnDClickGridEventHandler _DCellEvents_Event.OnDClickGrid { add { add_OnDClickGrid(value); } remove { remove_OnDClickGrid(value); } }
        event _DCellEvents_OnDClickSideLabelEventHandler _DCellEvents_Event.OnDClickSideLabel { add { add_OnDClickSideLabel(value); } remove { remove_OnDClickSideLabel(value); } }
        event _DCellEvents_OnDClickTopLabelEventHandler _DCellEvents_Event.OnDClickTopLabel { add { add_OnDClickTopLabel(value); } remove { remove_OnDClickTopLabel(value); } }
        event _DCellEvents_OnEditErrorEventHandler _DCellEvents_Event.OnEditError { add { add_OnEditError(value); } remove { remove_OnEditError(value); } }
        event _DCellEvents_OnEditFinishEventHandler _DCellEvents_Event.OnEditFinish { add { add_OnEditFinish(value); } remove { remove_OnEditFinish(value); } }
        event _DCellEvents_OnEditFinish2EventHandler _DCellEvents_Event.OnEditFinish2 { add { add_OnEditFinish2(value); } remove { remove_OnEditFinish2(value); } }
        event _DCellEvents_OnEndPrintDocEventHandler _DCellEvents_Event.OnEndPrintDoc { add { add_OnEndPrintDoc(value); } remove { remove_OnEndPrintDoc(value); } }
        event _DCellEvents_OnExecuteUserFuncEventHandler _DCellEvents_Event.OnExecuteUserFunc { add { add_OnExecuteUserFunc(value); } remove { remove_OnExecuteUserFunc(value); } }
        event _DCellEvents_OnExecuteUserFunc2EventHandler _DCellEvents_Event.OnExecuteUserFunc2 { add { add_OnExecuteUserFunc2(value); } remove { remove_OnExecuteUserFunc2(value); } }
        event _DCellEvents_OnExecuteUserFuncVBSEventHandler _DCellEvents_Event.OnExecuteUserFuncVBS { add { add_OnExecuteUserFuncVBS(value); } remove { remove_OnExecuteUserFuncVBS(value); } }
        event _DCellEvents_OnGetCellDataEventHandler _DCellEvents_Event.OnGetCellData { add { add_OnGetCellData(value); } remove { remove_OnGetCellData(value); } }
        event _DCellEvents_OnGetCellDataVBSEventHandler _DCellEvents_Event.OnGetCellDataVBS { add { add_OnGetCellDataVBS(value); } remove { remove_OnGetCellDataVBS(value); } }
        event _DCellEvents_OnInputFormulaEventHandler _DCellEvents_Event.OnInputFormula { add { add_OnInputFormula(value); } remove { remove_OnInputFormula(value); } }
        event _DCellEvents_OnInputFormula2EventHandler _DCellEvents_Event.OnInputFormula2 { add { add_OnInputFormula2(value); } remove { remove_OnInputFormula2(value); } }
        event _DCellEvents_OnKeyDownEventHandler _DCellEvents_Event.OnKeyDown { add { add_OnKeyDown(value); } remove { remove_OnKeyDown(value); } }
        event _DCellEvents_OnKeyDownVBSEventHandler _DCellEvents_Event.OnKeyDownVBS { add { add_OnKeyDownVBS(value); } remove { remove_OnKeyDownVBS(value); } }
        event _DCellEvents_OnLClickCornerEventHandler _DCellEvents_Event.OnLClickCorner { add { add_OnLClickCorner(value); } remove { remove_OnLClickCorner(value); } }
        event _DCellEvents_OnLClickGridEventHandler _DCellEvents_Event.OnLClickGrid { add { add_OnLClickGrid(value); } remove { remove_OnLClickGrid(value); } }
        event _DCellEvents_OnLClickSideLabelEventHandler _DCellEvents_Event.OnLClickSideLabel { add { add_OnLClickSideLabel(value); } remove { remove_OnLClickSideLabel(value); } }
        event _DCellEvents_OnLClickTopLabelEventHandler _DCellEvents_Event.OnLClickTopLabel { add { add_OnLClickTopLabel(value); } remove { remove_OnLClickTopLabel(value); } }
        event _DCellEvents_OnLeftColChangeEventHandler _DCellEvents_Event.OnLeftColChange { add { add_OnLeftColChange(value); } remove { remove_OnLeftColChange(value); } }
        event _DCellEvents_OnNewPageSetupEventHandler _DCellEvents_Event.OnNewPageSetup { add { add_OnNewPageSetup(value); } remove { remove_OnNewPageSetup(value); } }
        event _DCellEvents_OnPageChangeEventHandler _DCellEvents_Event.OnPageChange { add { add_OnPageChange(value); } remove { remove_OnPageChange(value); } }
        event _DCellEvents_OnPrintEventHandler _DCellEvents_Event.OnPrint { add { add_OnPrint(value); } remove { remove_OnPrint(value); } }
        event _DCellEvents_OnPrint2EventHandler _DCellEvents_Event.OnPrint2 { add { add_OnPrint2(value); } remove { remove_OnPrint2(value); } }
        event _DCellEvents_OnRClickCornerEventHandler _DCellEvents_Event.OnRClickCorner { add { add_OnRClickCorner(value); } remove { remove_OnRClickCorner(value); } }
        event _DCellEvents_OnRClickGridEventHandler _DCellEvents_Event.OnRClickGrid { add { add_OnRClickGrid(value); } remove { remove_OnRClickGrid(value); } }
        event _DCellEvents_OnRClickSideLabelEventHandler _DCellEvents_Event.OnRClickSideLabel { add { add_OnRClickSideLabel(value); } remove { remove_OnRClickSideLabel(value); } }
        event _DCellEvents_OnRClickTopLabelEventHandler _DCellEvents_Event.OnRClickTopLabel { add { add_OnRClickTopLabel(value); } remove { remove_OnRClickTopLabel(value); } }
        event _DCellEvents_OnRowChangeEventHandler _DCellEvents_Event.OnRowChange { add { add_OnRowChange(value); } remove { remove_OnRowChange(value); } }
        event _DCellEvents_OnSetCellDataEventHandler _DCellEvents_Event.OnSetCellData { add { add_OnSetCellData(value); } remove { remove_OnSetCellData(value); } }
        event _DCellEvents_OnStartPrintDocEventHandler _DCellEvents_Event.OnStartPrintDoc { add { add_OnStartPrintDoc(value); } remove { remove_OnStartPrintDoc(value); } }
        event _DCellEvents_OnTopRowChangeEventHandler _DCellEvents_Event.OnTopRowChange { add { add_OnTopRowChange(value); } remove { remove_OnTopRowChange(value); } }
        event _DCellEvents_OnUserFuncGuideEventHandler _DCellEvents_Event.OnUserFuncGuide { add { add_OnUserFuncGuide(value); } remove { remove_OnUserFuncGuide(value); } }
        event _DCellEvents_OnUserFuncGuide2EventHandler _DCellEvents_Event.OnUserFuncGuide2 { add { add_OnUserFuncGuide2(value); } remove { remove_OnUserFuncGuide2(value); } }
    }
}
