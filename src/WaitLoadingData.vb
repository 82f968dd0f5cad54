''' <summary>
''' Wait screen opened by OpenLoadingDataDialog, behaving exactly like WaitDialog.
''' </summary>
Public Class WaitLoadingData
    Inherits WaitDialog

End Class
