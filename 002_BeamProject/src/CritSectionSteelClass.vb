' Holds rebar records for a beam section. SteelClass carries one bar's code, grade, diameter,
' counts, type and nine length entries under the keys L1 to L9. AppendSteelClass adds a span range
' to that record. The constructor seeds all nine length keys with zero, so later copies and
' comparisons find them. A record can be copied field by field onto another instance, or matched
' against another record or a SteelControl's CSteel data, and each match checks its own subset of
' fields. cls_DrawPos is a plain X, Y and depth triple.
Option Strict Off
Option Explicit On

Imports SteelProject

Public Class cls_DrawPos
    Public X As Long
    Public Y As Long
    Public Deep As Long
End Class

Public Class SteelClass '保存钢筋的结构
    Public sSteelCode As String '钢筋编号(以N为前缀)
    Public blnComp As Boolean = False
    ''' <summary>
    ''' Lengths are stored as Object values, and the class only reads or writes the nine keys "L1"
    ''' through "L9".
    ''' </summary>
    Public lLs As New Hashtable() '钢筋的长度尺寸
    Public iGrade As Integer '钢筋级别系数
    Public sngDiameter As Single '钢筋直径
    Public iNum As Integer '并筋根数
    Public sSteelName As String = "" '特殊钢筋名称
    Public iSteelType As Integer '钢筋类型 1--拉筋 2--连接钢筋 3--底板钢筋 4--直立钢筋 6-腰筋 7-上部钢筋
    Public iTextNum As Integer '钢筋对应文字标注编号
    '到底板上钢筋的数量
    Public iHookNum As Integer
    Public iSteelPicNo As Integer
    ''' <summary>
    ''' Writes this bar's fields into clsSteel, overwriting the target's values. Only length keys L1
    ''' to L9 are copied, and iSteelPicNo and blnComp keep the target's own values.
    ''' </summary>
    Public Function CopySteelData(ByRef clsSteel As SteelClass) As Boolean
        With clsSteel
            .iGrade = iGrade
            .sSteelCode = sSteelCode

            .lLs("L1") = lLs("L1")
            .lLs("L2") = lLs("L2")
            .lLs("L3") = lLs("L3")
            .lLs("L4") = lLs("L4")
            .lLs("L5") = lLs("L5")
            .lLs("L6") = lLs("L6")
            .lLs("L7") = lLs("L7")
            .lLs("L8") = lLs("L8")
            .lLs("L9") = lLs("L9")

            .sngDiameter = sngDiameter

            .iNum = iNum
            .sSteelName = sSteelName
            .iSteelType = iSteelType
            .iTextNum = iTextNum
            .iHookNum = iHookNum
        End With
    End Function
    ''' <summary>
    ''' Every new bar starts as type 1 with text label 0 and all nine lengths at zero.
    ''' </summary>
    Public Sub New()
        iSteelType = 1
        iTextNum = 0
        Call InitParameter()
    End Sub
    ''' <summary>
    ''' Matches against the bar held in a SteelControl and returns False at the first differing
    ''' field. iHookNum is compared with that bar's lTotalNo, while bundle count, type and name are
    ''' not checked.
    ''' </summary>
    Public Function blnCtlSteelEqual(ByRef ctlSteel As SteelControl)
        If sSteelCode <> ctlSteel.CSteel.SteelsCode Then Return (False)
        If iGrade <> ctlSteel.CSteel.iGrade Then Return (False)
        If sngDiameter <> ctlSteel.CSteel.sngDiameter Then Return (False)
        If iHookNum <> ctlSteel.CSteel.lTotalNo Then Return (False)
        ' With Option Strict Off these Hashtable values are Objects compared by late binding, so
        ' an Integer 0 and a Double 0.0 under the same key count as equal.
        If lLs("L1") <> ctlSteel.CSteel.lLs("L1") Then Return (False)
        If lLs("L2") <> ctlSteel.CSteel.lLs("L2") Then Return (False)
        If lLs("L3") <> ctlSteel.CSteel.lLs("L3") Then Return (False)
        If lLs("L4") <> ctlSteel.CSteel.lLs("L4") Then Return (False)
        If lLs("L5") <> ctlSteel.CSteel.lLs("L5") Then Return (False)
        If lLs("L6") <> ctlSteel.CSteel.lLs("L6") Then Return (False)
        If lLs("L7") <> ctlSteel.CSteel.lLs("L7") Then Return (False)
        If lLs("L8") <> ctlSteel.CSteel.lLs("L8") Then Return (False)
        If lLs("L9") <> ctlSteel.CSteel.lLs("L9") Then Return (False)
        Return (True)
    End Function
    ''' <summary>
    ''' Full match between two bars: code, grade, diameter, hook count, bundle count and all nine
    ''' lengths must agree, while type and name are ignored. If any comparison throws, the Catch
    ''' swallows it and the function returns the Boolean default, False.
    ''' </summary>
    Public Function blnCompSteelEqual(ByRef CompSteel As SteelClass) As Boolean
        Try
            If sSteelCode <> CompSteel.sSteelCode Then Return (False)
            If iGrade <> CompSteel.iGrade Then Return (False)
            If sngDiameter <> CompSteel.sngDiameter Then Return (False)
            If iHookNum <> CompSteel.iHookNum Then Return (False)
            If iNum <> CompSteel.iNum Then Return (False)
            If lLs("L1") <> CompSteel.lLs("L1") Then Return (False)
            If lLs("L2") <> CompSteel.lLs("L2") Then Return (False)
            If lLs("L3") <> CompSteel.lLs("L3") Then Return (False)
            If lLs("L4") <> CompSteel.lLs("L4") Then Return (False)
            If lLs("L5") <> CompSteel.lLs("L5") Then Return (False)
            If lLs("L6") <> CompSteel.lLs("L6") Then Return (False)
            If lLs("L7") <> CompSteel.lLs("L7") Then Return (False)
            If lLs("L8") <> CompSteel.lLs("L8") Then Return (False)
            If lLs("L9") <> CompSteel.lLs("L9") Then Return (False)
            Return (True)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Treats bars as the same when type and special name also agree, but ignores hook count and
    ''' bundle count. For example, two N3 bars with equal lengths and iNum 2 and 1 match here but
    ''' fail blnCompSteelEqual.
    ''' </summary>
    Public Function blnCompSteelAddEqual(ByRef CompSteel As SteelClass) As Boolean
        Try
            If sSteelCode <> CompSteel.sSteelCode Then Return (False)
            If iGrade <> CompSteel.iGrade Then Return (False)
            If sngDiameter <> CompSteel.sngDiameter Then Return (False)
            If iSteelType <> CompSteel.iSteelType Then Return (False)
            If sSteelName <> CompSteel.sSteelName Then Return (False)
            If lLs("L1") <> CompSteel.lLs("L1") Then Return (False)
            If lLs("L2") <> CompSteel.lLs("L2") Then Return (False)
            If lLs("L3") <> CompSteel.lLs("L3") Then Return (False)
            If lLs("L4") <> CompSteel.lLs("L4") Then Return (False)
            If lLs("L5") <> CompSteel.lLs("L5") Then Return (False)
            If lLs("L6") <> CompSteel.lLs("L6") Then Return (False)
            If lLs("L7") <> CompSteel.lLs("L7") Then Return (False)
            If lLs("L8") <> CompSteel.lLs("L8") Then Return (False)
            If lLs("L9") <> CompSteel.lLs("L9") Then Return (False)
            Return (True)
        Catch ex As Exception
        End Try
    End Function
    ''' <summary>
    ''' Assigning through the Hashtable indexer adds each missing key, so this creates L1 to L9
    ''' holding boxed Integer zeros.
    ''' </summary>
    Private Sub InitParameter()
        Try
            lLs("L1") = 0
            lLs("L2") = 0
            lLs("L3") = 0
            lLs("L4") = 0
            lLs("L5") = 0
            lLs("L6") = 0
            lLs("L7") = 0
            lLs("L8") = 0
            lLs("L9") = 0
        Catch ex As Exception
        End Try
    End Sub
End Class
''' <summary>
''' A bar extended with the start and end span IDs it belongs to; both span flags default to True.
''' </summary>
Public Class AppendSteelClass
    Inherits SteelClass
    Public iStartSpanID As Integer
    Public iEndSpanID As Integer
    Public blnStartSpan As Boolean = True
    Public blnEndSpan As Boolean = True
End Class
