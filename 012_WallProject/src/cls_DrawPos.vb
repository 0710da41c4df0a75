''' <summary>
''' Holds one drawing position as three Long values: X, Y and Deep.
''' </summary>
Public Class cls_DrawPos
    Public X As Long        '绘图坐标位置
    Public Y As Long
    Public Deep As Long
End Class
