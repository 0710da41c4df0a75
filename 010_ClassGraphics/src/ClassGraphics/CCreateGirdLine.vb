' Builds, draws and saves a background grid, and snaps points onto its crossings. InitGirdLine
' fills two shared lists of CGridLine objects from the shared settings. Draw paints those lists at
' the current scroll offset, and Pick moves a point onto a nearby crossing. SetGirdLine edits the
' settings through a dialog, and WriteGirdLine and LoadGirdLine keep them in GIRDLINE.INI in the
' folder of the executing assembly. The constructor loads that file before building the grid, so
' every new instance reloads the settings and rebuilds the shared lists.
Option Explicit On
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
Public Class CCreateGirdLine
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

    ''' <summary>
    ''' Grid spacing in pixels along X and Y. InitGirdLine divides the drawing extent by these
    ''' values, so they decide how many lines exist.
    ''' </summary>
    Public Shared m_iGirdWidth As Integer = 15
    Public Shared m_iGirdHeigth As Integer = 15
    Public Shared m_LineStyle As Drawing2D.DashStyle = DashStyle.DashDotDot
    Public Shared m_blnShowGirdLine As Boolean = True
    ''' <summary>
    ''' When False, Pick returns every point unchanged.
    ''' </summary>
    Public Shared m_blnAuto As Boolean = True
    Public Shared m_LineColor As Color = Color.Goldenrod
    Public Shared m_iLineWidth As Integer = 1
    ''' <summary>
    ''' Holds the horizontal lines. Each runs from X 0 to the X extent at one grid Y, and this is
    ''' the only list Pick searches.
    ''' </summary>
    Public Shared arrShuiPinGirdLine As ArrayList = New ArrayList() '·ÅÖÃÆ½ÐÐÓÚºáÖáµÄÍø¸ñ×ø±êÏßµÄÆðÊ¼×ø±êµã
    ''' <summary>
    ''' Holds the vertical lines. Each runs from Y 0 to the Y extent at one grid X.
    ''' </summary>
    Public Shared arrShuZhiGirdLine As ArrayList = New ArrayList() '·Å³õÆ½ÐÐÓÚ×ÝÖáµÄÍø¸ñ×ø±êÏßµÄÆðÊ¼×ø±êµã
    ''' <summary>
    ''' Holds the full path of the assembly file, not a folder. GetDirOrFile strips the file name
    ''' before the INI path is built.
    ''' </summary>
    Public Shared CurExeDir As String = Reflection.Assembly.GetExecutingAssembly().Location '³ÌÐò¸¸Ä¿Â¼
    Public Sub Draw(ByRef GPH As Graphics)
        ' When the grid is hidden nothing is painted, but both line lists stay built.
        If m_blnShowGirdLine = False Then Exit Sub
        Dim GriLines As CGridLine
        For Each GriLines In arrShuiPinGirdLine
            GriLines.Draw(GPH, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        Next
        For Each GriLines In arrShuZhiGirdLine
            GriLines.Draw(GPH, CShared.HScrollBar1.Value, CShared.VScrollBar1.Value)
        Next
    End Sub

    Public Sub SetGirdLine()
        Try
            Dim frm As Frm_SetGirdLine
            frm = New Frm_SetGirdLine
            ' The style goes into the combo box as the enum's integer value, so the combo items
            ' must stay in DashStyle order.
            frm.cmboxLineStyle.SelectedIndex = m_LineStyle
            frm.picLineColor.BackColor = m_LineColor
            frm.cmboxLineGirdH.Text = m_iGirdHeigth
            frm.cmboxLineGirdW.Text = m_iGirdWidth
            frm.cmboxLineW.Text = m_iLineWidth
            frm.cboxAutoFous.Checked = m_blnAuto
            frm.cboxShowGirdLine.Checked = m_blnShowGirdLine
            ' Settings change only on OK. The grid is then rebuilt from them and written to the
            ' file, in that order. An exception is swallowed and leaves the fields as far as they
            ' had been copied.
            If frm.ShowDialog = DialogResult.OK Then
                m_LineColor = frm.picLineColor.BackColor
                ' Val parses leading digits and gives 0 for text with none, and the result is
                ' converted to Integer.
                m_iGirdHeigth = Val(frm.cmboxLineGirdH.Text)
                m_iGirdWidth = Val(frm.cmboxLineGirdW.Text)
                m_iLineWidth = Val(frm.cmboxLineW.Text)
                m_blnAuto = frm.cboxAutoFous.Checked
                m_LineStyle = frm.cmboxLineStyle.SelectedIndex
                m_blnShowGirdLine = frm.cboxShowGirdLine.Checked
                Call InitGirdLine()
                Call WriteGirdLine()
            End If
        Catch ex As Exception
        End Try
    End Sub
    Public Sub WriteGirdLine() '»ñÈ¡·ÅÖÃÓÚini ÎÄ¼þÖÐµÄ°Ù¶È³¬Á´½Ó.
        Try
            Dim stream As IO.FileStream
            ' Lines are written in the order LoadGirdLine reads them: style, red, green, blue,
            ' height, width, line width, auto snap, show grid. Changing one order without the
            ' other shifts every value after it.
            stream = New IO.FileStream(IO.Path.Combine(GetDirOrFile(CurExeDir, DirOrFile.iDir), "GIRDLINE.INI"), IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            Dim writer As IO.StreamWriter
            writer = New IO.StreamWriter(stream)
            writer.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            writer.WriteLine(CStr(m_LineStyle))
            writer.WriteLine(CStr(m_LineColor.R))
            writer.WriteLine(CStr(m_LineColor.G))
            writer.WriteLine(CStr(m_LineColor.B))
            writer.WriteLine(CStr(m_iGirdHeigth))
            writer.WriteLine(CStr(m_iGirdWidth))
            writer.WriteLine(CStr(m_iLineWidth))
            ' Booleans are written as CStr formats them and read back with CBool.
            writer.WriteLine(CStr(m_blnAuto))
            writer.WriteLine(CStr(m_blnShowGirdLine))
            writer.Close()
            stream.Close()
        Catch ex As Exception
        End Try
    End Sub
    Public Sub LoadGirdLine() '»ñÈ¡·ÅÖÃÓÚini ÎÄ¼þÖÐµÄ°Ù¶È³¬Á´½Ó.
        Try
            ' Dir returns an empty string when the file does not exist, so the field initializer
            ' defaults are kept.
            If Dir(IO.Path.Combine(GetDirOrFile(CurExeDir, DirOrFile.iDir), "GIRDLINE.INI")) = "" Then Exit Sub
            Dim stream As IO.FileStream
            stream = New IO.FileStream(IO.Path.Combine(GetDirOrFile(CurExeDir, DirOrFile.iDir), "GIRDLINE.INI"), IO.FileMode.Open, IO.FileAccess.Read)
            Dim reader As IO.StreamReader
            Dim r As Byte, g As Byte, b As Byte
            reader = New IO.StreamReader(stream)
            reader.BaseStream.Seek(0, IO.SeekOrigin.Begin)
            ' A missing or malformed line throws, and the empty Catch swallows it. Fields read
            ' before that line keep their new values, and the rest keep their old ones.
            m_LineStyle = CInt(reader.ReadLine)
            r = CByte(reader.ReadLine)
            g = CByte(reader.ReadLine)
            b = CByte(reader.ReadLine)
            ' FromArgb with three components gives an opaque color, so alpha is never stored.
            m_LineColor = Color.FromArgb(r, g, b)
            m_iGirdHeigth = CInt(reader.ReadLine)
            m_iGirdWidth = CInt(reader.ReadLine)
            m_iLineWidth = CInt(reader.ReadLine)
            m_blnAuto = CBool(reader.ReadLine)
            m_blnShowGirdLine = CBool(reader.ReadLine)
            reader.Close()
            stream.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Splits a path at its last backslash or slash. For "C:\App\Draw.exe", iDir gives "C:\App"
    ''' and iFile gives "Draw". A path with neither gives "".
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i As Integer, ii As Integer
        Dim sTemp As String = ""
        ' InStrRev gives the 1-based position of the last match, or 0 if there is none. So the
        ' later of the two separators wins, and 0 means neither occurs.
        ii = Math.Max(InStrRev(sDirFile, "\", -1, CompareMethod.Text), InStrRev(sDirFile, "/", -1, CompareMethod.Text))
        If ii <= 0 Then Return ""
        If iType = DirOrFile.iDir Then Return Mid(sDirFile, 1, ii - 1)
        sTemp = Mid(sDirFile, ii + 1, sDirFile.Length - ii)
        ' The extension is cut at the last dot in the whole string. When there is no dot, the full
        ' name after the separator is returned.
        i = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        If i <= 0 Then Return sTemp
        Return Mid(sDirFile, ii + 1, i - ii - 1)
    End Function

    Public Function Pick(ByVal X As Single, ByVal Y As Single) As PointF
		Dim p As PointF = New PointF()
        p.X = X
        p.Y = Y
        ' Snapping works in board coordinates. The scroll values are added here and subtracted
        ' again from the snapped result.
        If m_blnAuto = False Then Return p
        X += CShared.HScrollBar1.Value
        Y += CShared.VScrollBar1.Value
        ' With the grid hidden nothing snaps, even when auto snap is on.
        If m_blnShowGirdLine Then
            Dim lines As CGridLine
            For Each lines In arrShuiPinGirdLine
                ' Only horizontal lines within 3 pixels of Y are tried, then their crossing X
                ' positions within 3 pixels of X, and the first match wins. With spacing 15 and no
                ' scroll, (31, 44) snaps to (30, 45). (37, 44) is 7 and 8 away from the nearest
                ' crossings in X, so it stays put.
                If Math.Abs(lines.mStartP.Y - Y) <= 3 Then
                    Dim dblxy As Single
                    For Each dblxy In lines.arrXYPos
                        If Math.Abs(dblxy - X) <= 3 Then
                            p.X = dblxy - CShared.HScrollBar1.Value
                            p.Y = lines.mStartP.Y - CShared.VScrollBar1.Value
                            Return p
                        End If
                    Next
                End If
            Next
        End If
        Return p
    End Function
    Public Sub InitGirdLine()
        ' Both shared lists are emptied first so that repeated calls do not stack old lines.
        arrShuiPinGirdLine.Clear()
        arrShuZhiGirdLine.Clear()
        Dim lines As CGridLine '•½€Œ??
        Dim p As PointF
        Dim iX, iY, iXP, iYP As Integer '•½€Œ??
        Dim lXMax, lYmax As Long
        ' The extent covers the whole scrollable range, plus the visible board and a fixed margin.
        lXMax = CShared.HScrollBar1.Maximum + CShared.DrawBoard.Width + 1600
        lYmax = CShared.VScrollBar1.Maximum + CShared.DrawBoard.Height + 1500
        ' The Double quotient is rounded to Integer. With an X extent of 3400 and spacing 15,
        ' 226.67 becomes 227, and the loop from 0 to 227 makes 228 vertical lines reaching X 3405.
        iXP = lXMax / m_iGirdWidth
        iYP = lYmax / m_iGirdHeigth
        For iX = 0 To iXP
            Dim sp, Ep As PointF
            sp.X = iX * m_iGirdWidth
            sp.Y = 0
            Ep.X = iX * m_iGirdWidth
            Ep.Y = lYmax
            lines = New CGridLine(sp, Ep)
            lines.mLineColor = m_LineColor
            lines.mLineStyle = m_LineStyle
            lines.mLineWidth = m_iLineWidth
            Dim y As Integer
            ' Each vertical line records every grid Y along it, and each horizontal line below
            ' records every grid X. Pick reads those positions as crossing points.
            For y = 0 To iYP
                lines.arrXYPos.Add(y * m_iGirdHeigth)
            Next
            arrShuZhiGirdLine.Add(lines)
            lines = Nothing
        Next
        For iY = 0 To iYP
            Dim sp, Ep As PointF
            sp.X = 0
            sp.Y = iY * m_iGirdHeigth
            Ep.X = lXMax
            Ep.Y = iY * m_iGirdHeigth
            lines = New CGridLine(sp, Ep)
            lines.mLineColor = m_LineColor
            lines.mLineStyle = m_LineStyle
            lines.mLineWidth = m_iLineWidth
            Dim x As Integer
            For x = 0 To iXP
                lines.arrXYPos.Add(x * m_iGirdWidth)
            Next
            arrShuiPinGirdLine.Add(lines)
            lines = Nothing
        Next
    End Sub
    Public Sub New()
        ' Loading must come first, because InitGirdLine reads spacing, color, style and width from
        ' the shared fields.
        Call LoadGirdLine()
        Call Me.InitGirdLine()
    End Sub
End Class
End Namespace
