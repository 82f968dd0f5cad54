' Modal window for a single exception. The constructor turns the exception into a
' PrxSimpleException stamped with the executing assembly's full name, then fills the caption,
' message label and error icon. On Shown the form closes at once if no exception was stored;
' otherwise SizeForm lays out the controls. The copy and detail buttons both hand out the text
' from ToXML.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.IO.Compression
Public Class frmExceptionMessageBox
    Public CaptionString As String
    Private _Exception As PrxSimpleException
    Public ReadOnly Property Exception As PrxSimpleException
        Get
            Return _Exception
        End Get
    End Property

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Public Sub New(ex As Exception)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If ex IsNot Nothing Then
            _Exception = New PrxSimpleException(ex, Reflection.Assembly.GetExecutingAssembly.GetName.FullName)
            Me.Text = String.Format("{0} {1}", Application.ProductName, My.Resources.CommonTranslator.RuntimeError)
            lblMessageText.Text = ex.Message
            MessagePictureBox.Image = System.Drawing.SystemIcons.Error.ToBitmap

        End If
    End Sub

    ''' <summary>
    ''' Width is the label's right edge plus 4 px, with a 275 px minimum; a label at Left 60 with
    ''' Width 150 gives 214, which is raised to 275. The button row sits below whichever of the
    ''' label and the icon ends lower.
    ''' </summary>
    Public Sub SizeForm()

        Dim clientHeight As Integer = 0
        Dim clientWidth As Integer = 0

        ' Size the form to fit the text and picture.
        clientWidth = lblMessageText.Width + lblMessageText.Left + 4
        If clientWidth < 275 Then clientWidth = 275

        Me.ButtonOk.Left = clientWidth - Me.ButtonOk.Width - 4

        Me.ButtonOk.Top = Math.Max(Me.lblMessageText.Top + Me.lblMessageText.Height + 4, Me.MessagePictureBox.Top + Me.MessagePictureBox.Height + 4)

        Dim LineContainer As New Microsoft.VisualBasic.PowerPacks.ShapeContainer()

        Dim LineShape2 As Microsoft.VisualBasic.PowerPacks.LineShape
        LineShape2 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        LineShape2.BorderColor = System.Drawing.SystemColors.ButtonShadow
        LineContainer.Parent = Me
        LineShape2.Parent = LineContainer
        ' A shadow line with a highlight line one pixel below it, just above the button, forms an
        ' etched separator across the full client width.
        LineShape2.StartPoint = New System.Drawing.Point(0, Me.ButtonOk.Top - 4)
        LineShape2.EndPoint = New System.Drawing.Point(clientWidth, Me.ButtonOk.Top - 4)

        Dim LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
        LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        LineContainer.Parent = Me
        LineShape1.Parent = LineContainer
        LineShape1.BorderColor = System.Drawing.SystemColors.ButtonHighlight
        LineShape1.StartPoint = New System.Drawing.Point(0, Me.ButtonOk.Top - 3)
        LineShape1.EndPoint = New System.Drawing.Point(clientWidth, Me.ButtonOk.Top - 3)

        ' Client height ends 4 px below whichever of the button and the icon reaches lower.
        clientHeight = Math.Max(Me.ButtonOk.Top + Me.ButtonOk.Height, Me.MessagePictureBox.Top + Me.MessagePictureBox.Height) + 4
        Me.ToolStrip1.Top = ButtonOk.Top
        Me.SetClientSizeCore(clientWidth, clientHeight)
    End Sub

    Private Sub frmExceptionMessageBox_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' The parameterless constructor leaves Exception as Nothing, so such a dialog closes
        ' itself instead of showing an empty message.
        If Exception Is Nothing Then
            Me.Close()
        Else
            SizeForm()
        End If
    End Sub

    Private Sub btnCopyBuffer_Click(sender As Object, e As EventArgs) Handles btnCopyBuffer.Click
        Clipboard.Clear()
        Clipboard.SetText(Exception.ToXML)

    End Sub

    Private Sub btnDetail_Click(sender As Object, e As EventArgs) Handles btnDetail.Click
        Using oDetail As New frmExceptionDetail
            oDetail.txtDetail.Text = Exception.ToXML
            oDetail.ShowDialog(Me)
        End Using

    End Sub
End Class
