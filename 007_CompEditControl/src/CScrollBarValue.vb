''' <summary>
''' Serializable record of two X/Y pairs (pre and des) and an integer MaxIndex, with no behaviour of
''' its own.
''' </summary>
<Serializable()> Public Class CScrollBarValue
    Public preX As Long
    Public preY As Long
    Public desX As Long
    Public desY As Long
    Public MaxIndex As Integer
End Class
