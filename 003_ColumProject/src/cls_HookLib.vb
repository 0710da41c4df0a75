' Drives a CompEditControl.ctlCompEdit: a caller may hand over its own control, load a component
' library file into it, then fill named text fields. Both ShowHookLib and SetHookData refresh the
' control after they change it. A library name is used as given when that file exists; otherwise
' it is looked up under CompLib beside the assembly.
Imports CompEditControl.ctlCompEdit
Imports CompEditControl.GridStructDef

Imports Unit
Imports Section
Imports UserSubject

Public Class cls_HookLib
    Public lCompID As Long
    Public lSpanNo As Integer
    Public CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Public ctlHookEdit As New CompEditControl.ctlCompEdit
    ''' <summary>
    ''' Replaces the control created by the field initializer, so later calls act on the caller's
    ''' control.
    ''' </summary>
    Public Sub SetCtlCompEdit(ByRef ctlCompEdit As CompEditControl.ctlCompEdit)
        ctlHookEdit = ctlCompEdit
    End Sub
    '显示挂钩型钢库
    Public Sub ShowHookLib(ByVal sLibName As String)
        ' Clearing comes before the Nothing check, so passing Nothing leaves the control empty.
        ctlHookEdit.Clear()
        If sLibName Is Nothing Then Exit Sub
        Dim sLib As String
        ' For example, "H1" becomes "<assembly dir>\CompLib\H1_7.CLIB".
        sLib = GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\CompLib\" & sLibName & "_7.CLIB"
        ' Dir returns a non-empty name when sLibName itself names an existing file, which is then
        ' shown directly; otherwise the built CompLib path is used.
        If Dir(sLibName, FileAttribute.Normal).Length > 0 Then ctlHookEdit.ShowCompDebug(sLibName) Else ctlHookEdit.ShowCompDebug(sLib)

        ctlHookEdit.Refresh()
    End Sub
    Public Sub Clear()
        ctlHookEdit.Clear()
    End Sub
    ''' <summary>
    ''' Each key names a text field and its value supplies the text, both converted implicitly to
    ''' strings. Refresh runs once after all entries.
    ''' </summary>
    Public Sub SetHookData(ByVal arrDy As Hashtable)
        Dim key As Object
        Dim sDy As String
        Dim sData As String
        For Each key In arrDy.Keys
            sData = arrDy.Item(key)
            sDy = key

            ctlHookEdit.SetDyTextData(sDy, sData)
        Next

        ctlHookEdit.Refresh()
    End Sub
    ''' <summary>
    ''' Sets one field and refreshes after that single change.
    ''' </summary>
    Public Sub SetHookData(ByVal DyName As String, ByVal dyData As String)


        ctlHookEdit.SetDyTextData(DyName, dyData)

        ctlHookEdit.Refresh()
    End Sub
    Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum
    ''' <summary>
    ''' Same splitting as cls_CountPara.GetDirOrFile; ShowHookLib uses it with iDir to get the
    ''' assembly's folder.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim i As Integer
        Dim iCur As Integer
        Dim sTmp As String
        sTmp = ""
        i = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If i <= 0 Then Return ""
        If iType = DirOrFile.iDir Then Return Mid(sDirFile, 1, i - 1)
        '文件名
        sTmp = Mid(sDirFile, i + 1, sDirFile.Length - i)
        '下面去掉文件名的后缀
        iCur = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        If iCur <= i Then Return sTmp
        Return Mid(sDirFile, i + 1, iCur - i - 1)

    End Function
End Class
