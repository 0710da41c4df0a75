' Resets and fills the steel-entry slots of Frm_BrowseSect. Two reset routines blank six groups of
' nine numbered slots: three horizontal groups (wall body, left and right hidden column) and three
' lengthways groups (body, T and D). Each slot is blanked by clearing its ctl control, showing and
' emptying its code box, emptying its steel and bound boxes, and setting its label back to "编号=".
' Six display routines walk a Hashtable of cls_SteelType values and hand each value, with its own
' iNo, to a two-argument overload of the same name. No display routine calls a reset, so slots the
' table does not fill keep what they held unless a reset ran first.
Imports WallProject.Initialize_Renamed

Partial Public Class Frm_BrowseSect
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Puts all 27 horizontal slots (nine body, nine L, nine R) back to an empty state; every slot
	''' gets the same five steps, so a slot added to the form needs its own block here or it keeps
	''' stale text after a reset.
	''' </summary>
	Private Sub InitctlLevelSteel()
		'水平筋
		ctlLevel1.Clear()
		' Refresh comes after Clear so the repaint shows the cleared control rather than what it
		' drew before.
		ctlLevel1.Refresh()
		' The code box is made visible before it is emptied, so after a reset every slot has an
		' empty, visible code box whatever its visibility was before.
		txtLevelCode1.Show()
		txtLevelCode1.Text = ""
		txtLevelSteel1.Text = ""
		txtLevelBound1.Text = ""
		' The label is reset to the bare prefix "编号=" with nothing after the equals sign.
		labLevel1.Text = "编号="

		' Slots 2 to 9 repeat slot 1 step for step; the digit in each control name is the slot
		' number, and the order of slots does not matter since no slot reads another.
		ctlLevel2.Clear()
		ctlLevel2.Refresh()
		txtLevelCode2.Show()
		txtLevelCode2.Text = ""
		txtLevelSteel2.Text = ""
		txtLevelBound2.Text = ""
		labLevel2.Text = "编号="


		ctlLevel3.Clear()
		ctlLevel3.Refresh()
		txtLevelCode3.Show()
		txtLevelCode3.Text = ""
		txtLevelSteel3.Text = ""
		txtLevelBound3.Text = ""
		labLevel3.Text = "编号="

		ctlLevel4.Clear()
		ctlLevel4.Refresh()
		txtLevelCode4.Show()
		txtLevelCode4.Text = ""
		txtLevelSteel4.Text = ""
		txtLevelBound4.Text = ""
		labLevel4.Text = "编号="


		ctlLevel5.Clear()
		ctlLevel5.Refresh()
		txtLevelCode5.Show()
		txtLevelCode5.Text = ""
		txtLevelSteel5.Text = ""
		txtLevelBound5.Text = ""
		labLevel5.Text = "编号="


		ctlLevel6.Clear()
		ctlLevel6.Refresh()
		txtLevelCode6.Show()
		txtLevelCode6.Text = ""
		txtLevelSteel6.Text = ""
		txtLevelBound6.Text = ""
		labLevel6.Text = "编号="

		ctlLevel7.Clear()
		ctlLevel7.Refresh()
		txtLevelCode7.Show()
		txtLevelCode7.Text = ""
		txtLevelSteel7.Text = ""
		txtLevelBound7.Text = ""
		labLevel7.Text = "编号="


		ctlLevel8.Clear()
		ctlLevel8.Refresh()
		txtLevelCode8.Show()
		txtLevelCode8.Text = ""
		txtLevelSteel8.Text = ""
		txtLevelBound8.Text = ""
		labLevel8.Text = "编号="


		ctlLevel9.Clear()
		ctlLevel9.Refresh()
		txtLevelCode9.Show()
		txtLevelCode9.Text = ""
		txtLevelSteel9.Text = ""
		txtLevelBound9.Text = ""
		labLevel9.Text = "编号="




		'墙左暗柱水平筋
		ctlLevelL1.Clear()
		' The left hidden-column group uses the L-named controls with the same nine-slot layout
		' and the same steps as the body group above.
		ctlLevelL1.Refresh()
		txtLevelLCode1.Show()
		txtLevelLCode1.Text = ""
		txtLevelLSteel1.Text = ""
		txtLevelLBound1.Text = ""
		labLevelL1.Text = "编号="

		ctlLevelL2.Clear()
		ctlLevelL2.Refresh()
		txtLevelLCode2.Show()
		txtLevelLCode2.Text = ""
		txtLevelLSteel2.Text = ""
		txtLevelLBound2.Text = ""
		labLevelL2.Text = "编号="


		ctlLevelL3.Clear()
		ctlLevelL3.Refresh()
		txtLevelLCode3.Show()
		txtLevelLCode3.Text = ""
		txtLevelLSteel3.Text = ""
		txtLevelLBound3.Text = ""
		labLevelL3.Text = "编号="

		ctlLevelL4.Clear()
		ctlLevelL4.Refresh()
		txtLevelLCode4.Show()
		txtLevelLCode4.Text = ""
		txtLevelLSteel4.Text = ""
		txtLevelLBound4.Text = ""
		labLevelL4.Text = "编号="


		ctlLevelL5.Clear()
		ctlLevelL5.Refresh()
		txtLevelLCode5.Show()
		txtLevelLCode5.Text = ""
		txtLevelLSteel5.Text = ""
		txtLevelLBound5.Text = ""
		labLevelL5.Text = "编号="


		ctlLevelL6.Clear()
		ctlLevelL6.Refresh()
		txtLevelLCode6.Show()
		txtLevelLCode6.Text = ""
		txtLevelLSteel6.Text = ""
		txtLevelLBound6.Text = ""
		labLevelL6.Text = "编号="

		ctlLevelL7.Clear()
		ctlLevelL7.Refresh()
		txtLevelLCode7.Show()
		txtLevelLCode7.Text = ""
		txtLevelLSteel7.Text = ""
		txtLevelLBound7.Text = ""
		labLevelL7.Text = "编号="

		ctlLevelL8.Clear()
		ctlLevelL8.Refresh()
		txtLevelLCode8.Show()
		txtLevelLCode8.Text = ""
		txtLevelLSteel8.Text = ""
		txtLevelLBound8.Text = ""
		labLevelL8.Text = "编号="


		ctlLevelL9.Clear()
		ctlLevelL9.Refresh()
		txtLevelLCode9.Show()
		txtLevelLCode9.Text = ""
		txtLevelLSteel9.Text = ""
		txtLevelLBound9.Text = ""
		labLevelL9.Text = "编号="

		'墙右暗柱水平筋
		ctlLevelR1.Clear()
		' The right group mirrors the left one with R-named controls; all three groups are reset
		' in one call, so there is no way here to reset one group alone.
		ctlLevelR1.Refresh()
		txtLevelRCode1.Show()
		txtLevelRCode1.Text = ""
		txtLevelRSteel1.Text = ""
		txtLevelRBound1.Text = ""
		labLevelR1.Text = "编号="

		ctlLevelR2.Clear()
		ctlLevelR2.Refresh()
		txtLevelRCode2.Show()
		txtLevelRCode2.Text = ""
		txtLevelRSteel2.Text = ""
		txtLevelRBound2.Text = ""
		labLevelR2.Text = "编号="

		ctlLevelR3.Clear()
		ctlLevelR3.Refresh()
		txtLevelRCode3.Show()
		txtLevelRCode3.Text = ""
		txtLevelRSteel3.Text = ""
		txtLevelRBound3.Text = ""
		labLevelR3.Text = "编号="

		ctlLevelR4.Clear()
		ctlLevelR4.Refresh()
		txtLevelRCode4.Show()
		txtLevelRCode4.Text = ""
		txtLevelRSteel4.Text = ""
		txtLevelRBound4.Text = ""
		labLevelR4.Text = "编号="

		ctlLevelR5.Clear()
		ctlLevelR5.Refresh()
		txtLevelRCode5.Show()
		txtLevelRCode5.Text = ""
		txtLevelRSteel5.Text = ""
		txtLevelRBound5.Text = ""
		labLevelR5.Text = "编号="


		ctlLevelR6.Clear()
		ctlLevelR6.Refresh()
		txtLevelRCode6.Show()
		txtLevelRCode6.Text = ""
		txtLevelRSteel6.Text = ""
		txtLevelRBound6.Text = ""
		labLevelR6.Text = "编号="

		ctlLevelR7.Clear()
		ctlLevelR7.Refresh()
		txtLevelRCode7.Show()
		txtLevelRCode7.Text = ""
		txtLevelRSteel7.Text = ""
		txtLevelRBound7.Text = ""
		labLevelR7.Text = "编号="


		ctlLevelR8.Clear()
		ctlLevelR8.Refresh()
		txtLevelRCode8.Show()
		txtLevelRCode8.Text = ""
		txtLevelRSteel8.Text = ""
		txtLevelRBound8.Text = ""
		labLevelR8.Text = "编号="


		ctlLevelR9.Clear()
		ctlLevelR9.Refresh()
		txtLevelRCode9.Show()
		txtLevelRCode9.Text = ""
		txtLevelRSteel9.Text = ""
		txtLevelRBound9.Text = ""
		labLevelR9.Text = "编号="
	End Sub

    '纵筋
    Private Sub InitctlLengthwaysSteel()
        '墙身纵筋
        ctlLengthways1.Clear()
        ' Lengthways body slots take the same five steps per slot as the horizontal slots, ending
        ' the same way with the label set to "编号=".
        ctlLengthways1.Refresh()
        txtLengthwaysCode1.Show()
        txtLengthwaysCode1.Text = ""
        txtLengthwaysSteel1.Text = ""
        txtLengthwaysBound1.Text = ""
        labLengthways1.Text = "编号="

        ctlLengthways2.Clear()
        ctlLengthways2.Refresh()
        txtLengthwaysCode2.Show()
        txtLengthwaysCode2.Text = ""
        txtLengthwaysSteel2.Text = ""
        txtLengthwaysBound2.Text = ""
        labLengthways2.Text = "编号="


        ctlLengthways3.Clear()
        ctlLengthways3.Refresh()
        txtLengthwaysCode3.Show()
        txtLengthwaysCode3.Text = ""
        txtLengthwaysSteel3.Text = ""
        txtLengthwaysBound3.Text = ""
        labLengthways3.Text = "编号="

        ctlLengthways4.Clear()
        ctlLengthways4.Refresh()
        txtLengthwaysCode4.Show()
        txtLengthwaysCode4.Text = ""
        txtLengthwaysSteel4.Text = ""
        txtLengthwaysBound4.Text = ""
        labLengthways4.Text = "编号="


        ctlLengthways5.Clear()
        ctlLengthways5.Refresh()
        txtLengthwaysCode5.Show()
        txtLengthwaysCode5.Text = ""
        txtLengthwaysSteel5.Text = ""
        txtLengthwaysBound5.Text = ""
        labLengthways5.Text = "编号="


        ctlLengthways6.Clear()
        ctlLengthways6.Refresh()
        txtLengthwaysCode6.Show()
        txtLengthwaysCode6.Text = ""
        txtLengthwaysSteel6.Text = ""
        txtLengthwaysBound6.Text = ""
        labLengthways6.Text = "编号="

        ctlLengthways7.Clear()
        ctlLengthways7.Refresh()
        txtLengthwaysCode7.Show()
        txtLengthwaysCode7.Text = ""
        txtLengthwaysSteel7.Text = ""
        txtLengthwaysBound7.Text = ""
        labLengthways7.Text = "编号="


        ctlLengthways8.Clear()
        ctlLengthways8.Refresh()
        txtLengthwaysCode8.Show()
        txtLengthwaysCode8.Text = ""
        txtLengthwaysSteel8.Text = ""
        txtLengthwaysBound8.Text = ""
        labLengthways8.Text = "编号="


        ctlLengthways9.Clear()
        ctlLengthways9.Refresh()
        txtLengthwaysCode9.Show()
        txtLengthwaysCode9.Text = ""
        txtLengthwaysSteel9.Text = ""
        txtLengthwaysBound9.Text = ""
        labLengthways9.Text = "编号="


        '墙身纵筋tx
        ctlLengthwaysT1.Clear()
        ' The T group puts its letter after the field word (txtLengthwaysCodeT1, not
        ' txtLengthwaysTCode1), unlike the L and R horizontal names, so follow this pattern when
        ' adding slots.
        ctlLengthwaysT1.Refresh()
        txtLengthwaysCodeT1.Show()
        txtLengthwaysCodeT1.Text = ""
        txtLengthwaysSteelT1.Text = ""
        txtLengthwaysBoundT1.Text = ""
        labLengthwaysT1.Text = "编号="

        ctlLengthwaysT2.Clear()
        ctlLengthwaysT2.Refresh()
        txtLengthwaysCodeT2.Show()
        txtLengthwaysCodeT2.Text = ""
        txtLengthwaysSteelT2.Text = ""
        txtLengthwaysBoundT2.Text = ""
        labLengthwaysT2.Text = "编号="


        ctlLengthwaysT3.Clear()
        ctlLengthwaysT3.Refresh()
        txtLengthwaysCodeT3.Show()
        txtLengthwaysCodeT3.Text = ""
        txtLengthwaysSteelT3.Text = ""
        txtLengthwaysBoundT3.Text = ""
        labLengthwaysT3.Text = "编号="

        ctlLengthwaysT4.Clear()
        ctlLengthwaysT4.Refresh()
        txtLengthwaysCodeT4.Show()
        txtLengthwaysCodeT4.Text = ""
        txtLengthwaysSteelT4.Text = ""
        txtLengthwaysBoundT4.Text = ""
        labLengthwaysT4.Text = "编号="


        ctlLengthwaysT5.Clear()
        ctlLengthwaysT5.Refresh()
        txtLengthwaysCodeT5.Show()
        txtLengthwaysCodeT5.Text = ""
        txtLengthwaysSteelT5.Text = ""
        txtLengthwaysBoundT5.Text = ""
        labLengthwaysT5.Text = "编号="


        ctlLengthwaysT6.Clear()
        ctlLengthwaysT6.Refresh()
        txtLengthwaysCodeT6.Show()
        txtLengthwaysCodeT6.Text = ""
        txtLengthwaysSteelT6.Text = ""
        txtLengthwaysBoundT6.Text = ""
        labLengthwaysT6.Text = "编号="

        ctlLengthwaysT7.Clear()
        ctlLengthwaysT7.Refresh()
        txtLengthwaysCodeT7.Show()
        txtLengthwaysCodeT7.Text = ""
        txtLengthwaysSteelT7.Text = ""
        txtLengthwaysBoundT7.Text = ""
        labLengthwaysT7.Text = "编号="


        ctlLengthwaysT8.Clear()
        ctlLengthwaysT8.Refresh()
        txtLengthwaysCodeT8.Show()
        txtLengthwaysCodeT8.Text = ""
        txtLengthwaysSteelT8.Text = ""
        txtLengthwaysBoundT8.Text = ""
        labLengthwaysT8.Text = "编号="


        ctlLengthwaysT9.Clear()
        ctlLengthwaysT9.Refresh()
        txtLengthwaysCodeT9.Show()
        txtLengthwaysCodeT9.Text = ""
        txtLengthwaysSteelT9.Text = ""
        txtLengthwaysBoundT9.Text = ""
        labLengthwaysT9.Text = "编号="


        ' The D group has no heading of its own but follows the T naming pattern and is reset
        ' together with the body and T groups in this same call.
        ctlLengthwaysD1.Clear()
        ctlLengthwaysD1.Refresh()
        txtLengthwaysCodeD1.Show()
        txtLengthwaysCodeD1.Text = ""
        txtLengthwaysSteelD1.Text = ""
        txtLengthwaysBoundD1.Text = ""
        labLengthwaysD1.Text = "编号="

        ctlLengthwaysD2.Clear()
        ctlLengthwaysD2.Refresh()
        txtLengthwaysCodeD2.Show()
        txtLengthwaysCodeD2.Text = ""
        txtLengthwaysSteelD2.Text = ""
        txtLengthwaysBoundD2.Text = ""
        labLengthwaysD2.Text = "编号="


        ctlLengthwaysD3.Clear()
        ctlLengthwaysD3.Refresh()
        txtLengthwaysCodeD3.Show()
        txtLengthwaysCodeD3.Text = ""
        txtLengthwaysSteelD3.Text = ""
        txtLengthwaysBoundD3.Text = ""
        labLengthwaysD3.Text = "编号="

        ctlLengthwaysD4.Clear()
        ctlLengthwaysD4.Refresh()
        txtLengthwaysCodeD4.Show()
        txtLengthwaysCodeD4.Text = ""
        txtLengthwaysSteelD4.Text = ""
        txtLengthwaysBoundD4.Text = ""
        labLengthwaysD4.Text = "编号="


        ctlLengthwaysD5.Clear()
        ctlLengthwaysD5.Refresh()
        txtLengthwaysCodeD5.Show()
        txtLengthwaysCodeD5.Text = ""
        txtLengthwaysSteelD5.Text = ""
        txtLengthwaysBoundD5.Text = ""
        labLengthwaysD5.Text = "编号="


        ctlLengthwaysD6.Clear()
        ctlLengthwaysD6.Refresh()
        txtLengthwaysCodeD6.Show()
        txtLengthwaysCodeD6.Text = ""
        txtLengthwaysSteelD6.Text = ""
        txtLengthwaysBoundD6.Text = ""
        labLengthwaysD6.Text = "编号="

        ctlLengthwaysD7.Clear()
        ctlLengthwaysD7.Refresh()
        txtLengthwaysCodeD7.Show()
        txtLengthwaysCodeD7.Text = ""
        txtLengthwaysSteelD7.Text = ""
        txtLengthwaysBoundD7.Text = ""
        labLengthwaysD7.Text = "编号="


        ctlLengthwaysD8.Clear()
        ctlLengthwaysD8.Refresh()
        txtLengthwaysCodeD8.Show()
        txtLengthwaysCodeD8.Text = ""
        txtLengthwaysSteelD8.Text = ""
        txtLengthwaysBoundD8.Text = ""
        labLengthwaysD8.Text = "编号="


        ctlLengthwaysD9.Clear()
        ctlLengthwaysD9.Refresh()
        txtLengthwaysCodeD9.Show()
        txtLengthwaysCodeD9.Text = ""
        txtLengthwaysSteelD9.Text = ""
        txtLengthwaysBoundD9.Text = ""
        labLengthwaysD9.Text = "编号="

    End Sub

    '显示水平筋构件
    Private Sub ShowLevelCtlSteel(ByRef arrObj As Hashtable)
        ' Each hashtable value is cast to cls_SteelType and passed, with its own iNo, to the
        ' two-argument ShowLevelCtlSteel overload; the key is used only to look the value up, so
        ' the slot number handed on comes from iNo and not from the key.
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        ' Hashtable enumeration order is not defined, so values are handed on in no set order; if
        ' two values share an iNo, which call runs last cannot be told in advance. An empty table
        ' makes no calls.
        For Each objSteel In arrObj.Keys
            ' CType raises InvalidCastException for a value that is not a cls_SteelType, which
            ' stops the loop with the earlier values already handed on.
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            ' The call has two arguments, so it resolves to the overload taking the steel value
            ' and its number rather than back to this Hashtable version.
            Me.ShowLevelCtlSteel(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub

    '显示墙左暗柱水平筋构件
    Private Sub ShowLevelLCtlSteel(ByRef arrObj As Hashtable)
        ' Same walk as the body version above, handing each value and its iNo to the two-argument
        ' ShowLevelLCtlSteel overload instead.
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        For Each objSteel In arrObj.Keys
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            Me.ShowLevelLCtlSteel(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub

    '显示墙右暗柱水平筋构件
    Private Sub ShowLevelRCtlSteel(ByRef arrObj As Hashtable)
        ' Same walk again, for the R group, ending in the two-argument ShowLevelRCtlSteel
        ' overload.
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        For Each objSteel In arrObj.Keys
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            Me.ShowLevelRCtlSteel(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub

    '显示墙身纵筋筋构件
    Private Sub ShowLengthwaysCtlSteel(ByRef arrObj As Hashtable)
        ' Lengthways body version: the same cast, the same undefined order, and each value goes
        ' with its iNo to the two-argument ShowLengthwaysCtlSteel overload.
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        For Each objSteel In arrObj.Keys
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            Me.ShowLengthwaysCtlSteel(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub

    '显示墙身纵筋tx筋构件
    Private Sub ShowLengthwaysCtlSteelT(ByRef arrObj As Hashtable)
        ' T version of the lengthways walk; like the others, an empty table does nothing and a
        ' wrongly typed value stops the loop partway.
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        For Each objSteel In arrObj.Keys
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            Me.ShowLengthwaysCtlSteelT(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub

    ''' <summary>
    ''' Shows the D group with the same walk, ordering and cast rules as the other five display
    ''' routines, ending in the two-argument ShowLengthwaysCtlSteelD overload.
    ''' </summary>
    Private Sub ShowLengthwaysCtlSteelD(ByRef arrObj As Hashtable)
        Dim RS_Steel As cls_SteelType
        Dim objSteel As Object
        For Each objSteel In arrObj.Keys
            RS_Steel = CType(arrObj.Item(objSteel), cls_SteelType)
            Me.ShowLengthwaysCtlSteelD(RS_Steel, RS_Steel.iNo) '开始显示
        Next
    End Sub
End Class
