' Does the host's part for the tests, as examples/ColumExample does: a form holding ColumControl
' with three storeys (foundation below, roof on top), and access to the control's designer fields.
Module ColumHost
    Public Function NewColum(ByRef frm As Form) As ColumControl
        SteelProject.CForebearClass.CSteelLib.LoadRouW()
        SteelProject.CForebearClass.CSteelLib.LoadSteelLib(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib") & "/")
        Dim ctl As New ColumControl, iNo As Integer
        For iNo = 1 To 3
            Dim span As New cls_ColumSpan
            span.iSpanNo = iNo
            span.iDownNodeType = IIf(iNo = 1, 5, 1)
            span.iTopNodeType = IIf(iNo = 3, 4, 1)
            span.lSpanW = 600 : span.lSpanH = 500 : span.lSpanLen = 3600
            span.lTopBoardH = 120 : span.lDownBoardH = IIf(iNo = 1, 1000, 120)
            span.iHookGrade = 1 : span.sngHookDiameter = 8 : span.lHookJMDis = 100
            span.sCornerSteel = "4B25" : span.sBSteel = "2B20" : span.sHSteel = "2B20"
            ctl.clsColumInfor.clsColumSpans.Add(iNo, span)
        Next
        cls_ParentColum.iSpanNos = 3
        ctl.clsColumInfor.blnDrawDefault = False
        frm = New Form With {.Size = New Size(1100, 760)}
        ctl.Dock = DockStyle.Fill
        frm.Controls.Add(ctl)
        frm.Show()
        ctl.PicDef()
        ctl.SetSpanDataToDlg(0)
        Application.DoEvents()
        Return ctl
    End Function

    Public Function Field(ByVal ctl As Object, ByVal sName As String) As Object
        Return ctl.GetType().GetProperty(sName, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).GetValue(ctl, Nothing)
    End Function

    Public Function Span(ByVal ctl As ColumControl, ByVal i As Integer) As cls_ColumSpan
        Return ctl.clsColumInfor.clsColumSpans(i)
    End Function

    ' Types into a text box of the control and presses a key, as its KeyDown handlers expect.
    Public Sub KeyIn(ByVal ctl As ColumControl, ByVal sBox As String, ByVal sText As String, Optional ByVal key As Keys = Keys.Enter)
        Dim box As Control = Field(ctl, sBox)
        box.Text = sText
        Dim m As MethodInfo = GetType(Control).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance)
        m.Invoke(box, New Object() {New KeyEventArgs(key)})
        Application.DoEvents()
    End Sub

    Public Sub ClickOn(ByVal ctl As ColumControl, ByVal sBox As String)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Field(ctl, sBox), New Object() {EventArgs.Empty})
    End Sub

    ' Runs an action that opens a modal window, and hands each window that opens to onDialog,
    ' which answers it; returns the texts of the message boxes seen.
    Public Function Answering(ByVal act As Action, ByVal onDialog As Action(Of Form)) As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then
                                       seen.Add(f.Text & ":" & String.Join("|", f.Controls.Cast(Of Control).Select(Function(c) c.Text)))
                                       onDialog(f)
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        act()
        t.Stop()
        Return seen
    End Function
End Module
