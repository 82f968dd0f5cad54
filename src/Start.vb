''' <summary>
''' Splash screen. MDIForm_Load shows it and MDIForm_Shown closes it.
''' </summary>
Public Class Start

End Class
