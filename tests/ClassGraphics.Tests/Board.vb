Imports System.Reflection
Imports ClassGraphics.ClassGraphics

' The board's state is all Shared (one CAD a process), so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One form holding one CAD, as 004 and 005 hold it, and the user's clicks and keys sent through
''' the controls' own On* methods.
''' </summary>
Friend Module Board
    Public Focused As New List(Of CDynamicText)
    Public ReadOnly Board1 As Global.ClassGraphics.CAD = Create()

    Private Function Create() As Global.ClassGraphics.CAD
        Dim f As New Form With {.Size = New Size(1000, 760)}
        Dim c As New Global.ClassGraphics.CAD With {.Dock = DockStyle.Fill}
        f.Controls.Add(c)
        f.Show()
        AddHandler c.cadDyTxt, Sub(t) Focused.Add(t)
        Return c
    End Function

    Public Sub Reset()
        Board1.Clear()
        CShared.HScrollBar1.Value = 0
        CShared.VScrollBar1.Value = 0
        Press("无操作")
        Focused.Clear()
    End Sub

    Public Sub Press(ByVal tip As String)
        For Each b As ToolBarButton In cGraphics.gToolbar.Buttons
            If b.ToolTipText = tip Then
                Raise(cGraphics.gToolbar, "OnButtonClick", New ToolBarButtonClickEventArgs(b))
                Return
            End If
        Next
        Throw New ArgumentException(tip)
    End Sub

    Public Sub Raise(ByVal target As Object, ByVal onName As String, ByVal e As EventArgs)
        Dim t As Type = target.GetType
        Dim m As MethodInfo = Nothing
        Do While m Is Nothing
            m = t.GetMethod(onName, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
            t = t.BaseType
        Loop
        m.Invoke(target, New Object() {e})
    End Sub

    Public Sub Mouse(ByVal onName As String, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left, Optional ByVal delta As Integer = 0)
        Raise(CShared.DrawBoard, onName, New MouseEventArgs(button, 1, x, y, delta))
    End Sub

    Public Sub Click(ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Mouse("OnMouseDown", x, y, button)
        Mouse("OnMouseUp", x, y, button)
    End Sub

    Public Sub Type(ByVal box As TextBox, ByVal text As String)
        box.Text = text
        Raise(box, "OnKeyDown", New KeyEventArgs(Keys.Enter))
    End Sub

    ''' <summary>Draws the board's elements the way the section pickers do, into a bitmap.</summary>
    Public Function Render() As Bitmap
        Dim bmp As New Bitmap(500, 400)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.Clear(Color.Black)
        CShared.DrawAll(g)
        g.Dispose()
        Return bmp
    End Function

    Public Function SamePicture(ByVal a As Bitmap, ByVal b As Bitmap) As Boolean
        For x As Integer = 0 To a.Width - 1
            For y As Integer = 0 To a.Height - 1
                If a.GetPixel(x, y) <> b.GetPixel(x, y) Then Return False
            Next
        Next
        Return True
    End Function
End Module
