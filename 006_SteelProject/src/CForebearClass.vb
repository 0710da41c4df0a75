' Holds program-wide default settings as Shared fields, one value per grade 1 to 4 for each
' setting, plus common values and a single CSteelLib instance. Every reader and writer shares
' these values for the life of the process, so assigning one changes it for all later callers.
' Also declares plain data holders: CRouW, CLine with two Long endpoints and drawing attributes,
' and CLineTxtInfo, which groups lines, texts and data in untyped collections.
Option Strict Off
Option Explicit On

Imports System.Math

Public Class CForebearClass
    ''' <summary>
    ''' Const copy of System.Math.PI, so callers can write CForebearClass.PI without importing
    ''' System.Math themselves.
    ''' </summary>
    Public Const PI As Double = System.Math.PI

    Public Shared sngGrade1WDia As Single = 2.5
    Public Shared sngGrade2WDia As Single = 4
    Public Shared sngGrade3WDia As Single = 5
    Public Shared sngGrade4WDia As Single = 5

    Public Shared sngGrade1PZLen As Single = 3
    Public Shared sngGrade2PZLen As Single = 3
    Public Shared sngGrade3PZLen As Single = 3
    Public Shared sngGrade4PZLen As Single = 3

    Public Shared sngGrade1HookPZlen As Single = 10
    Public Shared sngGrade2HookPZlen As Single = 10
    Public Shared sngGrade3HookPZlen As Single = 10
    Public Shared sngGrade4HookPZlen As Single = 10

    ''' <summary>
    ''' Grade 1 starts at 0 here, while grades 2 to 4 start at 9000.
    ''' </summary>
    Public Shared sngGrade1CutLen As Single = 0
    Public Shared sngGrade2CutLen As Single = 9000
    Public Shared sngGrade3CutLen As Single = 9000
    Public Shared sngGrade4CutLen As Single = 9000

    Public Shared sngGrade1SplitDia As Single = 12
    Public Shared sngGrade2SplitDia As Single = 22
    Public Shared sngGrade3SplitDia As Single = 22
    Public Shared sngGrade4SplitDia As Single = 22

    Public Shared iGrade1ConType As Integer = 1
    Public Shared iGrade2ConType As Integer = 2
    Public Shared iGrade3ConType As Integer = 2
    Public Shared iGrade4ConType As Integer = 5


    Public Shared sngGrade1BndMlt As Single = 24
    Public Shared sngGrade2BndMlt As Single = 36
    Public Shared sngGrade3BndMlt As Single = 42
    Public Shared sngGrade4BndMlt As Single = 36
    Public Shared sngGrade1WldMlt As Single = 0
    Public Shared sngGrade2WldMlt As Single = 0
    Public Shared sngGrade3WldMlt As Single = 0
    Public Shared sngGrade4WldMlt As Single = 0
    Public Shared sngGrade1MchMlt As Single = 0
    Public Shared sngGrade2MchMlt As Single = 0
    Public Shared sngGrade3MchMlt As Single = 0
    Public Shared sngGrade4MchMlt As Single = 0

    Public Shared iGrade1BarshpType As Integer = 1
    Public Shared iGrade2BarshpType As Integer = 2
    Public Shared iGrade3BarshpType As Integer = 2
    Public Shared iGrade4BarshpType As Integer = 2

    '保护层厚度及受力与构造筋直径情况下的受力筋配筋面积
    Public Shared bytComSesGrade As Byte = 2
    ''' <summary>
    ''' Byte field, so any value assigned to it must lie in 0 to 255.
    ''' </summary>
    Public Shared bytComConGrade As Byte = 30
    Public Shared sngComkCoat As Single = 1
    Public Shared sngComkDisturb As Single = 1
    Public Shared iComLenUnit As Integer = 1


    ''' <summary>
    ''' The Shared field initializers create this once, before the class's first Shared member is
    ''' used, and every caller then works with that same instance.
    ''' </summary>
    Public Shared CSteelLib As CSteelLib = New CSteelLib

End Class

Public Class CRouW
    Public sngDia As Single
    Public RouW As Single
End Class
<System.Serializable()> Public Class CLine
    Public iFlag As Integer
    Public lX1 As Long
    Public lY1 As Long
    Public lX2 As Long
    Public lY2 As Long
    Public iR As Integer
    Public lLinColor As System.Drawing.Color
    Public iStyle As Integer
    ''' <summary>
    ''' New instances default to Red; the other fields keep their type defaults of 0.
    ''' </summary>
    Sub New()
        lLinColor = System.Drawing.Color.Red
    End Sub
End Class


<System.Serializable()> Public Class CLineTxtInfo
    Public sCode As String
    Public sVar As String = "1.0"

    Public sUseCode As String
    Public bytTurn As Byte
    Public iLineNo As Integer
    Public lIndLine As Long
    Public iTextNo As Integer
    Public lIndText As Long
    Public sGeoFormula As String
    Public sActFormula As String

    ''' <summary>
    ''' These are untyped lists, so the class can only be serialized if every element stored in them
    ''' is itself serializable.
    ''' </summary>
    Public CLines As New ArrayList
    Public CTexts As New ArrayList

    Public arrData1 As New Hashtable
    Public arrData2 As New ArrayList

End Class
