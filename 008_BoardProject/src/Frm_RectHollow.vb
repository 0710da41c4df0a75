' Keeps a list of rectangular opening sizes as comma-separated "key=value" strings and stores it
' in RectHollow.INI next to the executable. OnLoad reads the file, and the add and delete handlers
' change the list and write the file again. Any visibility change also writes the file. Picking an
' entry splits it into the size, offset and rotation text boxes. iShowMode chooses between a
' view-only layout and a dialog with OK and Cancel, and the button pressed is recorded in rbtn.
Option Strict Off
Option Explicit On 
Imports System.ComponentModel

Public Class Frm_RectHollow
    Inherits System.Windows.Forms.Form
    Public rbtn As Boolean = False
    ''' <summary>
    ''' OnLoad reads this, so it must be set before the form is first shown. A value of 1 hides OK
    ''' and Cancel; any other value shows them.
    ''' </summary>
    Public iShowMode As Integer = 1

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Closing is cancelled (a modal close goes on) and the window only hides, so the same
    ''' instance and its list survive to be shown again.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As CancelEventArgs)
        e.Cancel = Not Me.Modal

        Me.Hide()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ReadFile()


        If iShowMode = 1 Then
            btnOK.Hide()
            btnCancel.Hide()
            ' The height ends 20 pixels below the top edge of the buttons, so the space they take
            ' is cut away.
            Height = btnOK.Location.Y + 20
        Else
            btnOK.Show()
            btnCancel.Show()
            Height = btnOK.Location.Y + btnOK.Height + 25
        End If
        MyBase.OnLoad(e)
    End Sub

    Private Sub conAddHollow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim strHollow As String
        Dim sValues() As String
        Dim ss As String

        ss = InputBox("输入矩形洞口w、h,中间用','分开", "输入", "1000,1000") & ""
        If ss.Length <= 0 Then Exit Sub

        ' For example, "800,600" becomes "w=800,h=600", while "800" alone becomes "w=800". Val
        ' turns text that is not numeric into 0, so "abc" becomes "w=0".
        sValues = ss.Split(CChar(","))
        If sValues.GetLength(0) >= 1 Then
            strHollow = "w=" & Val(sValues(0))
        End If
        If sValues.GetLength(0) >= 2 Then strHollow = strHollow & ",h=" & Val(sValues(1))
        ltbHollow.Items.Add(strHollow)
        WriteFile()
    End Sub

    Private Sub conDelHollow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ltbHollow.Items.RemoveAt(ltbHollow.SelectedIndex)
        Catch ex As Exception

        End Try
        WriteFile()
    End Sub

    Private Sub ltbHollow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ltbHollow.SelectedIndexChanged
        Dim st As String
        Dim sValues() As String

        If ltbHollow.SelectedItem Is Nothing Then Exit Sub
        st = ltbHollow.SelectedItem : sValues = st.Split(CChar(","))
        ' Each part is split at '=' and the text after it is kept. For "w=800,h=600", width gets
        ' 800 and height gets 600, and dx, dy and rotation are cleared because the third to fifth
        ' parts are missing.
        If sValues.GetLength(0) >= 1 Then txtHollowW.Text = Val((st.Split(CChar(",")))(0).Split(CChar("="))(1)) Else txtHollowW.Text = ""
        If sValues.GetLength(0) >= 2 Then txtHollowH.Text = Val((st.Split(CChar(",")))(1).Split(CChar("="))(1)) Else txtHollowH.Text = ""

        If sValues.GetLength(0) >= 3 Then txtDx.Text = Val((st.Split(CChar(",")))(2).Split(CChar("="))(1)) Else txtDx.Text = ""
        If sValues.GetLength(0) >= 4 Then txtDy.Text = Val((st.Split(CChar(",")))(3).Split(CChar("="))(1)) Else txtDy.Text = ""

        If sValues.GetLength(0) >= 5 Then txtRotate.Text = Val((st.Split(CChar(",")))(4).Split(CChar("="))(1)) Else txtRotate.Text = ""

    End Sub
    Private Sub InforHollow()
        ltbHollow.Items.Clear()

        ltbHollow.Items.Insert(0, "w=100,h=100")
        ltbHollow.Items.Insert(1, "w=150,h=150")
        ltbHollow.Items.Insert(2, "w=200,h=200")
        ltbHollow.Items.Insert(3, "w=500,h=500")
        ltbHollow.Items.Insert(4, "w=1000,h=1000")
    End Sub
    Private Sub ReadFile()
        Dim f As System.IO.FileStream
        Dim sr As System.IO.StreamReader
        Dim i As Integer, iTmp As Integer
        Try
            ltbHollow.Items.Clear()
            ' The file's first line holds the item count, and one list entry follows on each later
            ' line. WriteFile produces this layout.
            f = New IO.FileStream(Application.StartupPath & "\RectHollow.INI", IO.FileMode.Open, IO.FileAccess.Read)
            sr = New IO.StreamReader(f)
            sr.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' Val gives 0 for an empty or non-numeric first line, so the loop adds no items.
            iTmp = Val(sr.ReadLine())
            For i = 1 To iTmp
                ltbHollow.Items.Insert(i - 1, sr.ReadLine())
            Next
            sr.Close()
            f.Close()
        Catch ex As Exception
            If Not sr Is Nothing Then sr.Close()
            If Not f Is Nothing Then f.Close()
            ' On any failure, such as a missing file, the list is cleared and refilled with the
            ' five default sizes, so items read before the error are dropped.
            InforHollow()
        End Try
    End Sub
    Private Sub WriteFile()
        Dim f As System.IO.FileStream
        Dim sw As System.IO.StreamWriter
        Dim strItem As String
        Dim list As String
        Try
            f = New IO.FileStream(Application.StartupPath & "\RectHollow.INI", IO.FileMode.OpenOrCreate, IO.FileAccess.Write)
            sw = New IO.StreamWriter(f)
            sw.BaseStream.Seek(0, IO.SeekOrigin.Begin)

            ' The count is written first so that ReadFile knows how many lines to read back. Write
            ' errors are ignored.
            sw.WriteLine(ltbHollow.Items.Count)
            For Each list In ltbHollow.Items
                strItem = list
                sw.WriteLine(strItem)
            Next
            sw.Close()
            f.Close()
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As System.EventArgs)
        MyBase.OnVisibleChanged(e)
        ' This runs on every show and hide, including the Hide in OnClosing, so the file is
        ' written again each time the window opens or closes.
        WriteFile()
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        Dim strHollow As String
        Dim sValues() As String
        Dim ss As String

        ss = InputBox("输入矩形洞口w、h,中间用','分开", "输入", "1000,1000") & ""
        If ss.Length <= 0 Then Exit Sub

        sValues = ss.Split(CChar(","))
        If sValues.GetLength(0) >= 1 Then
            strHollow = "w=" & Val(sValues(0))
        End If
        If sValues.GetLength(0) >= 2 Then strHollow = strHollow & ",h=" & Val(sValues(1))
        ltbHollow.Items.Add(strHollow)
        WriteFile()
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        Try
            ltbHollow.Items.Remove(ltbHollow.SelectedItem)
            ' After a removal, the first entry is selected. On an empty list, Item(0) throws, the
            ' catch absorbs it, and the file is still written.
            ltbHollow.SelectedItem = ltbHollow.Items.Item(0)

        Catch ex As Exception
        End Try
        WriteFile()
    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' rbtn repeats the dialog result for callers. Setting DialogResult closes a modal dialog,
        ' and OnClosing allows that close.
        rbtn = True
        DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        rbtn = False
        DialogResult = DialogResult.Cancel
    End Sub
End Class
