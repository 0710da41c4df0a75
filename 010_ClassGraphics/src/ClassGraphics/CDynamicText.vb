' Represents a text element whose displayed string and outline path are rebuilt on each Draw. Draw
' first paints BackRect, the padded bounds of the previous path, in BackColor. It then rebuilds
' the path at the position less the scroll and draws either Content or, in the debug view,
' sDebugText. PickTwo tests a view point against that same rectangle, so hit testing follows the
' most recent Draw. Before serialization KeepFontName saves the font family's name; after loading,
' CreateGrapPath restores the family and the path, and it must run before Draw or PickTwo.
Imports System
Imports System.Drawing
Imports Microsoft.VisualBasic.ControlChars
Imports ClassGraphics.ClassGraphics.CElement
Namespace ClassGraphics
<Serializable()> Public Class CDynamicText
    Inherits CElement

    Private mIndex As Integer
    Private mPosition As PointF
    Private mContent As String
    <NonSerialized()> Private mFontName As FontFamily
    ' FontFamily can't be serialized: its name is kept for CreateGrapPath.
    Private mFontFamilyName As String
    Private mStyle As FontStyle
    Private mSize As Single
    ''' <summary>
    ''' Built in board coordinates by the constructors and in view coordinates by Draw.
    ''' </summary>
    <NonSerialized()> Private mDynamicTextGrapPath As New Drawing2D.GraphicsPath
    ''' <summary>
    ''' Variable name (e.g. "L1"), value shown in the debug view, kind (0 text, 1 formula, 2 bar
    ''' spec), help text and the data groups (CInitData keyed by group name).
    ''' </summary>
    Public sName As String
    Public sDebugText As String
    Public iType As Integer
    Public ContentHelp As String
    Public arrInitData As New Hashtable

    ''' <summary>
    ''' NonSerialized keeps handlers out of the saved data, so a loaded element has none until they
    ''' are attached again.
    ''' </summary>
    <NonSerialized()> Public Event GetFocus(ByRef sender As Object)
    Public Overrides ReadOnly Property GPath() As System.Drawing.Drawing2D.GraphicsPath
        Get
            GPath = mDynamicTextGrapPath
        End Get
    End Property
    Public Property Index() As Integer
        Get
            Index = mIndex
        End Get

        Set(ByVal Value As Integer)
            mIndex = Value
        End Set
    End Property
    Public Property Position() As PointF
        Get
            Position = mPosition
        End Get
        Set(ByVal Value As PointF)
            mPosition = Value
        End Set
    End Property
    Public Property Content() As String
        Get
            Content = mContent
        End Get
        Set(ByVal Value As String)
            mContent = Value
        End Set
    End Property
    Public Property FontName() As FontFamily
        Get
            FontName = mFontName
        End Get
        Set(ByVal Value As FontFamily)
            mFontName = Value
        End Set
    End Property
    Public Property Style() As FontStyle
        Get
            Style = mStyle
        End Get
        Set(ByVal Value As FontStyle)
            mStyle = Value
        End Set
    End Property
    Public Property Size() As Single
        Get
            Size = mSize
        End Get
        Set(ByVal Value As Single)
            mSize = Value
        End Set
    End Property
    Public ReadOnly Property BackRect() As Rectangle
        Get
            ' Path bounds padded by 10 px left and right and 5 px top and bottom: bounds
            ' (100,50,40,20) give the rectangle (90,45,60,30).
            Return New Rectangle(CInt(mDynamicTextGrapPath.GetBounds.X - 10), CInt(mDynamicTextGrapPath.GetBounds.Y - 5), CInt(mDynamicTextGrapPath.GetBounds.Width + 20), CInt(mDynamicTextGrapPath.GetBounds.Height + 10))
        End Get
    End Property

    Sub New()
        ' Defaults: one space, size 20, regular style, at the board origin.
        mContent = " "
        mSize = 20
        mFontName = New FontFamily("宋体")
        mPosition = New PointF(0, 0)
        mStyle = 0
        Dim s As New StringFormat(StringFormatFlags.NoWrap)
        ' NoWrap keeps the string on one line, as Draw does.
        mDynamicTextGrapPath.AddString(mContent, mFontName, CInt(mStyle), mSize, mPosition, s)

    End Sub

    Sub New(ByVal str As String, ByVal aPos As PointF)
        ' This overload uses size 15 and regular style.
        mSize = 15
        mFontName = New FontFamily("宋体")
        mStyle = 0
        mContent = str
        mPosition = aPos
        Dim s As New StringFormat(StringFormatFlags.NoWrap)
        mDynamicTextGrapPath.AddString(mContent, mFontName, CInt(mStyle), mSize, mPosition, s)


    End Sub
    Sub New(ByVal str As String, ByVal f As FontFamily, ByVal size As Single, ByVal aPos As PointF, ByVal sty As FontStyle)

        mContent = str
        mFontName = f
        mSize = size
        mPosition = aPos
        mStyle = sty
        Dim s As New StringFormat(StringFormatFlags.NoWrap)
        mDynamicTextGrapPath.AddString(mContent, mFontName, CInt(mStyle), mSize, mPosition, s)


    End Sub
    Sub New(ByVal text As CDynamicText)
        ' Copies only the text attributes; sName, sDebugText, iType, ContentHelp and arrInitData
        ' are not copied, and the FontFamily object is shared with the source.
        With text
            mContent = .Content
            mFontName = .FontName
            mPosition = .Position
            mSize = .Size
            mStyle = .Style
        End With
        Dim s As New StringFormat(StringFormatFlags.NoWrap)
        mDynamicTextGrapPath.AddString(mContent, mFontName, CInt(mStyle), mSize, mPosition, s)
    End Sub
   
    <System.Runtime.Serialization.OnSerializing()> Private Sub KeepFontName(ByVal context As System.Runtime.Serialization.StreamingContext)
        ' Runs just before serialization, so the family name is saved with the object.
        mFontFamilyName = mFontName.Name
    End Sub

    Public Sub CreateGrapPath()
        ' A family is missing only on a loaded element, and it is then created from the saved
        ' name.
        If mFontName Is Nothing Then mFontName = New FontFamily(mFontFamilyName)
        mDynamicTextGrapPath = New Drawing2D.GraphicsPath
        ' A Nothing content is built as an empty string.
        mDynamicTextGrapPath.AddString(IIf(mContent Is Nothing, "", mContent), mFontName, CInt(mStyle), mSize, mPosition, New StringFormat(StringFormatFlags.NoWrap))
    End Sub

    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, ByVal aDrawMode As CElement.GraphicDrawMode, ByVal x As Long, ByVal y As Long)
        Dim gPos As PointF = New PointF(mPosition.X - x, mPosition.Y - y)
        Dim aFont As Font
        Dim p As Pen
        Dim aBrush As SolidBrush
        Dim aColor As Color
        Dim aSize As Integer
        Dim aStyle As Drawing2D.DashStyle
        Dim PSetting() As Object
        PSetting = DrawSetting(aDrawMode)
        aColor = CType(PSetting(0), Color)
        aSize = PSetting(1)
        aStyle = PSetting(2)
        p = New Pen(aColor, aSize)
        aBrush = New SolidBrush(aColor)
        Dim Sf As New StringFormat(StringFormatFlags.NoWrap)
        aFont = New Font(mFontName, mSize, mStyle, GraphicsUnit.Pixel)
        ' Paints the previous path's padded bounds in BackColor before the path is replaced,
        ' erasing the old text.
        g.FillRectangle(New SolidBrush(BackColor), BackRect)
        mDynamicTextGrapPath = New Drawing2D.GraphicsPath
        ' The debug view (blnDrawState) shows sDebugText in place of Content.
        Dim sShow As String = IIf(CShared.blnDrawState Or CSharedSect.blnDrawState, sDebugText, mContent)
        ' A Nothing text is passed as an empty string so the path can still be built.
        mDynamicTextGrapPath.AddString(IIf(sShow Is Nothing, "", sShow), FontName, CInt(mStyle), mSize, gPos, Sf)
        g.DrawString(sShow, aFont, aBrush, gPos.X, gPos.Y, Sf)
        aFont.Dispose()
        Sf.Dispose()
        aBrush.Dispose()
        p.Dispose()
    End Sub

    ''' <summary>
    ''' Checks apos against BackRect and raises GetFocus before returning True. apos is a view
    ''' point (board point less the scroll), the coordinates Draw builds the path in.
    ''' </summary>
    Public Function PickTwo(ByVal apos As PointF) As Boolean
        ' BackRect comes from the last path built; for an element not yet drawn, that path lies at
        ' its board position.
        Dim r As Region
        r = New Region(BackRect)
        If r.IsVisible(apos) Then
            RaiseEvent GetFocus(Me)
            Return True
        End If
        Return False
    End Function
    Public Overrides Sub Fill(ByRef g As System.Drawing.Graphics)

    End Sub

    Public Overrides Sub Move(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal desPos As System.Drawing.PointF)
        Dim deltaX As Single = desPos.X - basePos.X
        Dim deltaY As Single = desPos.Y - basePos.Y
        ' Position moves by the drag vector, then the element redraws as selected, which rebuilds
        ' the path at the new place.
        mPosition.X = mPosition.X + deltaX
        mPosition.Y = mPosition.Y + deltaY
        Me.Draw(g, GraphicDrawMode.Selected, CLng(HScrollBar1.Value), CLng(VScrollBar1.Value))
    End Sub

    Public Overrides Sub Rotate(ByRef g As System.Drawing.Graphics, ByVal basePos As System.Drawing.PointF, ByVal aAngle As System.Single)

    End Sub

    Public Overrides Sub Scale(ByRef g As System.Drawing.Graphics, ByVal sx As Single, ByVal sy As Single)

    End Sub
End Class
End Namespace
