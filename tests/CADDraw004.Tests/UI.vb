Imports System.Reflection

''' <summary>
''' Reaches frmMain's own controls and handlers, which are Friend or Private, and answers the
''' modal dialogs (InputBox, MsgBox, frmFileSearch, ...) that a handler opens.
''' </summary>
Friend Module UI
    Private Const Flags As BindingFlags = BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Instance

    Public Function [Get](ByVal o As Object, ByVal name As String) As Object
        Dim p As PropertyInfo = o.GetType().GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(o, Nothing)
        Return o.GetType().GetField(name, Flags).GetValue(o)
    End Function

    Public Sub [Set](ByVal o As Object, ByVal name As String, ByVal value As Object)
        o.GetType().GetField(name, Flags).SetValue(o, value)
    End Sub

    Public Function [Call](ByVal o As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        For Each m As MethodInfo In o.GetType().GetMethods(Flags)
            If m.Name = name AndAlso m.GetParameters().Length = args.Length Then Return m.Invoke(o, args)
        Next
        Throw New MissingMethodException(name)
    End Function

    ''' <summary>Clicks the toolbar button with this Tag.</summary>
    Public Sub Tool(ByVal frm As Form, ByVal sTag As String)
        Dim bar As ToolBar = [Get](frm, "ToolBar1")
        For Each b As ToolBarButton In bar.Buttons
            If sTag.Equals(b.Tag) Then [Call](frm, "ToolBar1_ButtonClick", bar, New ToolBarButtonClickEventArgs(b))
        Next
    End Sub

    ''' <summary>
    ''' The folder the program opens from its own command line (under the test host that line holds
    ''' the host's arguments): made under a fresh working folder, so the start finds it.
    ''' </summary>
    Public Function StartFolder() As String
        Dim sWork As String = Path.Combine(Path.GetTempPath(), "caddraw" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(sWork)
        Environment.CurrentDirectory = sWork
        Dim sArg As String = Command().Trim.Trim(""""c)
        ' 007 reads Dir("") at start, which gives Nothing in a folder without files.
        File.WriteAllText(Path.Combine(sWork, "command.txt"), sArg)
        If sArg.Length = 0 Then Return Nothing
        Return Directory.CreateDirectory(Path.Combine(sWork, sArg)).FullName
    End Function

    ''' <summary>
    ''' Takes the board's shared controls off their window before it closes: 010 keeps one drawing
    ''' board per process, which the next window of the same test run takes again.
    ''' </summary>
    Public Sub Detach()
        For Each t As Type In GetType(ClassGraphics.CAD).Assembly.GetTypes()
            For Each f As FieldInfo In t.GetFields(BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.Static)
                If GetType(Control).IsAssignableFrom(f.FieldType) AndAlso f.GetValue(Nothing) IsNot Nothing Then CType(f.GetValue(Nothing), Control).Parent = Nothing
            Next
        Next
    End Sub

    Public Sub Release(ByVal frm As Form)
        Detach()
        If Not frm.IsDisposed Then frm.Dispose()
    End Sub

    ''' <summary>A new empty folder.</summary>
    Public Function NewFolder() As String
        Return Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "caddraw" & Guid.NewGuid().ToString("N"))).FullName
    End Function
End Module

''' <summary>
''' Answers, in order, the modal dialogs opened while it lives: a String is typed into an input box,
''' chosen as the folder of frmFileSearch or names the message box button (Yes, No, OK); Nothing
''' cancels; an Action(Of Form) does its own answer. Seen keeps each dialog's text.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Public ReadOnly Seen As New List(Of String)
    Private ReadOnly replies As Queue(Of Object)
    Private WithEvents tmr As New Timer With {.Interval = 50}

    Public Sub New(ByVal ParamArray answers() As Object)
        replies = New Queue(Of Object)(answers)
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            If Not f.Modal OrElse Not f.Visible OrElse f.DialogResult <> DialogResult.None Then Continue For
            Dim sText As String = f.Text
            Dim fi As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then sText = fi.GetValue(f)
            For Each c As Control In f.Controls
                If TypeOf c Is Label Then sText &= " " & c.Text
            Next
            Seen.Add(sText)
            Dim reply As Object = If(replies.Count > 0, replies.Dequeue(), Nothing)
            Dim box As TextBox = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If TypeOf reply Is Action(Of Form) Then
                CType(reply, Action(Of Form))(f)
            ElseIf reply Is Nothing Then
                f.DialogResult = DialogResult.Cancel
            ElseIf f.GetType().Name = "frmFileSearch" Then
                UI.Get(f, "DirListBox1").Path = reply
                f.DialogResult = DialogResult.OK
            ElseIf box IsNot Nothing Then
                box.Text = reply
                f.DialogResult = DialogResult.OK
            Else
                f.DialogResult = [Enum].Parse(GetType(DialogResult), reply)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
    End Sub
End Class
