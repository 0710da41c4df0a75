Public Class CFa
    Public iGrade As Integer
    ''' <summary>
    ''' Written as integer text and read back with CByte, so only 0 to 255 survives a save and
    ''' reload.
    ''' </summary>
    Public SteelFacade As Byte = 0 '0表示柱子 1表示墙面
    Public Fa As Single
End Class
Public Class CFt
    ''' <summary>
    ''' Getft matches values from DownHuNiTuNum to TopHuNiTuNum, with both ends included.
    ''' </summary>
    Public DownHuNiTuNum As Integer
    Public TopHuNiTuNum As Integer
    Public Ft As Single
End Class
Public Class CFy
    Public iGrade As Integer
    Public SteelFacade As Byte = 0
    Public Fy As Single
End Class
Public Class CInitSpan
    Inherits cls_ColumSpan
    Public sInitName As String = ""
End Class
