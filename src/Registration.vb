''' <summary>
''' Registration form that shows a request code derived from the C: drive's serial number and takes
''' the user's names and answer key. Loading and registering both ask text_out whether the product
''' counts as registered. Each handler reports exceptions through ExceptionMessageBox instead of
''' letting them escape.
''' </summary>
Public Class Registration

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub Registration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.lblVersion.Text = Me.lblVersion.Text + " " + Application.ProductVersion

            Dim r1 As Long = 6335737
            ' Takes the absolute serial value and keeps its first seven digits after Str's leading
            ' space is trimmed, e.g. -123456789 gives "1234567", then 1234567.
            Dim r2 As Long = CLng(Val(Strings.Left(Trim(Str(Math.Abs(MashineSerialNumber("c:\")))), 7)))
            Dim RegistrationKey As Long

            RegistrationKey = r1 Xor r2
            ' The request code is shown as the XOR result followed by "-0".
            txtRegKey.Text = Trim(Str(RegistrationKey)) + "-" + CStr(0)

            ' When text_out already returns True, the saved names and key are shown locked and
            ' registering again is disabled.
            If text_out() = True Then
                RegFirstName.Text = My.Settings.RegFirstName
                RegFirstName.Properties.ReadOnly = True
                RegLastName.Text = My.Settings.RegLastName
                RegLastName.Properties.ReadOnly = True
                txtAnswerKey.Text = reg_key()
                txtAnswerKey.Properties.ReadOnly = True
                btnRegister.Enabled = False
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Private Sub btnShop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShop.Click
        Try
            Process.Start("http://caltarix.co/shop/")
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Private Sub btnRegister_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            ' Only the first name is required, so the last name may be blank.
            If RegFirstName.Text = "" Then
                MsgBox("Invalid First Name")
                Exit Sub
            End If
            ' The key is saved before it is checked and stays saved even when text_out returns
            ' False.
            My.Settings.RegKey = txtAnswerKey.Text
            My.Settings.Save()
            If text_out() = True Then
                ' The names are stored only after a passing check.
                My.Settings.RegFirstName = RegFirstName.Text
                My.Settings.RegLastName = RegLastName.Text
                MsgBox("Congratulations! SoftKuB is registered! Thank you for purchasing CALTARIX.CO product.")
                Me.Close()
            Else
                MsgBox("Sorry. Your answer key is wrong.")
            End If
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

    Private Sub btnSite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSite.Click
        Try
            Process.Start("http://caltarix.co")
        Catch ex As Exception
            ExceptionMessageBox.Show(ex)
        End Try
    End Sub

End Class
