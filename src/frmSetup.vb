Public Class frmSetup
    Private Sub frmSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbInvalidOrganisation.Hide()
        ssStatus.Text = "Please enter your organisation's details"
    End Sub

    ''' <summary>
    ''' Saves the name and VAT flag to Config row 1 and marks the setup as shown, so it does not
    ''' open again. A blank name is marked and not saved.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Trim(tbOrganisation.Text) = "" Then
            lbInvalidOrganisation.Show()
            ssStatus.Text = "Please fix errors on form"
            Exit Sub
        End If

        cnn1.Open()
        Dim command As New OleDb.OleDbCommand("UPDATE Config SET OrganisationName = ?, VATRegistered = ?, SetupShown = True WHERE ConfigID = 1", cnn1)
        command.Parameters.AddWithValue("@OrganisationName", Trim(tbOrganisation.Text))
        command.Parameters.AddWithValue("@VATRegistered", chkVATreg.Checked)
        Try
            command.ExecuteNonQuery()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to save setup", command.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
        Me.Close()
    End Sub
End Class
