' Stand-in for Microsoft.VisualBasic.PowerPacks (the Visual Basic Power Packs line shapes): a container that
' covers its parent and draws its lines.
Namespace Microsoft.VisualBasic.PowerPacks

    ' Covers its parent's client area behind the other controls and draws its shapes there.
    Public Class ShapeContainer
        Inherits Control

        Private Const WM_NCHITTEST As Integer = &H84
        Private Const HTTRANSPARENT As Integer = -1
        ''' <summary>
        ''' Shapes is a Friend list of lines here, whereas the Power Packs container exposes a
        ''' public ShapeCollection.
        ''' </summary>
        Friend ReadOnly Shapes As New List(Of LineShape)

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            SetStyle(ControlStyles.Selectable, False)
            BackColor = Color.Transparent
            TabStop = False
            Dock = DockStyle.Fill
        End Sub

        Protected Overrides Sub OnParentChanged(e As EventArgs)
            MyBase.OnParentChanged(e)
            If Parent IsNot Nothing Then SendToBack()
        End Sub

        ' Mouse input passes to whatever lies below (honoured where the windowing layer supports it).
        Protected Overrides Sub WndProc(ByRef m As Message)
            If m.Msg = WM_NCHITTEST Then
                m.Result = New IntPtr(HTTRANSPARENT)
                Return
            End If
            MyBase.WndProc(m)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In Shapes
                ' Each line is drawn solid and one pixel wide, since this LineShape has no
                ' BorderWidth or BorderStyle, unlike the Power Packs one.
                Using p As New Pen(s.BorderColor)
                    e.Graphics.DrawLine(p, s.StartPoint, s.EndPoint)
                End Using
            Next
        End Sub
    End Class

    ' A straight line drawn by the ShapeContainer it belongs to.
    Public Class LineShape
        Inherits Component

        Private _parent As ShapeContainer
        Private _borderColor As Color = SystemColors.WindowText
        Private _start As Point
        Private _end As Point

        Public Property Parent As ShapeContainer
            Get
                Return _parent
            End Get
            Set(value As ShapeContainer)
                If value Is _parent Then Return
                If _parent IsNot Nothing Then _parent.Shapes.Remove(Me) : _parent.Invalidate()
                _parent = value
                If _parent IsNot Nothing Then _parent.Shapes.Add(Me)
                Changed()
            End Set
        End Property

        Public Property BorderColor As Color
            Get
                Return _borderColor
            End Get
            Set(value As Color)
                _borderColor = value : Changed()
            End Set
        End Property

        Public Property StartPoint As Point
            Get
                Return _start
            End Get
            Set(value As Point)
                _start = value : Changed()
            End Set
        End Property

        Public Property EndPoint As Point
            Get
                Return _end
            End Get
            Set(value As Point)
                _end = value : Changed()
            End Set
        End Property

        Private Sub Changed()
            If _parent IsNot Nothing Then _parent.Invalidate()
        End Sub
    End Class

End Namespace
