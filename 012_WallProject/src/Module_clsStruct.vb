Option Strict Off
Option Explicit On
Imports FLP = FPDTCLib.httpint
Imports System.Windows.Forms
Public Class clsSectCompInif
    Public sName As String '小标题名
    ''' <summary>
    ''' Untyped list; with Option Strict Off, a wrong element type fails only when read late-bound.
    ''' </summary>
    Public arrSectTypeInif As New ArrayList    '节点
    Public Sub New()
        MyBase.New()
        sName = ""
    End Sub
End Class
Public Class clsSectTypeInif
    Public sName As String 'clsSectNameInif的小标题名
    Public arrSectNameInif As New ArrayList   '节点元素
    Public Sub New()
        MyBase.New()
        sName = ""
    End Sub
End Class
Public Class clsSectNameInif
    Public sName As String '对应的模式对话框名
    Public sFilePath As String '对应的ocx文件路径
    ''' <summary>
    ''' Stays Nothing until assigned; only the strings start empty.
    ''' </summary>
    Public image As System.Drawing.Image
    Public Sub New()
        MyBase.New()
        sName = ""
        sFilePath = ""
    End Sub
End Class
''' <summary>
''' Node types of a storey's top and bottom ends, the codes of WallControl.GetNodeTypeString
''' (2 and 3 are the two changed-section middle types).
''' </summary>
Public Enum e_NodeType
    Still = 1
    HeChi = 4
    Basement = 5
    PaoMaBoard = 6
End Enum
