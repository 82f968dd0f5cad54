''' <summary>
''' Dialog whose txtDetail box shows the exception XML from frmExceptionMessageBox.
''' </summary>
Public Class frmExceptionDetail

End Class
