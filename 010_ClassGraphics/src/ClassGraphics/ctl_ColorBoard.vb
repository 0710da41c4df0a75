' Provides a palette control that lays out color swatches and fill-style swatches, paints them and
' reports picks through events. The first resize runs Init to fill ColorBoxs and FillBoxs. Every
' resize then places a preview box and two-row swatch columns, colors from the left edge and fills
' from the control's horizontal middle. A left click copies the hit swatch into its preview, moves
' the selection mark and raises SelectColorEnd or SelectFillEnd, while any other button opens a
' ColorDialog to recolor a color swatch or a solid fill swatch.
Imports System.Drawing.Drawing2D
Namespace ClassGraphics
Public Class ctl_ColorBoard

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub


    ' Declare event `SelectFillEnd', which passes the 
    ' selected color and fire style 
    Event SelectFillEnd(ByVal sender As Object, ByVal FillType As Integer, ByVal backColor As Color, ByVal ForeColor As Color, ByVal clrSelStyle As HatchStyle)

    ' Declare event `SelectColorEnd', which passes 
    ' the selected color
    Event SelectColorEnd(ByVal sender As Object, ByVal clrSelColor As Color)


    ' This ArrayList contains all the PaintBoxes
    ' in our controls
    Public ColorBoxs As New ArrayList()

    ''' <summary>
    ''' Holds the clsFillBox swatches in layout order; GetFillBoxAt searches it and onresize
    ''' positions it.
    ''' </summary>
    Public FillBoxs As New ArrayList()


    ' Declare some control properties
    Public boxSize As Integer = 15
    Public boxSpacing As Integer = 5

    Public ShowBoxSize As Integer = 25
    ''' <summary>
    ''' Preview of the chosen color; it shows red until the first left click on a color swatch.
    ''' </summary>
    Public ShowSelBox As New clsColorBox(System.Drawing.Color.Red)
    ''' <summary>
    ''' Preview of the chosen fill; it starts with FillType None, so it draws only its outline until
    ''' a fill swatch is picked.
    ''' </summary>
    Public ShowSelFillBox As New clsFillBox()


    ''' <summary>
    ''' Remembers the last selected swatch so its boxState can be reset to None when another is
    ''' picked; CurSelFill does the same for fills.
    ''' </summary>
    Private CurSelBox As clsColorBox
    Private CurSelFill As clsFillBox
    Private bInitDone As Boolean

    ' Given a coordinate in the form of an (x,y) pair,
    ' find the box that the given point is contained within.
    Public Function GetColorBoxAt(ByVal x As Integer, ByVal y As Integer) As clsColorBox
        ' Returns the first swatch whose rectangle contains the point, or Nothing for a gap or a
        ' point outside the grid; before the first layout every rectangle is empty, so nothing
        ' matches.
        Dim cubeTemp As clsColorBox

        For Each cubeTemp In ColorBoxs

            If cubeTemp.rectRectangle.Contains(x, y) Then
                Return cubeTemp
            End If

        Next cubeTemp

        Return Nothing
    End Function


    Public Function GetFillBoxAt(ByVal x As Integer, ByVal y As Integer) As clsFillBox
        Dim cubeTemp As clsFillBox

        For Each cubeTemp In FillBoxs

            If cubeTemp.rectRectangle.Contains(x, y) Then
                Return cubeTemp
            End If

        Next cubeTemp

        Return Nothing
    End Function

    ''' <summary>
    ''' Appends a swatch without positioning it; its rectangle stays empty until onresize runs
    ''' again.
    ''' </summary>
    Public Function AddColor(ByVal newColor As Color) As clsColorBox

        Dim newCube As New clsColorBox(newColor)

        ' Add the new cube
        ColorBoxs.Add(newCube)

    End Function

    ''' <summary>
    ''' Appends a hatch swatch; the Color overload makes a solid swatch and the parameterless one a
    ''' swatch with no fill.
    ''' </summary>
    Public Function AddFillStyle(ByVal newStyle As HatchStyle) As clsFillBox

        Dim newCube As New clsFillBox(newStyle)

        ' Add the new cube
        FillBoxs.Add(newCube)

    End Function

    Public Function AddFillStyle(ByVal newColor As Color) As clsFillBox

        Dim newCube As New clsFillBox(newColor)

        ' Add the new cube
        FillBoxs.Add(newCube)

    End Function

    Public Function AddFillStyle() As clsFillBox

        Dim newCube As New clsFillBox()

        ' Add the new cube
        FillBoxs.Add(newCube)

    End Function


    Protected Overrides Sub onresize(ByVal e As System.EventArgs)
        ' The color preview sits at (20, 15); bBreak alternates each swatch between the top and
        ' bottom row.
        Dim newX As Integer = 20
        Dim newY As Integer = 15
        Dim bBreak As Boolean = False
        Dim cubeTemp As clsColorBox
        Dim cubeFillTemp As clsFillBox

        ' Init clears and rebuilds both lists, so it runs only on the first resize and later
        ' resizes keep the existing swatch objects.
        If Not bInitDone Then
            Init()
            bInitDone = True
        End If

        ShowSelBox.SetPosition(newX, newY, ShowBoxSize)
        ' With the defaults the first swatch column starts at x = 20 + 25 + 5 = 50, top row at y =
        ' 10.
        newX = newX + ShowBoxSize + boxSpacing
        newY = 10


        ' Swatch 0 goes to (50, 10), then newY = 10 + 15 + 5 = 30 puts swatch 1 at (50, 30), then
        ' newX = 50 + 20 = 70 puts swatch 2 at (70, 10); Init's 20 colors take 10 columns ending
        ' at x = 245.
        For Each cubeTemp In ColorBoxs

            cubeTemp.SetPosition(newX, newY, boxSize)
            If bBreak Then
                newY = 10
                newX = newX + boxSize + boxSpacing
            Else
                newY = 10 + boxSize + boxSpacing
            End If
            bBreak = Not bBreak

        Next cubeTemp


        ' Reset so the fill grid starts in the top row even after an odd number of colors.
        bBreak = False

        ' For width 400 the fill preview lands at x = 220 and the first fill column at 250; a
        ' width below 450 makes the fill preview overlap the color grid, which ends at 245.
        newX = CInt(Me.Width / 2 + 20)
        newY = 15
        ShowSelFillBox.SetPosition(newX, newY, ShowBoxSize)
        newX = newX + ShowBoxSize + boxSpacing
        newY = 10


        ' Same two-row pattern, so Init's 20 fill swatches also take 10 columns.
        For Each cubeFillTemp In FillBoxs

            cubeFillTemp.SetPosition(newX, newY, boxSize)
            If bBreak Then
                newY = 10
                newX = newX + boxSize + boxSpacing
            Else
                newY = 10 + boxSize + boxSpacing
            End If
            bBreak = Not bBreak

        Next cubeFillTemp


        ' Every swatch may have moved, so the whole control is repainted before the base call
        ' raises Resize.
        Invalidate()
        MyBase.OnResize(e)
    End Sub



    ''' <summary>
    ''' Previews are always drawn, swatches only where they meet the clip rectangle, so the
    ''' Invalidate(rect) calls in the mouse handlers repaint just the changed area.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim cubeTemp As clsColorBox
        Dim cubeFillTemp As clsFillBox

        ShowSelBox.Draw(e.Graphics)

        ' See if any `clsColorBox' objects need repainting.

        For Each cubeTemp In ColorBoxs

            If e.ClipRectangle.IntersectsWith(cubeTemp.rectRectangle) Then
                cubeTemp.Draw(e.Graphics)
            End If

        Next cubeTemp

        ShowSelFillBox.Draw(e.Graphics)

        For Each cubeFillTemp In FillBoxs

            If e.ClipRectangle.IntersectsWith(cubeFillTemp.rectRectangle) Then
                cubeFillTemp.Draw(e.Graphics)
            End If

        Next cubeFillTemp

    End Sub


    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            LiftMouseUp(e)
        Else
            RightMouseUp(e)
        End If

    End Sub


    ''' <summary>
    ''' One ColorDialog serves both checks and is disposed at the end; hatch and empty fill swatches
    ''' are left alone, and no preview or event changes here.
    ''' </summary>
    Private Sub RightMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim clrSelColor As ColorDialog
        Dim myClrBox As clsColorBox
        Dim myFillBox As clsFillBox
        clrSelColor = New ColorDialog
        myClrBox = GetColorBoxAt(e.X, e.Y)

        If Not (myClrBox Is Nothing) Then
            If clrSelColor.ShowDialog() = DialogResult.OK Then
                myClrBox.clrColor = clrSelColor.Color
                Invalidate(myClrBox.rectRectangle)
            End If
        End If

        myFillBox = GetFillBoxAt(e.X, e.Y)

        If Not (myFillBox Is Nothing) Then
            If myFillBox.FilType = clsFillBox.FillType.Solid Then
                If clrSelColor.ShowDialog() = DialogResult.OK Then
                    myFillBox.backColor = clrSelColor.Color
                    Invalidate(myFillBox.rectRectangle)
                End If
            End If
        End If
        clrSelColor.Dispose()
    End Sub

    ''' <summary>
    ''' Each grid that is hit updates its own preview and selection.
    ''' </summary>
    Private Sub LiftMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim myClrBox As clsColorBox
        Dim myFillBox As clsFillBox

        myClrBox = GetColorBoxAt(e.X, e.Y)

        If Not (myClrBox Is Nothing) Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ShowSelBox.clrColor = myClrBox.clrColor
                myClrBox.boxState = clsColorBox.boxStateType.Selecbox
                Invalidate(ShowSelBox.rectRectangle)
                ' The old selection is cleared after the new one is marked, so clicking the
                ' selected swatch again leaves its boxState None.
                If Not (CurSelBox Is Nothing) Then
                    CurSelBox.boxState = clsColorBox.boxStateType.None
                End If
                CurSelBox = myClrBox
                ' If the user has instantiated a `SelectColorEndEvent' event handler,
                ' fire the event now.
                RaiseEvent SelectColorEnd(Me, ShowSelBox.clrColor)
            End If
        End If

        myFillBox = GetFillBoxAt(e.X, e.Y)


        If Not (myFillBox Is Nothing) Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Only the fields of the picked kind are copied, so after a solid pick and then a
                ' hatch pick the event still carries the solid backColor, and foreColor stays
                ' yellow.
                If myFillBox.FilType = clsFillBox.FillType.Hatch Then
                    ShowSelFillBox.FilType = clsFillBox.FillType.Hatch
                    ShowSelFillBox.FillStyle = myFillBox.FillStyle
                ElseIf myFillBox.FilType = clsFillBox.FillType.Solid Then
                    ShowSelFillBox.FilType = clsFillBox.FillType.Solid
                    ShowSelFillBox.backColor = myFillBox.backColor
                ElseIf myFillBox.FilType = clsFillBox.FillType.None Then
                    ShowSelFillBox.FilType = clsFillBox.FillType.None

                End If

                myFillBox.boxState = clsFillBox.boxStateType.Selecbox
                Invalidate(ShowSelFillBox.rectRectangle)
                If Not (CurSelFill Is Nothing) Then
                    CurSelFill.boxState = clsFillBox.boxStateType.None
                End If
                CurSelFill = myFillBox
                ' If the user has instantiated a `SelectFillEndEvent' event handler,
                ' fire the event now.

                RaiseEvent SelectFillEnd(Me, ShowSelFillBox.FilType, ShowSelFillBox.backColor, ShowSelFillBox.foreColor, ShowSelFillBox.FillStyle)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Clearing first makes a repeated call rebuild rather than duplicate; DarkBlue is added twice
    ''' among the 20 colors.
    ''' </summary>
    Private Sub Init()
        ColorBoxs.Clear()
        AddColor(System.Drawing.Color.Black)
        AddColor(System.Drawing.Color.White)
        AddColor(System.Drawing.Color.Red)
        AddColor(System.Drawing.Color.Blue)
        AddColor(System.Drawing.Color.Green)
        AddColor(System.Drawing.Color.Gray)
        AddColor(System.Drawing.Color.DarkRed)
        AddColor(System.Drawing.Color.DarkBlue)
        AddColor(System.Drawing.Color.DarkGreen)
        AddColor(System.Drawing.Color.DarkGray)
        AddColor(System.Drawing.Color.YellowGreen)
        AddColor(System.Drawing.Color.SlateBlue)
        AddColor(System.Drawing.Color.Cornsilk)
        AddColor(System.Drawing.Color.DarkBlue)
        AddColor(System.Drawing.Color.LightCoral)
        AddColor(System.Drawing.Color.Tomato)
        AddColor(System.Drawing.Color.Yellow)
        AddColor(System.Drawing.Color.Turquoise)
        AddColor(System.Drawing.Color.FromArgb(208, 112, 222))
        ' SystemBrushes returns a SolidBrush, so the cast reads the current active caption color.
        AddColor(CType(System.Drawing.SystemBrushes.ActiveCaption, SolidBrush).Color)

        FillBoxs.Clear()
        AddFillStyle()
        AddFillStyle(System.Drawing.Color.Black)
        AddFillStyle(System.Drawing.Color.Yellow)
        AddFillStyle(HatchStyle.BackwardDiagonal)
        AddFillStyle(HatchStyle.Cross)
        AddFillStyle(HatchStyle.DarkDownwardDiagonal)
        AddFillStyle(HatchStyle.DarkHorizontal)
        AddFillStyle(HatchStyle.DashedDownwardDiagonal)
        AddFillStyle(HatchStyle.ForwardDiagonal)
        AddFillStyle(HatchStyle.LightDownwardDiagonal)
        AddFillStyle(HatchStyle.LargeConfetti)
        AddFillStyle(HatchStyle.Percent05)
        AddFillStyle(HatchStyle.Vertical)
        AddFillStyle(HatchStyle.Trellis)
        AddFillStyle(HatchStyle.WideUpwardDiagonal)
        AddFillStyle(HatchStyle.Sphere)
        AddFillStyle(HatchStyle.SmallConfetti)
        AddFillStyle(HatchStyle.Shingle)
        AddFillStyle(HatchStyle.DashedHorizontal)
        AddFillStyle(HatchStyle.DarkUpwardDiagonal)


    End Sub

End Class

''' <summary>
''' The constructor used fixes FilType, which decides whether Draw reads FillStyle, backColor or
''' neither.
''' </summary>
Public Class clsFillBox
    Public Enum FillType
        None
        Solid
        Hatch
    End Enum
    Public FilType As FillType

    ''' <summary>
    ''' foreColor is the hatch line color and backColor the solid fill; hatches always get a black
    ''' background.
    ''' </summary>
    Public foreColor As System.Drawing.Color = System.Drawing.Color.Yellow
    Public backColor As System.Drawing.Color = System.Drawing.Color.Black
    Public FillStyle As HatchStyle
    Public rectRectangle As Rectangle

    ' Declare number enumerated values for a cube `boxState'
    Enum boxStateType
        None
        Selecbox
        ShowBox
    End Enum

    ' Declare a variable to hold the current `clsFillBox' object's state
    Public boxState As boxStateType = boxStateType.None


    Public Sub New()
        FilType = FillType.None
    End Sub

    Public Sub New(ByVal newColor As Color)
        backColor = newColor
        FilType = FillType.Solid
    End Sub

    Public Sub New(ByVal fStyle As HatchStyle)
        FillStyle = fStyle
        FilType = FillType.Hatch
    End Sub



    Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer, ByVal boxSize As Integer)

        rectRectangle = New Rectangle(x, y, boxSize, boxSize)

    End Sub


    ''' <summary>
    ''' None fills nothing, so the control background shows; every kind gets a black outline, which
    ''' GDI+ draws one pixel past the right and bottom edges.
    ''' </summary>
    Public Sub Draw(ByVal graphics As System.Drawing.Graphics)
        Dim br As Brush
        Dim Pen As Pen
        If FilType = FillType.Hatch Then
            br = New HatchBrush(FillStyle, foreColor, System.Drawing.Color.Black)


            graphics.FillRectangle(br, rectRectangle)
            br.Dispose()
        ElseIf FilType = FillType.Solid Then
            br = New SolidBrush(backColor)


            graphics.FillRectangle(br, rectRectangle)
            br.Dispose()
        End If
        Pen = New Pen(System.Drawing.Color.Black)
        graphics.DrawRectangle(Pen, rectRectangle)
        Pen.Dispose()

    End Sub
End Class

''' <summary>
''' A solid color swatch; clrColor is read when it is picked and replaced by the right-click dialog.
''' </summary>
Public Class clsColorBox

    Public clrColor As System.Drawing.Color = System.Drawing.Color.Black
    Public rectRectangle As Rectangle

    ' Declare number enumerated values for a cube `boxState'
    Enum boxStateType
        None
        Selecbox
        ShowBox
    End Enum

    ' Declare a variable to hold the current `clsColorBox' object's state
    Public boxState As boxStateType = boxStateType.None


    Public Sub New(ByVal newColor As Color)
        clrColor = newColor
    End Sub


    Public Sub SetPosition(ByVal x As Integer, ByVal y As Integer, ByVal boxSize As Integer)

        rectRectangle = New Rectangle(x, y, boxSize, boxSize)

    End Sub

    ''' <summary>
    ''' Fills with clrColor, outlines in black and disposes each brush and pen once drawn.
    ''' </summary>
    Public Sub Draw(ByVal graphics As System.Drawing.Graphics)

        Dim br As Brush = New SolidBrush(clrColor)


        graphics.FillRectangle(br, rectRectangle)
        br.Dispose()

        Dim Pen As Pen = New Pen(System.Drawing.Color.Black)
        graphics.DrawRectangle(Pen, rectRectangle)
        Pen.Dispose()

    End Sub
End Class
End Namespace
