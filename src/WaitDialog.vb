' Shared base splash form for both wait screens; its constructor builds the designer layout, and
' commands pass straight through to SplashScreen.
Imports DevExpress.XtraSplashScreen

Public Partial Class WaitDialog
  Inherits SplashScreen

  Public Sub New()
    InitializeComponent()
  End Sub

  #Region "Overrides"

  Public Overrides Sub ProcessCommand(ByVal cmd As [Enum], ByVal arg As Object)
    MyBase.ProcessCommand(cmd, arg)
  End Sub

  #End Region

  Public Enum SplashScreenCommand
    SomeCommandId
  End Enum

End Class
