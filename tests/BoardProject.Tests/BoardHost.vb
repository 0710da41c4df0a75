Imports System.Reflection
Imports BoardProject

''' <summary>
''' Plays the host: one BoardControl on a shown form (the part keeps its model in module statics,
''' so the tests share it and run one after another), and the user's clicks, sent through the
''' control's own handlers.
''' </summary>
Public Module BoardHost
    Private mBoard As BoardControl

    Public Function NewBoard() As BoardControl
        If mBoard Is Nothing Then
            ' The control loads its cursors from beside the program, which here is the test host.
            Dim binDir As String = AppDomain.CurrentDomain.BaseDirectory
            For Each cur As String In IO.Directory.GetFiles(binDir, "*.cur")
                Dim target As String = IO.Path.Combine(Application.StartupPath, IO.Path.GetFileName(cur))
                If Not IO.File.Exists(target) Then IO.File.Copy(cur, target)
            Next
            Dim f As New Form With {.Size = New Size(1100, 760)}
            mBoard = New BoardControl With {.Dock = DockStyle.Fill}
            f.Controls.Add(mBoard)
            f.Show()
        End If
        mBoard.ClearTuYuans()
        CType(mBoard.Controls("cmboxBiLiChi"), ComboBox).SelectedItem = "1:30"
        Application.DoEvents()
        Return mBoard
    End Function

    Public Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {e})
    End Sub

    ''' <summary>A key typed into the control within c that has the focus, as its window gets it.</summary>
    Public Sub TypeKey(ByVal c As Control, ByVal key As Char)
        Do Until c.Focused
            Dim child As Control = c.Controls.Cast(Of Control)().FirstOrDefault(Function(x) x.ContainsFocus)
            If child Is Nothing Then Exit Do
            c = child
        Loop
        Dim m As Message = Message.Create(c.Handle, &H102, New IntPtr(AscW(key)), IntPtr.Zero)
        c.GetType().GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, New Object() {m})
        Application.DoEvents()
    End Sub

    ''' <summary>A mouse move and press on the canvas at client point (x, y).</summary>
    Public Sub Press(ByVal b As BoardControl, ByVal x As Integer, ByVal y As Integer, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Dim pic As Control = b.Controls("picDrawBoard")
        Raise(pic, "OnMouseMove", New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
        Raise(pic, "OnMouseDown", New MouseEventArgs(button, 1, x, y, 0))
        Raise(pic, "OnMouseUp", New MouseEventArgs(button, 1, x, y, 0))
    End Sub

    ''' <summary>Clicks the outlook-bar button with this caption.</summary>
    Public Sub Command(ByVal b As BoardControl, ByVal caption As String)
        For Each page As Control In b.Controls("C1OutBar1").Controls
            For Each bt As Control In page.Controls(0).Controls
                If bt.Text = caption Then CType(bt, Button).PerformClick() : Application.DoEvents() : Return
            Next
        Next
        Throw New ArgumentException(caption)
    End Sub

    ''' <summary>Clicks the top toolbar button with this Tag.</summary>
    Public Sub ToolButton(ByVal b As BoardControl, ByVal tag As String)
        Dim bar As ToolBar = b.Controls("ToolBarOp")
        For Each bt As ToolBarButton In bar.Buttons
            If tag.Equals(bt.Tag) Then Raise(bar, "OnButtonClick", New ToolBarButtonClickEventArgs(bt)) : Return
        Next
        Throw New ArgumentException(tag)
    End Sub

    ''' <summary>Runs act while answering the modal dialog it opens with answer.</summary>
    Public Sub WithDialog(ByVal act As Action, ByVal answer As Action(Of Form))
        Dim before As Integer = Application.OpenForms.Count
        Dim t As New Timer With {.Interval = 300}
        AddHandler t.Tick, Sub()
                               Dim f As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                               If f.Modal Then t.Stop() : answer(f)
                           End Sub
        t.Start()
        act()
        t.Stop()
    End Sub

    ''' <summary>Answers a file dialog with this path.</summary>
    Public Function FileAnswer(ByVal path As String) As Action(Of Form)
        Return Sub(f)
                   For Each c As Control In f.Controls
                       If TypeOf c Is ComboBox AndAlso c.Text = "" Then c.Text = path
                   Next
                   CType(f.AcceptButton, Button).PerformClick()
               End Sub
    End Function

    Public Function Find(ByVal parent As Control, ByVal text As String) As Control
        For Each c As Control In parent.Controls
            If c.Text = text Then Return c
            Dim r As Control = Find(c, text)
            If r IsNot Nothing Then Return r
        Next
        Return Nothing
    End Function
End Module
