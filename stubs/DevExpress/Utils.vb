' Stand-in for DevExpress.Utils (the commercial WinForms suite's shared types): appearances, format
' info, tooltips and image collections, written from SoftKuB2's calls only.
Namespace DevExpress.Utils

    Public Enum DefaultBoolean
        [True] = 0
        [False] = 1
        [Default] = 2
    End Enum

    Public Enum FormatType
        None = 0
        Numeric = 1
        DateTime = 2
        Custom = 3
    End Enum

    Public Enum HorzAlignment
        [Default]
        Near
        Center
        Far
    End Enum

    Public Enum Locations
        [Default]
        Left
        Top
        Right
        Bottom
    End Enum

    Public Enum ToolTipIconType
        None
    End Enum

    ''' <summary>How a value is shown: FormatType with an optional .NET format string.</summary>
    Public Class FormatInfo
        Public Property FormatType As FormatType = FormatType.None
        Public Property FormatString As String = ""

        Public Function GetDisplayText(ByVal value As Object) As String
            If value Is Nothing OrElse IsDBNull(value) Then Return ""
            ' The format string is applied whenever it is set, whatever FormatType says, and with
            ' the current culture; DevExpress applies FormatString only when FormatType is not
            ' None.
            If FormatString <> "" AndAlso TypeOf value Is IFormattable Then
                Return CType(value, IFormattable).ToString(FormatString, Nothing)
            End If
            Return Convert.ToString(value)
        End Function
    End Class

    Public Class AppearanceOptions
        Public Property UseFont As Boolean
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseTextOptions As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
    End Class

    Public Class AppearanceObject
        Public Property Font As Font
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class ToolTipItem
        Public Property Text As String
        Public Property LeftIndent As Integer
    End Class

    Public Class ToolTipTitleItem
        Inherits ToolTipItem
    End Class

    Public Class SuperToolTip
        Public ReadOnly Property Items As New List(Of ToolTipItem)
    End Class

    ''' <summary>
    ''' Stand-in for the designer's serialized image strip. Its text form is "count,width,height":
    ''' that many blank placeholder images of that size.
    ''' </summary>
    <TypeConverter(GetType(ImageCollectionStreamerConverter))>
    Public Class ImageCollectionStreamer
        Public Property Count As Integer
        Public Property ImageSize As Size = New Size(16, 16)
    End Class

    Public Class ImageCollectionStreamerConverter
        Inherits TypeConverter

        Public Overrides Function CanConvertFrom(ByVal context As ITypeDescriptorContext, ByVal sourceType As Type) As Boolean
            Return sourceType Is GetType(String) OrElse MyBase.CanConvertFrom(context, sourceType)
        End Function

        Public Overrides Function ConvertFrom(ByVal context As ITypeDescriptorContext, ByVal culture As Globalization.CultureInfo, ByVal value As Object) As Object
            If TypeOf value Is String Then
                Dim parts = CStr(value).Split(","c)
                Dim s As New ImageCollectionStreamer With {.Count = CInt(parts(0))}
                If parts.Length > 2 Then s.ImageSize = New Size(CInt(parts(1)), CInt(parts(2)))
                Return s
            End If
            Return MyBase.ConvertFrom(context, culture, value)
        End Function
    End Class

    ''' <summary>A list of images with names, filled from its ImageStream.</summary>
    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property Images As New Images

        Public Property ImageSize As Size = New Size(16, 16)

        Public Property ImageStream As ImageCollectionStreamer
            Get
                ' The getter always gives Nothing, and the setter makes Count blank bitmaps of the
                ' streamer's size ("3,32,32" gives three empty 32 by 32 images); DevExpress
                ' deserializes the real images from the stream.
                Return Nothing
            End Get
            Set(ByVal value As ImageCollectionStreamer)
                Images.Clear()
                If value Is Nothing Then Exit Property
                ImageSize = value.ImageSize
                For i As Integer = 1 To value.Count
                    Images.Add(New Bitmap(ImageSize.Width, ImageSize.Height))
                Next
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class Images
        Inherits List(Of Image)

        ''' <summary>Names are not looked up here; the index must hold an image.</summary>
        Public Sub SetKeyName(ByVal index As Integer, ByVal name As String)
            If index < 0 OrElse index >= Count Then Throw New ArgumentOutOfRangeException(NameOf(index))
        End Sub
    End Class

End Namespace
