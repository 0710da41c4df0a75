Option Strict Off
Option Explicit On

Imports System
Imports System.Drawing
Imports System.Drawing.Graphics
Imports System.Drawing.Drawing2D
Imports Microsoft.VisualBasic.ControlChars
Imports Microsoft.Win32
Imports ClassGraphics
Imports AxMSHierarchicalFlexGridLib
Imports System.Math
Imports System.Data.OleDb

Partial Public Class frmMain
	Inherits System.Windows.Forms.Form

#Region " Windows 窗体设计器生成的代码 "
#End Region

End Class
