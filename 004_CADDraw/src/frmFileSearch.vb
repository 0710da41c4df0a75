''' <summary>
''' The folder dialog that both editors open with Ctrl+O (here for the VB6 DirListBox, which is not
''' to be had). It starts at the folder of the given path; DirListBox1.Path is the chosen folder.
''' </summary>
Public Class frmFileSearch
    Inherits System.Windows.Forms.Form

    Friend WithEvents DirListBox1 As New DirListBox
    Private btnOK As New Button
    Private btnCancel As New Button

    Public Sub New(ByVal sStartPath As String)
        MyBase.New()
        Text = "选择路径"
        ClientSize = New Size(320, 360)
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        DirListBox1.SetBounds(8, 8, 304, 310)
        btnOK.SetBounds(150, 326, 75, 26)
        btnOK.Text = "确定"
        btnOK.DialogResult = DialogResult.OK
        btnCancel.SetBounds(236, 326, 75, 26)
        btnCancel.Text = "取消"
        btnCancel.DialogResult = DialogResult.Cancel
        AcceptButton = btnOK
        CancelButton = btnCancel
        Controls.AddRange(New Control() {DirListBox1, btnOK, btnCancel})
        If IO.File.Exists(sStartPath) Then sStartPath = IO.Path.GetDirectoryName(sStartPath)
        DirListBox1.Path = IO.Path.GetFullPath(sStartPath)
    End Sub

    ''' <summary>
    ''' Lists the chain of folders down to Path, then its subfolders; a double-click opens one.
    ''' </summary>
    Public Class DirListBox
        Inherits ListBox

        Private sPath As String = ""

        Public Property Path() As String
            Get
                Return sPath
            End Get
            Set(ByVal Value As String)
                sPath = Value.TrimEnd(IO.Path.DirectorySeparatorChar)
                If sPath = "" Then sPath = IO.Path.GetPathRoot(Value)
                Items.Clear()
                Dim oDir As IO.DirectoryInfo = New IO.DirectoryInfo(sPath)
                Do While oDir IsNot Nothing
                    Items.Insert(0, oDir.FullName)
                    oDir = oDir.Parent
                Loop
                SelectedIndex = Items.Count - 1
                Dim arrSub() As String = IO.Directory.GetDirectories(sPath)
                Array.Sort(arrSub)
                Items.AddRange(arrSub)
            End Set
        End Property

        Protected Overrides Sub OnDoubleClick(ByVal e As EventArgs)
            If SelectedItem IsNot Nothing Then Path = SelectedItem
            MyBase.OnDoubleClick(e)
        End Sub
    End Class
End Class
