' Stand-in for the ADODB and MSDASC COM interop assemblies (ADO's Connection and the OLE DB Data Link dialog).
Namespace ADODB

    ' Only carries the connection string that the Data Link dialog edits.
    Public Class Connection
        Public Property ConnectionString As String = ""
    End Class

End Namespace

Namespace MSDASC

    Public Class DataLinks

        ' Shows a modal dialog (Name "DataLinksForm", its text box "ConnectionStringBox", buttons "OKButton" and
        ' "CancelButton") that edits the connection's ConnectionString. OK writes the text back and returns True; like
        ' the real dialog it hands back an OLE DB string, so text without a Provider entry goes to ADO's default
        ' provider as ODBC's extended properties (DSN=Shop becomes Provider=MSDASQL.1;Extended Properties="DSN=Shop").
        Public Function PromptEdit(ByRef connection As Object) As Boolean
            Using f As New Form, box As New TextBox, hint As New Label, ok As New Button, cancel As New Button
                f.Name = "DataLinksForm"
                f.Text = "Data Link Properties"
                f.FormBorderStyle = FormBorderStyle.FixedDialog
                f.StartPosition = FormStartPosition.CenterParent
                f.MinimizeBox = False : f.MaximizeBox = False : f.ShowInTaskbar = False
                f.ClientSize = New Size(460, 150)

                hint.Text = "Connection string, e.g. Provider=MSDASQL.1;Data Source=<ODBC DSN>"
                hint.SetBounds(10, 10, 440, 20)
                box.Name = "ConnectionStringBox"
                box.Multiline = True : box.WordWrap = True
                box.SetBounds(10, 32, 440, 70)
                box.Text = If(connection Is Nothing, "", CStr(connection.ConnectionString))
                ok.Name = "OKButton" : ok.Text = "OK" : ok.DialogResult = DialogResult.OK
                ok.SetBounds(290, 114, 75, 25)
                cancel.Name = "CancelButton" : cancel.Text = "Cancel" : cancel.DialogResult = DialogResult.Cancel
                cancel.SetBounds(375, 114, 75, 25)
                f.Controls.AddRange(New Control() {hint, box, ok, cancel})
                f.AcceptButton = ok
                f.CancelButton = cancel

                If f.ShowDialog() <> DialogResult.OK Then Return False
                Dim s As String = box.Text.Trim()
                If s.IndexOf("Provider=", StringComparison.OrdinalIgnoreCase) < 0 Then s = "Provider=MSDASQL.1;Extended Properties=""" & s & """"
                connection.ConnectionString = s
                Return True
            End Using
        End Function
    End Class

End Namespace
