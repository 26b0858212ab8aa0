Public Class frmColumnsMaint
    ''' <summary>
    ''' Set before the form is shown: True names an income type, False an expense type.
    ''' </summary>
    Public Property IsCreditColumn As Boolean

    ''' <summary>
    ''' Success stays False unless a name is confirmed, so closing the window any other way adds
    ''' or renames nothing.
    ''' </summary>
    Private Sub frmColumnsMaint_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Success = False
        lbInvalidColumn.Hide()
        Dim typename As String = If(IsCreditColumn, "Income Type", "Expense Type")
        lbColumn.Text = typename & " Name"
        If Mode = enumModes.Add Then
            Me.Text = "Add New " & typename
            btnSave.Text = "Add " & typename
        Else
            Me.Text = "Update " & typename
            btnSave.Text = "Update " & typename
        End If
        ssStatus.Text = "Please enter the " & LCase(typename) & " name"
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        If Trim(tbColumn.Text) = "" Then
            lbInvalidColumn.Show()
            ssStatus.Text = "Please fix errors on form"
            Exit Sub
        End If
        Success = True
        Me.Close()
    End Sub
End Class
