''' <summary>
''' Holds one steel bar record (code, grade, diameter, count, spacing values and nine lengths kept
''' in a Hashtable under keys "L1" to "L9") and compares or copies it field by field. The
''' constructor sets all nine lengths to 0, so the comparison methods always find those keys on
''' freshly built objects. CopySteelData pushes this record's values into another instance. The
''' three comparison methods each check a different subset of fields and stop at the first mismatch.
''' </summary>
Public Class cls_Steel
	Public sSteelCode As String
	Public lLs As New Hashtable
	Public iGrade As Integer
	Public sngDiameter As Single
	Public iNum As Integer
	Public sSteelName As String = ""
	Public iSteelType As Integer = 1
	Public iTextNum As Integer = 0
	Public iSteelPicNo As Integer
	Public iHookNum As Integer
	Public iJMDis As Integer
	Public iDis As Integer
	''' <summary>
	''' Writes this instance's values into the passed object rather than reading from it;
	''' iSteelPicNo is not among the copied fields.
	''' </summary>
	Public Function CopySteelData(ByRef clsSteel As cls_Steel) As Boolean
		With clsSteel
			.iGrade = iGrade
			.sSteelCode = sSteelCode
			' Only keys L1 to L9 are copied, into the target's own Hashtable, so the two objects
			' never share one table and any extra keys are not carried over.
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
			.iJMDis = iJMDis
			.iDis = iDis
		End With
	End Function

	''' <summary>
	''' Checks only code, grade, diameter and the nine lengths against the control's CSteel; count,
	''' spacing, type and name are ignored.
	''' </summary>
	Public Function blnCtlSteelEqual(ByRef ctlSteel As SteelProject.SteelControl)
		If sSteelCode <> ctlSteel.CSteel.SteelsCode Then Return False
		If iGrade <> ctlSteel.CSteel.iGrade Then Return False
		If sngDiameter <> ctlSteel.CSteel.sngDiameter Then Return False
		If lLs("L1") <> ctlSteel.CSteel.lLs("L1") Then Return False
		If lLs("L2") <> ctlSteel.CSteel.lLs("L2") Then Return False
		If lLs("L3") <> ctlSteel.CSteel.lLs("L3") Then Return False
		If lLs("L4") <> ctlSteel.CSteel.lLs("L4") Then Return False
		If lLs("L5") <> ctlSteel.CSteel.lLs("L5") Then Return False
		If lLs("L6") <> ctlSteel.CSteel.lLs("L6") Then Return False
		If lLs("L7") <> ctlSteel.CSteel.lLs("L7") Then Return False
		If lLs("L8") <> ctlSteel.CSteel.lLs("L8") Then Return False
		If lLs("L9") <> ctlSteel.CSteel.lLs("L9") Then Return False
		Return True
	End Function
	''' <summary>
	''' Adds count (iNum) and both spacings to the checks, but ignores type and name.
	''' </summary>
	Public Function blnCompSteelEqual(ByRef CompSteel As cls_Steel) As Boolean
		If sSteelCode <> CompSteel.sSteelCode Then Return False
		If iGrade <> CompSteel.iGrade Then Return False
		If sngDiameter <> CompSteel.sngDiameter Then Return False
		If iNum <> CompSteel.iNum Then Return False
		If iDis <> CompSteel.iDis Then Return False
		If iJMDis <> CompSteel.iJMDis Then Return False
		If lLs("L1") <> CompSteel.lLs("L1") Then Return False
		If lLs("L2") <> CompSteel.lLs("L2") Then Return False
		If lLs("L3") <> CompSteel.lLs("L3") Then Return False
		If lLs("L4") <> CompSteel.lLs("L4") Then Return False
		If lLs("L5") <> CompSteel.lLs("L5") Then Return False
		If lLs("L6") <> CompSteel.lLs("L6") Then Return False
		If lLs("L7") <> CompSteel.lLs("L7") Then Return False
		If lLs("L8") <> CompSteel.lLs("L8") Then Return False
		If lLs("L9") <> CompSteel.lLs("L9") Then Return False
		Return True
	End Function
	''' <summary>
	''' Swaps the count check for type and name: two records differing only in iNum, say 3 against
	''' 5, fail blnCompSteelEqual but pass here.
	''' </summary>
	Public Function blnCompSteelAddEqual(ByRef CompSteel As cls_Steel) As Boolean
		If sSteelCode <> CompSteel.sSteelCode Then Return False
		If iGrade <> CompSteel.iGrade Then Return False
		If sngDiameter <> CompSteel.sngDiameter Then Return False
		If iSteelType <> CompSteel.iSteelType Then Return False
		If sSteelName <> CompSteel.sSteelName Then Return False
		If iDis <> CompSteel.iDis Then Return False
		If iJMDis <> CompSteel.iJMDis Then Return False
		If lLs("L1") <> CompSteel.lLs("L1") Then Return False
		If lLs("L2") <> CompSteel.lLs("L2") Then Return False
		If lLs("L3") <> CompSteel.lLs("L3") Then Return False
		If lLs("L4") <> CompSteel.lLs("L4") Then Return False
		If lLs("L5") <> CompSteel.lLs("L5") Then Return False
		If lLs("L6") <> CompSteel.lLs("L6") Then Return False
		If lLs("L7") <> CompSteel.lLs("L7") Then Return False
		If lLs("L8") <> CompSteel.lLs("L8") Then Return False
		If lLs("L9") <> CompSteel.lLs("L9") Then Return False
		Return True
	End Function
	Public Sub New()
		InitParameter()
	End Sub
	''' <summary>
	''' Fills every length key with 0.
	''' </summary>
	Private Sub InitParameter()
		lLs("L1") = 0
		lLs("L2") = 0
		lLs("L3") = 0
		lLs("L4") = 0
		lLs("L5") = 0
		lLs("L6") = 0
		lLs("L7") = 0
		lLs("L8") = 0
		lLs("L9") = 0
	End Sub
End Class
