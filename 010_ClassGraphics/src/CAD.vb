' Wraps the shared drawing board in a Windows Forms user control. The constructor pads the toolbar
' image list, hands the control and the list to a cGraphics instance, and forwards dynamic-text
' focus notifications as cadDyTxt. Read-only properties report the pen and fill settings held on
' the cGraphics type and the board size clamped to fixed ranges. The getters read the CShared
' element lists, and the typed getters filter NormalElements by exact runtime type into arrays.
' Clear empties those lists through the getters and then redraws the board.
Imports ClassGraphics.ClassGraphics

Partial Public Class CAD
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Created with the control and used once, in the constructor, where it receives the control
    ''' and its image list.
    ''' </summary>
    Dim PG As New ClassGraphics.cGraphics

    ''' <summary>
    ''' Raised when a click picks a dynamic text on the board, with Nothing when it picks none.
    ''' </summary>
    Public Event cadDyTxt(ByVal sender As ClassGraphics.CDynamicText)

    Public Sub New()
        InitializeComponent()
        ' The toolbar art is missing: 20 blank 16x16 placeholders stand for images 0-19.
        Do While ImageList1.Images.Count < 20
            ImageList1.Images.Add(New Bitmap(16, 16))
        Loop
        PG.Show(Me, ImageList1)
        ' The handler is attached once for each constructed control, and this file never removes
        ' it.
        AddHandler CCreateDynamicText.GetFocus, AddressOf DyTxt_GetFocus
    End Sub

    ''' <summary>
    ''' Passes its argument on unchanged, so hosts can subscribe to cadDyTxt instead of the
    ''' library's own event.
    ''' </summary>
    Private Sub DyTxt_GetFocus(ByVal sender As ClassGraphics.CDynamicText)
        RaiseEvent cadDyTxt(sender)
    End Sub

#Region "Thuoc tinh ve"
    ''' <summary>
    ''' The pen and fill properties are read through the cGraphics type name, not through PG, so
    ''' they return the settings held there rather than values owned by this control.
    ''' </summary>
    Public ReadOnly Property PenColor() As Color
        Get
            Return cGraphics.PenColor
        End Get
    End Property
    Public ReadOnly Property PenSize() As Integer
        Get
            Return cGraphics.PenSize
        End Get
    End Property
    Public ReadOnly Property PenStyle() As Drawing2D.DashStyle
        Get
            Return cGraphics.PenStyle
        End Get
    End Property
    Public ReadOnly Property FillMode() As clsFillBox.FillType
        Get
            Return cGraphics.FillMode
        End Get
    End Property
    Public ReadOnly Property FillStyle() As Drawing2D.HatchStyle
        Get
            Return cGraphics.FillStyle
        End Get
    End Property

    ''' <summary>
    ''' A width above 900, or of at most 700, is reported as 800, and a width above 700 up to 900 is
    ''' reported as is: 1024 gives 800, 700 gives 800 and 750 gives 750. IIf evaluates both branches
    ''' and returns Object, which is converted to Long.
    ''' </summary>
    Public ReadOnly Property BoardWidth() As Long
        Get
            With CShared.DrawBoard
                Return IIf((.Width > 900 Or .Width <= 700), 800, .Width)
            End With
        End Get
    End Property
    ''' <summary>
    ''' Height uses the same clamp with other bounds: above 700 or at most 500 becomes 600, so 480
    ''' gives 600 and 650 gives 650.
    ''' </summary>
    Public ReadOnly Property BoardHeight() As Long
        Get
            With CShared.DrawBoard
                Return IIf((.Height > 700 Or .Height <= 500), 600, .Height)
            End With
        End Get
    End Property

    ''' <summary>
    ''' Clear empties the normal list by calling Clear on whatever this getter returns.
    ''' </summary>
    Public Function GetAllElements() As ArrayList
        Return CShared.NormalElements
    End Function

    Public Function GetAllSelects() As ArrayList
        Return CShared.SelectedElements
    End Function

    ''' <summary>
    ''' Returns an array of lists. Clear empties slots 0 to 19 of it and skips slots that hold
    ''' Nothing.
    ''' </summary>
    Public Function GetAllDelets() As ArrayList()
        Return CShared.DeleteElements
    End Function

    ''' <summary>
    ''' Collects only elements whose runtime type is exactly CLine, so instances of subclasses are
    ''' left out. The array grows by one with ReDim Preserve on each match and keeps list order.
    ''' With no match it is never dimensioned, so the caller gets Nothing rather than an empty
    ''' array. Each element comes out of the ArrayList as Object and is converted implicitly.
    ''' </summary>
    Public Function GetAllLine() As ClassGraphics.CLine()
        Dim aLine() As ClassGraphics.CLine
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CLine) Then
                ReDim Preserve aLine(k)
                aLine(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllLine = aLine
    End Function

    ''' <summary>
    ''' Uses the same exact-type filter as GetAllLine, for CEllipse, and returns Nothing when
    ''' nothing matches.
    ''' </summary>
    Public Function GetAllEllipse() As ClassGraphics.CEllipse()
        Dim aEllipses() As ClassGraphics.CEllipse
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CEllipse) Then
                ReDim Preserve aEllipses(k)
                aEllipses(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllEllipse = aEllipses
    End Function

    ''' <summary>
    ''' Same pattern for cCircle. Because GetType Is compares exact types, an element of any other
    ''' class is never returned here, even if that class derives from cCircle.
    ''' </summary>
    Public Function GetAllCircle() As ClassGraphics.cCircle()
        Dim aCircle() As ClassGraphics.cCircle
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(cCircle) Then
                ReDim Preserve aCircle(k)
                aCircle(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllCircle = aCircle
    End Function

    Public Function GetAllArc() As ClassGraphics.cArc()
        Dim aArc() As ClassGraphics.cArc
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(cArc) Then
                ReDim Preserve aArc(k)
                aArc(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllArc = aArc
    End Function

    Public Function GetAllPolygon() As ClassGraphics.CPolygon()
        Dim aPolygon() As ClassGraphics.CPolygon
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CPolygon) Then
                ReDim Preserve aPolygon(k)
                aPolygon(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllPolygon = aPolygon
    End Function

    Public Function GetAllCurve() As ClassGraphics.CCurve()
        Dim aCurve() As ClassGraphics.CCurve
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CCurve) Then
                ReDim Preserve aCurve(k)
                aCurve(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllCurve = aCurve
    End Function

    ''' <summary>
    ''' Finds dynamic texts by type alone, independent of the focus event wired in the constructor.
    ''' Returns Nothing when the board holds none.
    ''' </summary>
    Public Function GetAllDynamicText() As ClassGraphics.CDynamicText()
        Dim aDynamicText() As ClassGraphics.CDynamicText
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CDynamicText) Then
                ReDim Preserve aDynamicText(k)
                aDynamicText(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllDynamicText = aDynamicText
    End Function

    Public Function GetAllStaticText() As ClassGraphics.CStaticText()
        Dim aStaticText() As ClassGraphics.CStaticText
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CStaticText) Then
                ReDim Preserve aStaticText(k)
                aStaticText(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllStaticText = aStaticText
    End Function

    Public Function GetAllSolidCir() As ClassGraphics.CSolidCir()
        Dim aSolidCir() As ClassGraphics.CSolidCir
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CSolidCir) Then
                ReDim Preserve aSolidCir(k)
                aSolidCir(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllSolidCir = aSolidCir
    End Function

    ''' <summary>
    ''' Last of the typed getters; like the others it returns Nothing rather than an empty array
    ''' when nothing matches.
    ''' </summary>
    Public Function GetAllSolidRect() As ClassGraphics.CSolidRect()
        Dim aSolidRect() As ClassGraphics.CSolidRect
        Dim i As Integer
        Dim k As Integer = 0
        For i = 0 To CShared.NormalElements.Count - 1
            If CShared.NormalElements(i).GetType Is GetType(CSolidRect) Then
                ReDim Preserve aSolidRect(k)
                aSolidRect(k) = CShared.NormalElements(i)
                k += 1
            End If
        Next
        GetAllSolidRect = aSolidRect
    End Function

#End Region

#Region "Methods"

    Public Sub BoardRefresh()
        CShared.ReDrawBoard()
    End Sub

    Public Sub SetGirdLine()
        CShared.SetGirdLine()
    End Sub

    ''' <summary>
    ''' Empties the normal and selected lists, then each non-Nothing list in slots 0 to 19 of the
    ''' delete array, and redraws last.
    ''' </summary>
    Public Sub Clear()

        Me.GetAllElements.Clear()
        Me.GetAllSelects.Clear()
        Dim i As Object
        For i = 0 To 19
            ' Slots holding Nothing are skipped. The array needs at least 20 slots, or indexing it
            ' throws before the loop ends.
            If Me.GetAllDelets(i) IsNot Nothing Then
                Me.GetAllDelets(i).Clear()
            End If
        Next
        ' The redraw comes after the lists are emptied; run earlier, it would still paint the
        ' removed elements.
        BoardRefresh()

    End Sub

#End Region

    Private Sub CAD_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class

' A second copy of CCircle (ClassGraphics/CCircle.vb is the one built); VB names ignore case.
#If False Then
Namespace ClassGraphics
''' <summary>
''' A circle defined by its center and one point on it. Radius is worked out on each read as the
''' distance between the two, so moving PointCir changes the size.
''' </summary>
Public Class cCircle
    Inherits ClassGraphics.CElement

    '//private declare
    Private mPointCenter As PointF
    Private mPointCir As PointF
    Private mCircleGrapPath As System.Drawing.Drawing2D.GraphicsPath
    ''' <summary>
    ''' Returns the path built by the last constructor, transform or Draw; the Center and PointCir
    ''' setters do not rebuild it.
    ''' </summary>
    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            Return mCircleGrapPath
        End Get
    End Property
#Region "Property"
    Public Property Center() As PointF
        Get
            Return mPointCenter
        End Get
        Set(ByVal Value As PointF)
            mPointCenter = Value
        End Set
    End Property
    Public ReadOnly Property Radius() As Single
        Get
            Dim aRadius As Single
            aRadius = ClassGraphics.CShared.DistPtoP(mPointCenter, mPointCir)
            Return aRadius
        End Get
    End Property
    Public Property PointCir() As PointF
        Get
            Return mPointCir
        End Get
        Set(ByVal Value As PointF)
            mPointCir = Value
        End Set
    End Property
#End Region

#Region "Constructors"
    Public Sub New()
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        mPointCenter.X = 0
        mPointCenter.Y = 0
        mPointCir = mPointCenter
        ' Rectangle takes integers, so the Single coordinates are rounded on conversion. With both
        ' points at the origin the radius is 0, and the ellipse is 0 by 0.
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        'circle
        mCircleGrapPath.AddEllipse(aR)
    End Sub
    Public Sub New(ByVal pCenter As PointF, ByVal pCircle As PointF)
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mPointCenter = pCenter
        mPointCir = pCircle
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        'circle
        mCircleGrapPath.AddEllipse(aR)

    End Sub
    Public Sub New(ByVal aCircle As cCircle)
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        With aCircle
            mPointCenter = .Center
            mPointCir = .PointCir
        End With

        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aR)
    End Sub

#End Region

#Region "Function"
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As ClassGraphics.CElement.GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim aColor As Color = New Color
        Dim aPenSize As Integer
        Dim aDrawStyle As Drawing2D.DashStyle
        Dim aDraw() = DrawSetting(aDrawMode)
        aColor = aDraw(0)
        aPenSize = aDraw(1)
        aDrawStyle = aDraw(2)
        Dim aPen As New Pen(aColor, aPenSize)
        Dim aR As Rectangle
        ' The center is shifted by x and y before the path is built, so the stored path is in
        ' offset coordinates. For example, center (100,50), radius 10, x 20 and y 0 give a
        ' rectangle at (70,40), 20 by 20.
        aR = New Rectangle(mPointCenter.X - x - Radius, mPointCenter.Y - y - Radius, 2 * Radius, 2 * Radius)
        aPen.DashStyle = aDrawStyle
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        mCircleGrapPath.AddEllipse(aR)
        g.DrawPath(aPen, mCircleGrapPath)
        aPen.Dispose()
    End Sub
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)
        ' Fills the path from the last Draw or transform. Hatch uses FillStyle with ForeColor over
        ' BackColor, Solid uses FillColor, and any other mode paints nothing.
        Select Case FillMode

            Case ClassGraphics.CElement.GraphicFillMode.Hatch
                Dim aHBrush As New Drawing2D.HatchBrush(FillStyle, ForeColor, BackColor)
                g.FillPath(aHBrush, mCircleGrapPath)
                aHBrush.Dispose()

            Case ClassGraphics.CElement.GraphicFillMode.Solid
                Dim aSBrush As New SolidBrush(FillColor)
                g.FillPath(aSBrush, mCircleGrapPath)
                aSBrush.Dispose()

        End Select
    End Sub
    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim xBase As Single
        Dim yBase As Single
        xBase = desPos.X - basePos.X
        yBase = desPos.Y - basePos.Y
        Dim aR As Rectangle
        mPointCenter.X = mPointCenter.X + xBase
        mPointCenter.Y = mPointCenter.Y + yBase
        mPointCir.X = mPointCir.X + xBase
        mPointCir.Y = mPointCir.Y + yBase
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aR)
    End Sub
    ''' <summary>
    ''' Both points are rotated about basePos before the path is rebuilt from them.
    ''' </summary>
    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As Single)
        mPointCenter = CShared.pRotate(basePos, mPointCenter, aAngle)
        mPointCir = CShared.pRotate(basePos, mPointCir, aAngle)
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aR)
    End Sub
    ''' <summary>
    ''' Scaling is about the origin, and the new radius is the distance between the scaled points.
    ''' For example, center (10,0) and PointCir (13,0) with sx 2 become (20,0) and (26,0), radius 6.
    ''' The path stays a circle even when sx differs from sy.
    ''' </summary>
    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal sx As Single, ByVal sy As Single)
        mPointCenter.X = mPointCenter.X * sx
        mPointCenter.Y = mPointCenter.Y * sy
        mPointCir.X = mPointCir.X * sx
        mPointCir.Y = mPointCir.Y * sy
        mCircleGrapPath = New System.Drawing.Drawing2D.GraphicsPath
        Dim aR As Rectangle
        aR = New Rectangle(mPointCenter.X - Radius, mPointCenter.Y - Radius, 2 * Radius, 2 * Radius)
        mCircleGrapPath.AddEllipse(aR)
    End Sub
#End Region

End Class
End Namespace
#End If
