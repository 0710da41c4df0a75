Imports System.Reflection
Imports SteelProject

' One class: the tests share the program's single shape library (CForebearClass.CSteelLib).
Public Class SteelControlTests
    Private Shared ReadOnly LibDir As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SteelLib")

    Public Sub New()
        CForebearClass.CSteelLib.LoadSteelLib(LibDir)
    End Sub

    Private Shared Function NewControl(ByVal code As String, ByVal ParamArray ls() As Long) As SteelControl
        Dim ctl As New SteelControl
        ctl.Size = New Size(512, 233)
        ctl.CSteel.SetSteelInfoData(code, 2, 10, 2, 20)
        For i As Integer = 0 To ls.Length - 1
            ctl.CSteel.lLs("L" & (i + 1)) = ls(i)
        Next
        Return ctl
    End Function

    ' Paints as OnPaint does; this also lays out the label boxes that clicks hit.
    Private Shared Function Paint(ByVal ctl As SteelControl) As Bitmap
        Dim b As New Bitmap(ctl.Width, ctl.Height)
        Using g As Graphics = Graphics.FromImage(b)
            ctl.CSteel.DrawSteelPic(g)
        End Using
        Return b
    End Function

    Private Shared Function CountPixels(ByVal b As Bitmap, ByVal c As Color) As Integer
        For x As Integer = 0 To b.Width - 1
            For y As Integer = 0 To b.Height - 1
                If b.GetPixel(x, y).ToArgb = c.ToArgb Then CountPixels += 1
            Next
        Next
    End Function

    Private Shared Sub CallProtected(ByVal target As Object, ByVal name As String, ByVal arg As Object)
        GetType(Control).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, New Object() {arg})
    End Sub

    ' Runs act and closes the message box it shows; True if one was shown.
    Private Shared Function ShowsMessage(ByVal act As Action) As Boolean
        Dim seen As Boolean = False
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms
                                   If f.Modal Then seen = True : f.Close() : Exit For
                               Next
                           End Sub
        t.Start()
        act()
        t.Stop()
        Return seen
    End Function

    <Fact>
    Public Sub LibraryLoadsSavesAndLoadsAgain()
        Dim shipped As Hashtable = CForebearClass.CSteelLib.CLTInfos
        For Each code As String In "0001 0003 0004 1003 1003.1 1003.2 1003.3 2001 2001.2 2002 2002.2 2002.3 2003 2020 2025 3009 4002".Split(" "c)
            Assert.True(shipped.Contains(code), code)
        Next
        Dim dir As String = Path.Combine(Path.GetTempPath(), "slib" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        CForebearClass.CSteelLib.WriteSteelLib(dir)
        Dim again As New CSteelLib
        again.LoadSteelLib(dir)
        Assert.Equal(shipped.Count, again.CLTInfos.Count)
        For Each code As String In shipped.Keys
            Dim a As CLineTxtInfo = shipped(code), b As CLineTxtInfo = again.CLTInfos(code)
            Assert.Equal(a.sGeoFormula & a.sActFormula, b.sGeoFormula & b.sActFormula)
            Assert.Equal(a.CLines.Count, b.CLines.Count)
            Assert.Equal(CType(a.CLines(0), CLine).lX2, CType(b.CLines(0), CLine).lX2)
            Assert.Equal(a.CTexts.Count, b.CTexts.Count)
            Assert.Equal(CType(a.CTexts(a.CTexts.Count - 1), CText).sText, CType(b.CTexts(b.CTexts.Count - 1), CText).sText)
        Next
        Assert.Equal(8000 / 6000, again.SteelScaleXY, 3)
        ' Written again without its label, a shape's shorter file keeps no bytes of the longer one.
        CType(shipped("0001"), CLineTxtInfo).CTexts.Clear()
        CForebearClass.CSteelLib.WriteSteelLib(dir)
        Using fs As FileStream = File.OpenRead(Path.Combine(dir, "0001.SLIB"))
            Call New Runtime.Serialization.Formatters.Binary.BinaryFormatter().Deserialize(fs)
            Assert.Equal(fs.Length, fs.Position)
        End Using
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ShowsTheBarWithItsValues()
        Dim ctl As SteelControl = NewControl("1003", 9500, 2000)
        Dim withValues As Bitmap = Paint(ctl)
        Assert.True(CountPixels(withValues, ctl.CSteel.clrLine1) > 300)
        Assert.True(CountPixels(withValues, ctl.CSteel.clrText) > 20)
        ctl.CSteel.lLs("L1") = 7000
        Assert.NotEqual(CountPixels(withValues, ctl.CSteel.clrText), CountPixels(Paint(ctl), ctl.CSteel.clrText))
        ' A picture path that cannot be written shows its message at one paint, not at each after it.
        ctl.sPicFilePath = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N"), "steel.bmp")
        Using g As Graphics = Graphics.FromImage(withValues)
            Dim pe As New PaintEventArgs(g, ctl.ClientRectangle)
            Assert.True(ShowsMessage(Sub() CallProtected(ctl, "OnPaint", pe)))
            Assert.False(ShowsMessage(Sub() CallProtected(ctl, "OnPaint", pe)))
        End Using
    End Sub

    <Fact>
    Public Sub EditsLabelsInPlace()
        Dim f As New Form
        Dim ctl As SteelControl = NewControl("1003", 9500, 2000)
        f.Controls.Add(ctl)
        Dim events As New List(Of String)
        AddHandler ctl.LDataEditStart, Sub(s, p, c) events.Add("start " & p & ">" & c)
        AddHandler ctl.LDataEditEnd, Sub(s) events.Add("end")
        Paint(ctl)
        Dim box As TextBox = ctl.Controls.OfType(Of TextBox).Single
        ctl.GetLEditFocus(1)
        box.Text = "7000"
        CallProtected(box, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal("7000", CStr(ctl.CSteel.lLs("L1")))
        Assert.Equal("2000", box.Text)
        box.Text = "2x0"
        Assert.True(ShowsMessage(Sub() CallProtected(box, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))))
        Assert.Equal("2000", CStr(ctl.CSteel.lLs("L2")))
        box.Text = "250"
        CallProtected(box, "OnKeyPress", New KeyPressEventArgs(ControlChars.Cr))
        Assert.Equal({"start 1>2", "start 1>2", "end"}, events.ToArray)
        Assert.Equal(7250, ctl.lActLength)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub CountsLengthsLapsAndWeights()
        Dim shape As New CLineTxtInfo With {.sCode = "T1", .sGeoFormula = "L1+2*L2", .sActFormula = "L1+2*L2+2*Z1", .iTextNo = 2}
        CForebearClass.CSteelLib.CLTInfos("T1") = shape
        Dim ctl As SteelControl = NewControl("T1", 9500, 200) ' never put on a form
        ctl.CountSteelData()
        ' geo 9500+400 = 9900 > 9000: one lap of 36 x d20 = 720
        Assert.Equal(10620, ctl.lGeoLength)
        Assert.Equal(1, ctl.iGeoConnectN)
        Assert.Equal(720, ctl.iGeoConnectLen)
        Assert.Equal(2.47 * 10.62, ctl.sngGeoWeight, 3)
        Assert.Equal(2.47 * 10.62 * 10, ctl.sngGeoTotalWeight, 2)
        ' Z1 = 0.5 x PI x (4d + d) - (2d + d) + 10d = 297.08; 9900 + 594 + 720
        Assert.Equal(11214, ctl.lActLength)
        Assert.Equal(2.47 * 11.214, ctl.sngActWeight, 3)
        ctl.CSteel.sGeoFormula = "L1+L2*SIN(30)+SQRT(L2*L2)"
        ctl.CountSteelData()
        Assert.Equal(9800 + 720, ctl.lGeoLength)
        ctl.CSteel.sGeoFormula = "L1 + 2 * L2" ' spaces as typed in the shape editor
        ctl.CountSteelData()
        Assert.Equal(10620, ctl.lGeoLength)
        ctl.CSteel.sGeoFormula = "L1/(L2-200)"
        ctl.CountSteelData()
        Assert.Equal(0, ctl.lGeoLength)
        Assert.Equal(0, ctl.sngGeoTotalWeight)
    End Sub

    <Fact>
    Public Sub ChecksCodesAndCountsLabels()
        Dim ctl As New SteelControl
        Assert.True(ctl.blnCheckSteelCode("2002"))
        Dim ok As Boolean = True
        Assert.True(ShowsMessage(Sub() ok = ctl.blnCheckSteelCode("9999")))
        Assert.False(ok)
        Assert.Equal(4, ctl.GetEditTxtCount("3009"))
        Assert.Equal(0, ctl.GetEditTxtCount("9999"))
    End Sub

    <Fact>
    Public Sub DraggedLabelsAreWrittenToTheLibrary()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "slib" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        For Each file As String In Directory.GetFiles(LibDir)
            System.IO.File.Copy(file, Path.Combine(dir, Path.GetFileName(file)))
        Next
        CForebearClass.CSteelLib.LoadSteelLib(dir)
        Dim ctl As SteelControl = NewControl("0001", 3000)
        Paint(ctl)
        Dim before As Long = CType(CType(CForebearClass.CSteelLib.CLTInfos("0001"), CLineTxtInfo).CTexts(0), CText).lY
        Dim hit As Point = Point.Empty
        For y As Integer = 0 To ctl.Height - 1
            For x As Integer = 0 To ctl.Width - 1
                If hit.IsEmpty AndAlso ctl.CSteel.FindClickL(x, y) = 1 Then hit = New Point(x + 2, y + 2)
            Next
        Next
        SteelControl.blnMoveL = True
        Try
            For i As Integer = 1 To 10 ' drag down in small steps, as a mouse does
                CallProtected(ctl, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, hit.X, hit.Y + 5 + 3 * i, 0))
                Paint(ctl)
            Next
        Finally
            SteelControl.blnMoveL = False
        End Try
        ctl.Dispose()
        Assert.False(SteelControl.blnWriteSteel)
        Dim again As New CSteelLib
        again.LoadSteelLib(dir)
        Dim after As Long = CType(CType(again.CLTInfos("0001"), CLineTxtInfo).CTexts(0), CText).lY
        Assert.True(after > before + 500, before & " -> " & after)
        CForebearClass.CSteelLib.LoadSteelLib(LibDir)
        Directory.Delete(dir, True)
    End Sub

    <Fact>
    Public Sub ColourFormShowsAndReturnsTheFiveColours()
        Dim steel As New CSteelClass With {.clrLine1 = Color.Blue, .clrLine11 = Color.Gray, .clrText = Color.White, .clrCodeText = Color.Pink, .clrBKColor = Color.Navy}
        Dim names() As String = {"clrBoxSteelLine", "clrBoxAssistLine", "clrBoxEditText", "clrBoxCodeText", "clrBoxBack"}
        Dim f As New frm_Color(steel)
        Dim shown As New List(Of Color)
        For Each n As String In names
            Dim box As Control = f.Controls.Find(n, True).Single
            shown.Add(box.BackColor)
            box.BackColor = Color.FromArgb(names.ToList.IndexOf(n) + 1, 2, 3)
        Next
        Assert.Equal({Color.Blue, Color.Gray, Color.White, Color.Pink, Color.Navy}, shown.ToArray)
        f.GetColorBox(steel)
        Assert.Equal({1, 2, 3, 4, 5}, {steel.clrLine1.R, steel.clrLine11.R, steel.clrText.R, steel.clrCodeText.R, steel.clrBKColor.R}.Select(Function(b) CInt(b)).ToArray)
        Assert.Equal(steel.clrLine1, steel.clrLine2)
        f.Dispose()
    End Sub
End Class
