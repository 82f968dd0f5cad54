' Stand-in for DevExpress.XtraSplashScreen and DevExpress.XtraWaitForm (the commercial WinForms suite's wait
' forms): a borderless form shown without blocking, and a panel showing a caption and a description.
' Written from SoftKuB2's calls only.
Namespace DevExpress.XtraSplashScreen

    ''' <summary>The base of wait forms: small, borderless and centred.</summary>
    Public Class SplashScreen
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            BackColor = Color.White
        End Sub

        Public Overridable Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            e.Graphics.DrawRectangle(Pens.Gray, 0, 0, ClientSize.Width - 1, ClientSize.Height - 1)
        End Sub
    End Class

    ''' <summary>
    ''' Shows wait forms on a thread of their own, as the real manager does, so that they paint while the
    ''' caller's thread is busy with the work they announce.
    ''' </summary>
    Public NotInheritable Class SplashScreenManager
        Private Shared _form As Form
        Private Shared _thread As Threading.Thread

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Shows a new instance of the form type and returns once it is on screen. A form already shown is
        ''' replaced, or, with throwExceptionIfAlreadyOpened, an error.
        ''' </summary>
        Public Shared Sub ShowForm(ByVal parentForm As Form, ByVal splashFormType As Type, ByVal useFadeIn As Boolean, ByVal useFadeOut As Boolean, ByVal throwExceptionIfAlreadyOpened As Boolean)
            ' useFadeIn and useFadeOut are ignored in this stub, so the form appears and closes at
            ' once, whereas the DevExpress manager fades the wait form in and out when they are
            ' set.
            If _form IsNot Nothing Then
                If throwExceptionIfAlreadyOpened Then Throw New InvalidOperationException("The splash form has already been displayed.")
                CloseForm()
            End If
            Dim parentBounds = If(parentForm IsNot Nothing AndAlso parentForm.Visible, parentForm.Bounds, Rectangle.Empty)
            Dim ready As New Threading.ManualResetEvent(False)
            Dim shown As Form = Nothing
            Dim failure As Exception = Nothing
            Dim t As New Threading.Thread(
                Sub()
                    Try
                        Dim f = DirectCast(Activator.CreateInstance(splashFormType), Form)
                        If Not parentBounds.IsEmpty Then
                            f.StartPosition = FormStartPosition.Manual
                            f.Location = New Point(parentBounds.Left + (parentBounds.Width - f.Width) \ 2, parentBounds.Top + (parentBounds.Height - f.Height) \ 2)
                        End If
                        AddHandler f.Shown, Sub() ready.Set()
                        shown = f
                        Application.Run(f)
                    Catch ex As Exception
                        failure = ex
                    Finally
                        ready.Set()
                    End Try
                End Sub)
            t.IsBackground = True
            t.SetApartmentState(Threading.ApartmentState.STA)
            t.Start()
            ready.WaitOne(5000)
            If failure IsNot Nothing Then Throw New InvalidOperationException("The splash form could not be shown: " & failure.Message, failure)
            _form = shown
            _thread = t
        End Sub

        Public Shared Sub CloseForm()
            Dim f = _form
            Dim t = _thread
            _form = Nothing
            _thread = Nothing
            If f Is Nothing Then Return
            Try
                If f.IsHandleCreated AndAlso Not f.IsDisposed Then f.Invoke(New MethodInvoker(AddressOf f.Close))
            Catch ex As ObjectDisposedException
            Catch ex As InvalidOperationException
            End Try
            If t IsNot Nothing Then t.Join(2000)
        End Sub
    End Class

End Namespace

Namespace DevExpress.XtraWaitForm

    ''' <summary>A wait mark with a caption and a description beside it.</summary>
    Public Class ProgressPanel
        Inherits Control

        Private _caption As String = "Please Wait"
        Private _description As String = "Loading ..."

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
            Size = New Size(246, 66)
        End Sub

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceCaption As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property AppearanceDescription As New DevExpress.Utils.AppearanceObject

        Public Property Caption As String
            Get
                Return _caption
            End Get
            Set(ByVal value As String)
                _caption = If(value, "")
                Invalidate()
            End Set
        End Property

        Public Property Description As String
            Get
                Return _description
            End Get
            Set(ByVal value As String)
                _description = If(value, "")
                Invalidate()
            End Set
        End Property

        Private Shared Function FontOf(ByVal a As DevExpress.Utils.AppearanceObject, ByVal fallback As Font) As Font
            Return If(a.Options.UseFont AndAlso a.Font IsNot Nothing, a.Font, fallback)
        End Function

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            Dim g = e.Graphics
            Dim back = If(Appearance.Options.UseBackColor AndAlso Appearance.BackColor.A = 255, Appearance.BackColor,
                          If(Parent IsNot Nothing, Parent.BackColor, BackColor))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, ClientRectangle)
            End Using
            ' The wait mark: a ring of dots, darker towards the top.
            Dim cx = 22, cy = Height \ 2
            ' The ring is painted the same way on each paint and is never animated, unlike the
            ' DevExpress progress panel, whose wait indicator keeps turning while it is shown.
            For i = 0 To 7
                Dim a = i * Math.PI / 4
                Using b As New SolidBrush(Color.FromArgb(60 + i * 24, 43, 87, 154))
                    g.FillEllipse(b, CInt(cx + 11 * Math.Cos(a)) - 3, CInt(cy + 11 * Math.Sin(a)) - 3, 6, 6)
                End Using
            Next
            Dim captionFont = FontOf(AppearanceCaption, New Font(Font.FontFamily, 12))
            Dim descriptionFont = FontOf(AppearanceDescription, Font)
            Dim ch = TextRenderer.MeasureText(_caption, captionFont).Height
            Dim dh = TextRenderer.MeasureText(_description, descriptionFont).Height
            Dim top = (Height - ch - dh) \ 2
            ' Both texts use the control's ForeColor, so the ForeColor of AppearanceCaption and
            ' AppearanceDescription is ignored here, unlike DevExpress, which applies an
            ' appearance's ForeColor when its UseForeColor option is set.
            TextRenderer.DrawText(g, _caption, captionFont, New Point(44, top), ForeColor)
            TextRenderer.DrawText(g, _description, descriptionFont, New Point(45, top + ch), ForeColor)
        End Sub
    End Class

End Namespace
