' Stand-in for DevExpress.LookAndFeel, DevExpress.Skins and DevExpress.UserSkins (the commercial WinForms suite's
' skins): a few named colour schemes; choosing one recolours the open ribbon forms. Written from SoftKuB2's calls only.
Namespace DevExpress.Skins

    ''' <summary>A named skin: the colours of the ribbon and status bar, their text, and the forms.</summary>
    Public Class SkinContainer
        Friend Sub New(ByVal name As String, ByVal bar As Color, ByVal text As Color, ByVal form As Color)
            SkinName = name
            Me.Bar = bar
            Me.Text = text
            Me.Form = form
        End Sub

        Public ReadOnly Property SkinName As String
        Friend ReadOnly Bar As Color
        Friend ReadOnly Text As Color
        Friend ReadOnly Form As Color
    End Class

    Public Class SkinManager
        Public Shared ReadOnly Property [Default] As New SkinManager

        Friend SkinName As String = "Office 2013"

        Private Sub New()
            Add("Office 2013", Color.FromArgb(255, 255, 255), Color.FromArgb(68, 68, 68), Color.FromArgb(241, 241, 241))
            Add("Office 2007 Blue", Color.FromArgb(191, 219, 255), Color.FromArgb(21, 66, 139), Color.FromArgb(220, 234, 252))
            Add("Office 2007 Black", Color.FromArgb(83, 83, 83), Color.White, Color.FromArgb(200, 200, 200))
            Add("Office 2007 Silver", Color.FromArgb(208, 212, 221), Color.FromArgb(76, 83, 92), Color.FromArgb(233, 235, 238))
            Add("Office 2007 Green", Color.FromArgb(190, 220, 180), Color.FromArgb(40, 80, 40), Color.FromArgb(225, 240, 220))
            Add("Office 2007 Pink", Color.FromArgb(250, 210, 225), Color.FromArgb(120, 40, 70), Color.FromArgb(252, 232, 240))
            Add("Black", Color.FromArgb(40, 40, 40), Color.FromArgb(230, 230, 230), Color.FromArgb(160, 160, 160))
            Add("Blue", Color.FromArgb(120, 160, 220), Color.White, Color.FromArgb(205, 220, 245))
        End Sub

        Public ReadOnly Property Skins As New List(Of SkinContainer)

        ''' <summary>Window title bars stay the system's here, so there is nothing to switch on.</summary>
        Public Shared Sub EnableFormSkins()
        End Sub

        Friend Sub Add(ByVal name As String, ByVal bar As Color, ByVal text As Color, ByVal form As Color)
            If Not Skins.Any(Function(s) s.SkinName = name) Then Skins.Add(New SkinContainer(name, bar, text, form))
        End Sub

        ''' <summary>The chosen skin; an unknown name looks like the first skin.</summary>
        Private ReadOnly Property Current As SkinContainer
            Get
                Return If(Skins.FirstOrDefault(Function(s) s.SkinName = SkinName), Skins(0))
            End Get
        End Property

        Friend Sub ApplyToOpenForms()
            ' Only RibbonForm instances and their RibbonForm MDI children are recoloured, through
            ' their ribbon and status bar; DevExpress skins paint every skinnable control, not
            ' just forms of this type.
            For Each f In Application.OpenForms.OfType(Of DevExpress.XtraBars.Ribbon.RibbonForm)().ToList()
                ApplyTo(f)
                For Each child In f.MdiChildren.OfType(Of DevExpress.XtraBars.Ribbon.RibbonForm)()
                    ApplyTo(child)
                Next
            Next
        End Sub

        ''' <summary>Gives a form, its MDI client area, ribbon and status bar the skin's colours.</summary>
        Friend Sub ApplyTo(ByVal form As DevExpress.XtraBars.Ribbon.RibbonForm)
            Dim s = Current
            form.BackColor = s.Form
            For Each client In form.Controls.OfType(Of MdiClient)()
                client.BackColor = Color.FromArgb(s.Form.R * 85 \ 100, s.Form.G * 85 \ 100, s.Form.B * 85 \ 100)
            Next
            If form.Ribbon IsNot Nothing Then form.Ribbon.ApplySkin(s.Bar, s.Text)
            If form.StatusBar IsNot Nothing Then form.StatusBar.ApplySkin(s.Bar, s.Text)
        End Sub
    End Class

End Namespace

Namespace DevExpress.UserSkins

    Public NotInheritable Class BonusSkins
        Private Sub New()
        End Sub

        ''' <summary>Adds the bonus skins to SkinManager.Default.Skins.</summary>
        Public Shared Sub Register()
            With DevExpress.Skins.SkinManager.Default
                ' DevExpress's Register makes the bonus skin library's skins available by name;
                ' here each name gets only three flat colours, and a name already in the list
                ' keeps its first colours.
                .Add("Caramel", Color.FromArgb(222, 196, 150), Color.FromArgb(80, 50, 20), Color.FromArgb(240, 228, 205))
                .Add("Money Twins", Color.FromArgb(165, 195, 230), Color.FromArgb(25, 50, 90), Color.FromArgb(220, 232, 246))
                .Add("Lilian", Color.FromArgb(200, 190, 225), Color.FromArgb(60, 40, 90), Color.FromArgb(232, 226, 242))
                .Add("The Asphalt World", Color.FromArgb(90, 95, 100), Color.FromArgb(240, 240, 240), Color.FromArgb(185, 188, 190))
                .Add("iMaginary", Color.FromArgb(235, 238, 245), Color.FromArgb(40, 60, 90), Color.FromArgb(248, 249, 252))
            End With
        End Sub
    End Class

End Namespace

Namespace DevExpress.LookAndFeel

    ''' <summary>The application-wide look: setting SkinName recolours the open ribbon forms.</summary>
    Public Class UserLookAndFeel
        Friend Sub New()
        End Sub

        Public Property SkinName As String
            Get
                Return DevExpress.Skins.SkinManager.Default.SkinName
            End Get
            Set(ByVal value As String)
                DevExpress.Skins.SkinManager.Default.SkinName = value
                DevExpress.Skins.SkinManager.Default.ApplyToOpenForms()
            End Set
        End Property
    End Class

    Public Class DefaultLookAndFeel
        Inherits Component

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            If container IsNot Nothing Then container.Add(Me)
        End Sub

        Public ReadOnly Property LookAndFeel As New UserLookAndFeel
    End Class

End Namespace
