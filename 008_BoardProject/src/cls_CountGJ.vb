' Serializable cls_Base subclass exposing two parameterless public routines, CountGangJin and
' CountBuBanJin.
Imports BoardProject.Mdu_Data

<Serializable()> Public Class cls_CountGJ
    Inherits cls_Base

    Public Sub CountGangJin()

    End Sub

    Public Sub CountBuBanJin()

    End Sub


End Class
