' A Windows Forms dialog that keeps a list of circular hole entries such as "r=100,..." and stores
' them in CircleHollow.INI in the startup folder, as a count line followed by one entry per line.
' Loading fills the list box from that file, or from five default radii if reading throws. Add and
' Delete change the list and rewrite the file. Choosing an entry splits its comma-separated
' key=value fields into the radius, dx, dy and rotate boxes. iShowMode must be set before the
' first show, and rbtn reports OK or Cancel to the caller.
Imports System.IO

Public Class Frm_CircleHollow
    Inherits System.Windows.Forms.Form
    Public rbtn As Boolean = False
    Public iShowMode As Integer = 1 '1--操作单元洞口信息,其他--定义洞口信息

    ''' <summary>
    ''' Closing only hides the form (a modal close goes on), so the instance, its list and rbtn
    ''' survive for the next show, and OnLoad (and the file read) runs just once per instance.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        e.Cancel = Not Me.Modal
        Me.Hide()
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ReadFile()

        If iShowMode = 1 Then
            Me.btnOK.Hide()
            Me.btnCancel.Hide()

            ' In mode 1 the form is cut off just below the top of the hidden buttons, so it acts
            ' as a viewer with no button row.
            Me.Height = Me.btnOK.Location.Y + 20
        Else
            Me.btnOK.Show()
            Me.btnCancel.Show()

            ' This height includes the buttons plus a small margin.
            Me.Height = Me.btnOK.Location.Y + Me.btnOK.Height + 25
        End If
        MyBase.OnLoad(e)
    End Sub

    Private Sub ltbHollow_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ltbHollow.SelectedIndexChanged
        If Me.ltbHollow.SelectedItem Is Nothing Then Exit Sub

        Dim sItem As String = CStr(Me.ltbHollow.SelectedItem)
        Dim sParts() As String = sItem.Split(",")
        If sParts.GetLength(0) >= 1 Then
            ' Fields are read by position, not by key; for example, "r=150,dx=20" gives radius 150
            ' and dx 20, and clears dy and rotate.
            Me.txtHollowR.Text = Val(sItem.Split(",")(0).Split("=")(1))
        Else
            Me.txtHollowR.Text = ""
        End If

        If sParts.GetLength(0) >= 2 Then
            Me.txtDx.Text = Val(sItem.Split(",")(1).Split("=")(1))
        Else
            Me.txtDx.Text = ""
        End If

        If sParts.GetLength(0) >= 3 Then
            Me.txtDy.Text = Val(sItem.Split(",")(2).Split("=")(1))
        Else
            Me.txtDy.Text = ""
        End If

        If sParts.GetLength(0) >= 4 Then
            Me.txtRotate.Text = Val(sItem.Split(",")(3).Split("=")(1))
        Else
            Me.txtRotate.Text = ""
        End If
    End Sub

    Private Sub InforHollow()
        Me.ltbHollow.Items.Clear()
        Me.ltbHollow.Items.Add("r=100")
        Me.ltbHollow.Items.Add("r=150")
        Me.ltbHollow.Items.Add("r=200")
        Me.ltbHollow.Items.Add("r=500")
        Me.ltbHollow.Items.Add("r=1000")
    End Sub

    Private Sub ReadFile()
        Try
            Dim iHollowCount As Integer
            Dim i As Integer
            Dim sr As StreamReader

            Me.ltbHollow.Items.Clear()
            Using fsr As New FileStream(Application.StartupPath & "\CircleHollow.INI", FileMode.OpenOrCreate, FileAccess.Read)
            sr = New StreamReader(fsr)
            sr.BaseStream.Seek(0, 0)

            ' Only this many lines are read, so any extra lines after them are ignored.
            iHollowCount = Val(sr.ReadLine())
            For i = 1 To iHollowCount
                Me.ltbHollow.Items.Add(sr.ReadLine())
            Next

            ' Selecting the first item fires SelectedIndexChanged, which fills the text boxes; in
            ' mode 2 they hold the edited hole's own values.
            If iHollowCount >= 1 And iShowMode = 1 Then Me.ltbHollow.SelectedItem = Me.ltbHollow.Items(0)

            sr.Close()
            fsr.Close()
            End Using
        Catch ex As Exception
            ' Any read error replaces the list with built-in defaults, which are not written back
            ' here.
            InforHollow()
        End Try
    End Sub

    Private Sub WriteFile()
        Try
            Dim fsw As FileStream
            Dim sw As StreamWriter

            Dim itm As Object
            Dim sItem As String

            '将数据写入CircleHollow.INI中
            fsw = New FileStream(Application.StartupPath & "\CircleHollow.INI", FileMode.OpenOrCreate, FileAccess.Write)
            sw = New StreamWriter(fsw)
            ' The file is overwritten from the start without truncation, so an older, longer file
            ' can keep trailing lines; the count line keeps ReadFile from reading them.
            sw.BaseStream.Seek(0, 0)
            sw.WriteLine(Me.ltbHollow.Items.Count)
            For Each itm In Me.ltbHollow.Items
                sItem = CStr(itm)
                sw.WriteLine(sItem)
            Next
            sw.Close()
            fsw.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btAdd.Click
        ' Appending "" turns a null result into an empty string, so a cancelled prompt exits at
        ' the length check.
        Dim sHollow As String = InputBox("输入圆形洞口半径r", "输入", "100") & ""

        If sHollow.Length <= 0 Then Exit Sub

        ' Val keeps the leading number, so "120abc" is stored as "r=120" and "abc" as "r=0".
        sHollow = "r=" & Val(sHollow)
        Me.ltbHollow.Items.Add(sHollow)
        WriteFile()
    End Sub

    Private Sub btDel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btDel.Click
        Try
            Me.ltbHollow.Items.Remove(Me.ltbHollow.SelectedItem)
            ' If the list is now empty, this throws and the empty catch swallows it; the file is
            ' still rewritten below.
            Me.ltbHollow.SelectedItem = Me.ltbHollow.Items(0)

        Catch ex As Exception

        End Try
        WriteFile()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        rbtn = True
        ' Setting DialogResult ends a modal show, and OnClosing then only hides the form.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        rbtn = False
        Me.DialogResult = DialogResult.Cancel
    End Sub
End Class
