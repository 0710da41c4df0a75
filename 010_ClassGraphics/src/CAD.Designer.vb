<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CAD
    Inherits System.Windows.Forms.UserControl

    'UserControl ghi đè dispose để dọn dẹp danh sách thành phần.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList

    'Yêu cầu của trình thiết kế Windows Forms
    Private components As System.ComponentModel.IContainer

    'Chú ý: Thủ tục sau đây được yêu cầu bởi Trình thiết kế Windows Forms
    'Có thể được sửa đổi bằng cách sử dụng Trình thiết kế Windows Forms.  
    'Không sửa đổi nó bằng cách sử dụng trình soạn thảo mã.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(CAD))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'CAD
        '
        Me.AutoScroll = True
        Me.Name = "CAD"
        Me.Size = New System.Drawing.Size(320, 176)

    End Sub

End Class
