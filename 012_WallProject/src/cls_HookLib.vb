' Wraps a ctlCompEdit control. ShowHookLib clears the control and shows a component library file
' in it. The SetHookData overloads push named text values into the control and refresh it after
' each call. SetCtlCompEdit swaps in a caller's control, and every later call works on that
' control.
Imports SteelProject
Imports CompEditControl
Public Class cls_HookLib
    Public lCompID As Long
    Public lSpanNo As Integer
    Public CurExeDir As String = System.Reflection.Assembly.GetExecutingAssembly().Location
    Public ctlHookEdit As New ctlCompEdit
    Public Enum DirOrFile
        iDir = 1
        iFile = 2
    End Enum

    ''' <summary>
    ''' Replaces the control created with the field, so later calls act on the caller's instance.
    ''' </summary>
    Public Sub SetCtlCompEdit(ByRef ctlCompEdit As ctlCompEdit)
        ctlHookEdit = ctlCompEdit
    End Sub

    Public Sub ShowHookLib(ByVal sLibName As String)
        Dim sLibFileName As String
        ctlHookEdit.Clear()
        If sLibName Is Nothing Then
            Exit Sub
        Else
            ' When sLibName is not itself an existing file, it becomes a path under CompLib in the
            ' assembly folder with "_8.CLIB" appended, so "Hook" maps to that folder's
            ' CompLib\Hook_8.CLIB.
            sLibFileName = GetDirOrFile(CurExeDir, DirOrFile.iDir) & "\CompLib\" & sLibName & "_8.CLIB"
            If Dir(sLibName).Length <= 0 Then
                ctlHookEdit.ShowCompDebug(sLibFileName)
            Else
                ctlHookEdit.ShowCompDebug(sLibName)
            End If
            ctlHookEdit.Refresh()
        End If
    End Sub

    Public Sub Clear()
        ctlHookEdit.Clear()
    End Sub

    Public Sub SetHookData(ByVal arrDy As Hashtable)
        Dim dData As String
        Dim dyName As String
        Dim dyKey As Object
        ' Each key and value is passed through as text, and the control is refreshed once after
        ' all of them are set.
        For Each dyKey In arrDy.Keys
            dData = arrDy.Item(dyKey)
            dyName = dyKey
            ctlHookEdit.SetDyTextData(dyName, dData)
        Next
        ctlHookEdit.Refresh()
    End Sub

    Public Sub SetHookData(ByVal DyName As String, ByVal dyData As String)
        ctlHookEdit.SetDyTextData(DyName, dyData)
        ctlHookEdit.Refresh()
    End Sub

    ''' <summary>
    ''' Uses the same logic as GetDirOrFile in cls_CountPara: iDir gives the folder before the last
    ''' separator, and iFile gives the name without its extension.
    ''' </summary>
    Public Function GetDirOrFile(ByVal sDirFile As String, ByVal iType As DirOrFile) As String
        Dim disName As String = ""
        Dim iptr As Integer
        iptr = InStrRev(sDirFile.Replace("/", "\"), "\", -1, CompareMethod.Text)
        If iptr <= 0 Then Return ""
        If iType = DirOrFile.iDir Then
            Return Mid(sDirFile, 1, iptr - 1)
        End If
        disName = Mid(sDirFile, iptr + 1, sDirFile.Length - iptr)
        Dim iDotPtr As Integer = InStrRev(sDirFile, ".", -1, CompareMethod.Text)
        If iDotPtr <= iptr Then Return disName
        Return Mid(sDirFile, iptr + 1, iDotPtr - iptr - 1)
    End Function
End Class
