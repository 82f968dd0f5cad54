' Declares the public class PrintKuBPreview; its body here adds no members.
Imports System.Drawing.Printing
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.Ribbon
Public Class PrintKuBPreview
End Class
