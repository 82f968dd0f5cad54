''' <summary>
''' Wait screen opened by OpenBuildCubeDialog, behaving exactly like WaitDialog.
''' </summary>
Public Class WaitBuildCube
    Inherits WaitDialog

End Class
