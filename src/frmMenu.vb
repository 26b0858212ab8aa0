' A settings form for the shared database. On load it reads the organisation name and the VAT flag
' from the Config row with ConfigID=1. It then tracks edits through ChangeMade and writes both
' values back on close if the user agrees. Its buttons can switch to another database file, back
' it up, move it or delete every account entry. When the database changes, the new path goes into
' ObraTo.cfg beside the program, and the shared DBName, DBFolder and cnn1 are rebuilt to point at
' it. Other buttons open the credit or debit column editor and the About box, and a contact list
' can be exported to CSV.
Imports Telerik.WinControls.UI

Public Class frmMenu
    ''' <summary>
    ''' Nothing is asked when ChangeMade is False. No closes without saving. Cancel sets e.Cancel so
    ''' the form stays open. Yes falls through to the two updates below.
    ''' </summary>
    Private Sub frmMenu_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If ChangeMade = False Then Return
        Dim pres = MessageBox.Show("Would you like to save your changes?", "ObraTo", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
        If pres = DialogResult.No Then Return
        If pres = DialogResult.Cancel Then
            e.Cancel = True
            Return
        End If
        ' The organisation name is wrapped in single quotes as an SQL string literal after
        ' DBValueCheck. The VAT flag goes in unquoted as the text "True" or "False".
        DBUpdateRecordsSingleColumn("Config", "OrganisationName", "'" & DBValueCheck(tbOrganisation.Text) & "'", "ConfigID=1")
        DBUpdateRecordsSingleColumn("Config", "VATRegistered", chkVATreg.Checked.ToString, "ConfigID=1")

    End Sub

    Private Sub frmMenu_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ssStatus.Text = ""
        tbOrganisation.Text = DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "OrganisationName")
        ' The stored text is turned into the Boolean that Checked needs by Visual Basic's implicit
        ' conversion, so the column must hold a value it can convert.
        chkVATreg.Checked = DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "VATRegistered")

        ' Filling the two controls above fires TextChanged and ToggleStateChanged, which set
        ' ChangeMade. It is cleared here so that opening and closing the form does not prompt.
        ChangeMade = False
    End Sub

    Private Sub btnChangeDatabase_Click(sender As Object, e As EventArgs) Handles btnChangeDatabase.Click
        ' A cancelled dialog blanks FileName, so the test below handles a cancel and an empty
        ' choice the same way.
        If OpenFileDialog1.ShowDialog() <> DialogResult.OK Then OpenFileDialog1.FileName = ""
        If OpenFileDialog1.FileName = "" Then
            ssStatus.Text = "Database not changed"
            Exit Sub
        End If
        If Not My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) Then
            MessageBox.Show("Filename: " & OpenFileDialog1.FileName & " does not exist", "File does not exist", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ssStatus.Text = "Database not changed"
            Exit Sub
        End If

        ' The current name, folder and connection are kept so they can be put back if the chosen
        ' file fails the version check.
        Dim oDBName = DBName
        Dim oDBFolder = DBFolder
        Dim ocnn1 = cnn1
        DBName = OpenFileDialog1.FileName
        DBFolder = My.Computer.FileSystem.GetParentPath(DBName)

        'Establish connection to databases
        cnn1 = Nothing
        ' cnn1 is pointed at the chosen file before the version check runs.
        cnn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";User Id=;Password=;")

        ' Only a database reporting version "1" is accepted. Any other value restores the saved
        ' name, folder and connection.
        If DBGetVersionNo() <> "1" Then
            MessageBox.Show("Database in not compatible with this version of 'ObraTo'", "Invalid database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ssStatus.Text = "Database not changed"
            DBName = oDBName
            DBFolder = oDBFolder
            cnn1 = ocnn1
            Exit Sub
        End If

        DBName = OpenFileDialog1.FileName
        ' The cfg file is overwritten with just the database path, so the choice persists after
        ' the program closes.
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\ObraTo.cfg", DBName, False)
        DBFolder = My.Computer.FileSystem.GetParentPath(DBName)
        MessageBox.Show("Database has been changed succuessfully", "Database changed", MessageBoxButtons.OK)
        Me.Close()

    End Sub

    Private Sub LinkLabel1_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        MessageBox.Show("Database name is " & DBName, "Database Name", MessageBoxButtons.OK)
    End Sub

    ''' <summary>
    ''' The header row uses the text of tbUser1 to tbUser3 as the titles of the three user columns.
    ''' </summary>
    Private Sub btnExport_Click(sender As Object, e As EventArgs)
        SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        If SaveFileDialog1.ShowDialog = DialogResult.Cancel Then Exit Sub

        Dim pStr = "First Name, Last Name,Company,Job Title," _
        & "1st Business Email,Web Page,Business Tel,Mobile,Fax No," _
        & "Business Address 1,Business Address 2,Business Address 3,Business Address 4,Business Address 5,Business Address 6,Business Postcode," _
        & "Home Email,Home Tel," _
        & tbUser1.Text & "," & tbUser2.Text & "," & tbUser3.Text & ",Notes"

        Dim str As String
        str = pStr
        ' Passing False creates or overwrites the file with the header. Every data row after it is
        ' appended.
        My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, str & vbCrLf, False)

        ' The progress bar's maximum is the Contacts row count, and it steps by one per row read.
        tsProgressBar.Maximum = DBCountRecords("Contacts", "")
        tsProgressBar.Value1 = 0
        ' DBOpen is paired with DBClose in the Finally block, both tagged with this method's name.
        DBOpen("btnExport_Click")

        Dim cmd = New OleDb.OleDbCommand

        cmd.Connection = cnn1
        ' Rows come out sorted by company, then last name, then first name.
        cmd.CommandText = "SELECT * FROM Contacts ORDER BY CCompany,CLastName,CFirstname"
        Dim oRec As Integer = 0
        Dim dr As OleDb.OleDbDataReader
        Try
            dr = cmd.ExecuteReader()
            Do While dr.Read()
                str = ""
                tsProgressBar.Value1 += 1
                oRec += 1
                ' Each column is trimmed, passed through FormatForCSV and followed by a comma. The
                ' columns appear in the same order as the header names.
                str = FormatForCSV(Trim(dr(dr.GetOrdinal("CFirstName")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CLastName")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CCompany")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CJobTitle")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("C1stBusinessEmail")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CWebPage")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("C1stBusinessTel")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CMobileNo")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CFaxNo")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress1")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress2")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress3")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress4")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress5")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessAddress6")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CBusinessPostcode")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CHomeEmail")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CHomeTel")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CUser1")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CUser2")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CUser3")).ToString)) & ","
                str = str & FormatForCSV(Trim(dr(dr.GetOrdinal("CNotes")).ToString)) & ","
                ' The file is reopened and appended to once per record, so rows written before a
                ' failure stay in the file.
                My.Computer.FileSystem.WriteAllText(SaveFileDialog1.FileName, str & vbCrLf, True)

            Loop
            dr.Close()

        Catch ex As Exception
            ' A read failure is reported with the query text, and oRec still holds the number of
            ' rows already written.
            g_Error.DBErrorMsg("Failure to export contacts", cmd.CommandText, ex)
        Finally
            DBClose("btnExport_Click")
        End Try
        ssStatus.Text = oRec.ToString & " records have been exported"

        Dim pres = MessageBox.Show("Would you like to open the export file?", "Open file", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If pres = DialogResult.No Then Exit Sub
        Try
            ' The file opens in whatever program is associated with its extension, and any failure
            ' to start it is ignored.
            System.Diagnostics.Process.Start(SaveFileDialog1.FileName)
        Catch ex As Exception

        End Try


    End Sub
    ''' <summary>
    ''' Text that is numeric once spaces are removed, and that has no inner space after trimming,
    ''' becomes a formula like ="01234". A spreadsheet then keeps it as text with its leading zero.
    ''' " 01234 " gives ="01234", while "01234 567" has an inner space and gives "01234 567" in
    ''' plain quotes. Empty input is not numeric, so it gives a pair of quotes.
    ''' </summary>
    Private Function FormatForCSV(inp As String) As String
        'Check if string is numeric
        Dim outp As String = ""
        Dim str1 As String = inp.Replace(" ", "")
        If IsNumeric(str1) And Not Trim(inp).Contains(" ") Then
            outp = "=""" & Trim(inp) & """"
            Return outp
        End If
        outp = """" & Trim(inp) & """"
        Return outp
    End Function

    Private Sub btnClearAll_Click(sender As Object, e As EventArgs) Handles btnClearAll.Click
        Dim dbRecords = DBCountRecords("Entries", "")
        ' The default button is No, so pressing Enter does not delete anything.
        Dim pres = MessageBox.Show("Are you sure you want to delete all " & dbRecords.ToString & " account entries from your database?", "Delete all Entries", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button2)
        If pres = DialogResult.No Then
            ssStatus.Text = "Account Entries not deleted"
            Exit Sub
        End If

        ' An empty condition is passed here, the same form used above to count every row, and the
        ' form closes afterwards.
        DBDeleteRecords("Entries", "")
        MessageBox.Show("All Account Entries have been deleted", "Account Entries deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub btnBackUpDatabase_Click(sender As Object, e As EventArgs) Handles btnBackUpDatabase.Click
        ' The last backup folder is preselected only if it still exists.
        If My.Computer.FileSystem.DirectoryExists(My.Settings.backupfolder) = True Then
            fbdBackup.SelectedPath = My.Settings.backupfolder
        End If

        If fbdBackup.ShowDialog = DialogResult.Cancel Then
            ssStatus.Text = "Backup aborted, Database not backed up"
        Else
            ' The folder can vanish between being picked and being used, so it is checked again.
            If Not My.Computer.FileSystem.DirectoryExists(fbdBackup.SelectedPath) Then
                MessageBox.Show("Selected folder no longer exists", "Database not backed up", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            ssStatus.Text = "Backing up database.... Please wait"
            Me.Cursor = Cursors.WaitCursor
            ' The form is repainted so the status text and wait cursor show before the copy blocks
            ' the form.
            Me.Refresh()
            Dim fSource = DBName
            Dim fDestination = fbdBackup.SelectedPath & "\" & My.Computer.FileSystem.GetName(DBName)
            ' The copy keeps the database's file name and overwrites an earlier backup with that
            ' name in the folder.
            My.Computer.FileSystem.CopyFile(fSource, fDestination, True)
            Me.Refresh()
            ' The folder is remembered so the next backup starts there.
            My.Settings.backupfolder = fbdBackup.SelectedPath
            Me.Cursor = Cursors.Default
            ssStatus.Text = "Backup completed successfully"
            Me.Refresh()
            MessageBox.Show("Backup has completed successfully", "Backup Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If


    End Sub

    Private Sub rb_CheckedChanged(sender As Object, e As EventArgs)

        Dim rb As RadioButton = CType(sender, RadioButton)
        ' CheckedChanged also fires on the button being unchecked. Only the newly checked button's
        ' Tag is stored as the sort order, and it is saved at once.
        If rb.Checked = False Then Return
        My.Settings.SortOrder = rb.Tag
        My.Settings.Save()
        ssStatus.Text = "Search box order changed"
    End Sub

    Private Sub btnMoveDatabase_Click(sender As Object, e As EventArgs) Handles btnMoveDatabase.Click
        'Get new destination
        If fbdBackup.ShowDialog = DialogResult.Cancel Then
            ssStatus.Text = "Database move aborted"
            Exit Sub
        End If
        If MessageBox.Show("Are you sure you want to move the database? Other people who use ObraTo will have to select the database in the new location. " & vbCrLf & vbCrLf & "Old Location: " & vbCrLf & DBName & vbCrLf & vbCrLf & "New Location: " & vbCrLf & fbdBackup.SelectedPath & "\" & My.Computer.FileSystem.GetName(DBName), "Move Database", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            ssStatus.Text = "Database move aborted"
            Exit Sub
        End If

        Dim fSource = DBName
        Dim fDestination = fbdBackup.SelectedPath & "\" & My.Computer.FileSystem.GetName(DBName)
        ssStatus.Text = "Moving database.... Please wait"
        Me.Cursor = Cursors.WaitCursor
        Me.Refresh()
        ' Passing True overwrites any file with the same name already in the destination folder.
        My.Computer.FileSystem.MoveFile(fSource, fDestination, True)
        Me.Cursor = Cursors.Default
        ssStatus.Text = "Database moved successfully"
        Me.Refresh()
        ' The cfg file is rewritten with the new path before DBName changes.
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\ObraTo.cfg", fbdBackup.SelectedPath & "\" & My.Computer.FileSystem.GetName(DBName), False)
        GetDBLocation() 'This is to make sure that the new file is available

        ' GetName still reads the old DBName, so the file name stays the same and only the folder
        ' changes.
        DBName = fbdBackup.SelectedPath & "\" & My.Computer.FileSystem.GetName(DBName)
        DBFolder = My.Computer.FileSystem.GetParentPath(DBName)

        'Establish connection to databases
        cnn1 = Nothing
        ' A new connection is built on the moved file so later database calls use the new
        ' location.
        cnn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";User Id=;Password=;")
        MessageBox.Show("Database move has completed successfully", "Move Complete", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Me.Close()
    End Sub

    Private Sub btnCredits_Click(sender As Object, e As EventArgs) Handles btnCredits.Click
        Dim iForm As New frmColumns
        ' Credit and debit share frmColumns, and IsCreditColumn chooses which set it edits. It is
        ' set before the form is shown modally.
        iForm.IsCreditColumn = True
        iForm.ShowDialog()

    End Sub

    Private Sub btnDebit_Click(sender As Object, e As EventArgs) Handles btnDebit.Click
        Dim iForm As New frmColumns
        iForm.IsCreditColumn = False
        iForm.ShowDialog()
    End Sub

    Private Sub tbOrganisation_TextChanged(sender As Object, e As EventArgs) Handles tbOrganisation.TextChanged
        ' Any edit marks the form dirty, so closing it offers to save.
        ChangeMade = True
    End Sub

    Private Sub chkVATreg_ToggleStateChanged(sender As Object, args As StateChangedEventArgs) Handles chkVATreg.ToggleStateChanged
        ChangeMade = True
    End Sub

    Private Sub llAbout_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles llAbout.LinkClicked

        Dim iform As New frmAbout
        iform.ShowDialog()

    End Sub
End Class
