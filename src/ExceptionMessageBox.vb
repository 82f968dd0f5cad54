''' <summary>
''' Shows a modal exception dialog and turns an exception into a flat record of strings that can be
''' written as XML. Show wraps the exception in a SoftKuB2.frmExceptionMessageBox, disposes it after
''' ShowDialog and returns its result. PrxSimpleException copies the exception's source, message,
''' reflected class name, inner message and stack trace so that ToXML can serialize them.
''' </summary>
Public Class ExceptionMessageBox
    Public Shared Function Show(ex As Exception) As DialogResult
        Dim result As DialogResult = Nothing

        Using oMsgBox As New SoftKuB2.frmExceptionMessageBox(ex)
            result = oMsgBox.ShowDialog
        End Using

        Return result
    End Function
End Class

Public Class PrxSimpleException
    ''Вообще-то я хотел сделать свой класс исключений, но потом передумал
    ''Класс простой и легкий для сохранения в XML бинарный сериализируют не хочу
#Region "Properties"
    Public Property Message As String = ""
    Public Property InnerMessage As String = ""
    Public Property Source As String = ""
    Public Property ClassName As String = ""
    Public Property StackTrace As String = ""
    Public Property Version As String = ""
#End Region

    ''' <summary>
    ''' When exception is Nothing every property keeps its empty default, including Version, because
    ''' version is assigned only inside the check; only the direct inner exception's message is
    ''' kept.
    ''' </summary>
    Public Sub New(exception As Exception, version As String)
        If exception IsNot Nothing Then
            Source = exception.Source
            Message = exception.Message
            Me.Version = version
            If exception.TargetSite IsNot Nothing AndAlso exception.TargetSite.ReflectedType IsNot Nothing Then
                ClassName = exception.TargetSite.ReflectedType.FullName
            End If
            If exception.InnerException IsNot Nothing Then
                InnerMessage = exception.InnerException.Message
            End If
            StackTrace = exception.StackTrace
        End If
    End Sub

    ''' <summary>
    ''' XmlSerializer needs a parameterless constructor to build instances of this type.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Function ToXML() As String
        Dim settings As Xml.XmlWriterSettings = New Xml.XmlWriterSettings()
        settings.Indent = True
        settings.IndentChars = ("    ")
        settings.Encoding = New Text.UnicodeEncoding(False, False)
        ' No XML declaration is written, so the string starts straight at the root element.
        settings.OmitXmlDeclaration = True
        Dim xsSubmit As New System.Xml.Serialization.XmlSerializer(Me.GetType)

        Dim stringBuilder As New Text.StringBuilder

        Using writer As Xml.XmlWriter = Xml.XmlWriter.Create(stringBuilder, settings)
            xsSubmit.Serialize(writer, Me)
        End Using
        Return stringBuilder.ToString

    End Function
End Class
