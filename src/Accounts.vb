' The main window of a bookkeeping program. It finds and connects to a Jet OLE DB database file
' through the shared connection cnn1, then lists income and expense entries in one list view, in
' one of three layouts. Three toggle buttons choose the layout, and every refresh goes through
' LoadEntries, which builds the monthly detail grid or hands off to the plain entry list
' (LoadAllItems) or the twelve-month summary (LoadEntriesSummary). The shown period lives in
' m_startdate, m_enddate and m_showall, which the previous, next and all buttons change before
' reloading. Each read opens cnn1, runs one reader and closes the connection in a Finally block,
' and editing, deleting, reports and CSV export all work from what the list currently shows.
Imports Telerik.WinControls.UI
Public Class Accounts
    ''' <summary>
    ''' m_startdate always holds the first day of the shown month and m_enddate its last day,
    ''' because both are only set from a first-of-month value or by AddMonths on one.
    ''' </summary>
    Private m_startdate, m_enddate As Date
    ''' <summary>
    ''' When True, the detail and list views drop the date filter and show no carried-forward
    ''' balance; only btnAll sets it, and the previous and next buttons clear it.
    ''' </summary>
    Private m_showall As Boolean = False

    ''' <summary>
    ''' Per-month sums of the credit and debit category rows in the summary, indexed 0 to 11 from
    ''' the oldest month, and element 12 is never used. LoadEntriesSummaryColumns rebuilds them and
    ''' LoadEntriesSummary reads them for the net profit and margin rows.
    ''' </summary>
    Private m_CreditSumaryTotals(12), m_DebitSumaryTotals(12) As Decimal

    Private Sub Accounts_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The window's position and size are kept in user settings and saved on every close.
        My.Settings.FormLocation = Me.Location
        My.Settings.FormSize = Me.Size
        My.Settings.Save()
    End Sub

    Private Sub Accounts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The registration dialog is modal, so the rest of startup waits until it closes.
        Dim frm As New frmRegister("ObraTo")

        frm.ShowDialog()

        ' Builds the first day of the current month as day/month/year text, which the implicit
        ' conversion to Date reads by the current culture's date rules.
        m_startdate = "01/" & Today.Month & "/" & Today.Year

        m_enddate = CalcEndDate(m_startdate)
        ssStatus.Text = ""

    End Sub

    ''' <summary>
    ''' Reads the month from m_startdate, so callers assign m_startdate first. Example: for 1
    ''' February 2024, DaysInMonth gives 29, and the text 29/2/2024 converts back to a Date.
    ''' </summary>
    Private Function CalcEndDate(ByVal startdate As Date) As Date
        Dim d As Integer

        d = Date.DaysInMonth(m_startdate.Year, m_startdate.Month)

        Return d.ToString & "/" & m_startdate.Month & "/" & m_startdate.Year
    End Function

    ''' <summary>
    ''' Runs once the form is first displayed: it finds the database, checks its version, brings the
    ''' window forward, triggers the first load and starts the one-shot updater timer.
    ''' </summary>
    Private Sub Accounts_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim strVersionNo As String
        Dim result As DialogResult

        ' DoEvents lets the form finish painting before message boxes and database work block the
        ' UI thread.
        System.Windows.Forms.Application.DoEvents()

        'Get databse location (into global)
        g_strDBLocation = GetDBLocation()
        ' An empty location means no configured database. The user either picks one through
        ' ChangeDatabase, which also opens cnn1 on it, or the application exits.
        If g_strDBLocation = "" Then 'config file doesnt exist
            result = MessageBox.Show("Unable to locate database: " & vbCrLf & vbCrLf & "Would you like to select your database?", "Database not found", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)

            If result = Windows.Forms.DialogResult.No Then
                Application.Exit()
                Return
            End If

            If ChangeDatabase() = False Then
                Application.Exit()
                Return
            End If
        Else
            'connect to the database
            cnn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & g_strDBLocation & ";User Id=;Password=;")
        End If

        'get Database version no
        strVersionNo = DBGetVersionNo()
        ' Versions "999" and "1" pass without a prompt; any other value only asks whether to go
        ' on, and No closes the form.
        If strVersionNo = "999" Or strVersionNo = "1" Then

        Else
            If MessageBox.Show("Invalid database version. Please email support@vendor.example detailing database version: " & strVersionNo & vbCrLf & vbCrLf & "Do you want to continue anyway?", "Invalid database version", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                Me.Close()
                Return
            End If
        End If
        ' Turning TopMost on and straight off again brings the window to the front without pinning
        ' it above other windows.
        Me.Visible = True
        Me.TopMost = True
        Me.Select()
        Me.TopMost = False

        ' Switching the detail button on raises its ToggleStateChanged handler, which performs the
        ' first LoadEntries; nothing else in startup loads the list.
        btnMonthlyDetail.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
        ' The setup form opens when the SetupShown value reads False or the organisation name is
        ' blank.
        If DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "SetupShown") = False Or Trim(DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "OrganisationName")) = "" Then
            Dim f As New frmSetup
            f.ShowDialog()
        End If
        SetupTitle()
        ' The tick handler stops the timer at once, so the updater swap runs a single time after
        ' startup.
        Me.tmrUpdateStartup.Start()
    End Sub

    ''' <summary>
    ''' A blank or whitespace organisation name leaves the caption unchanged.
    ''' </summary>
    Private Sub SetupTitle()
        Dim strOrganisationName As String = ""
        strOrganisationName = DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "OrganisationName")
        If Trim(strOrganisationName) <> "" Then
            Me.Text = "Ralrolia-Account: " & strOrganisationName
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick a database file and points DBName, DBFolder and cnn1 at it. When its
    ''' version is "1", the path is stored in a configuration file beside the executable. It returns
    ''' False on a cancelled dialog, a missing file or any other version.
    ''' </summary>
    Private Function ChangeDatabase() As Boolean
        Dim oldfilename As String
        Dim dbpath As String

        OpenFileDialog1.ShowDialog()

        'dialog cancelled..
        If OpenFileDialog1.FileName = "" Then
            ssStatus.Text = "Database not changed"
            Return False
        End If

        If My.Computer.FileSystem.FileExists(OpenFileDialog1.FileName) = False Then
            MessageBox.Show("Filename: " & OpenFileDialog1.FileName & " does not exist", "File does not exist", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ssStatus.Text = "Database not changed"
            Return False
        End If

        ' The previous name and folder are kept so that a rejected file can roll DBName and
        ' DBFolder back.
        oldfilename = DBName
        dbpath = DBFolder

        'point the database variables to the new database
        DBName = OpenFileDialog1.FileName
        DBFolder = My.Computer.FileSystem.GetParentPath(DBName)

        'connect to the new database
        cnn1 = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & DBName & ";User Id=;Password=;")

        ' Only "1" is accepted here, while the Shown handler also accepts "999" for an already
        ' configured database.
        If DBGetVersionNo() <> "1" Then
            MessageBox.Show("Database in not compatible with this version of 'SelveRix-Prospects'", "Invalid database", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ssStatus.Text = "Database not changed"
            DBName = oldfilename
            DBFolder = dbpath

            Return False
        End If

        'write the new database path to the config file
        My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\ObraTo.cfg", DBName, False)

        Return True
    End Function

    Private Sub tmrUpdateStartup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrUpdateStartup.Tick
        ' Stopping first keeps this tick from repeating.
        Me.tmrUpdateStartup.Stop()
        ' A pending updater file replaces the current one and is then deleted. With no such file
        ' nothing happens. Copy and delete errors are swallowed, so startup never fails here; a
        ' failed copy keeps the pending file for the next start.
        If My.Computer.FileSystem.FileExists(My.Application.Info.DirectoryPath & "\Ralrolia-Updater.new") Then
            Try
                My.Computer.FileSystem.CopyFile(My.Application.Info.DirectoryPath & "\Ralrolia-Updater.new", My.Application.Info.DirectoryPath & "\Ralrolia-Updater.exe", True)
            Catch ex As System.Exception
                'whatever....
                Return
            End Try
        Else
            Return
        End If

        Try
            My.Computer.FileSystem.DeleteFile(My.Application.Info.DirectoryPath & "\Ralrolia-Updater.new")
        Catch ex As System.Exception
            'whatever....
        End Try


    End Sub

    ''' <summary>
    ''' Caption and list are rebuilt from the database after the menu dialog closes.
    ''' </summary>
    Private Sub btnMenu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMenu.Click
        Dim frm As New frmMenu

        frm.ShowDialog()
        SetupTitle()
        LoadEntries()
    End Sub

    ''' <summary>
    ''' Builds the detail columns. Date and Description come first, then one column per credit
    ''' category tagged "c" plus its ID and one per debit category tagged "d" plus its ID, each
    ''' group in SortNo order, then Total. LoadEntries places each entry by matching this tag, e.g.
    ''' a credit category with ID 3 gets tag "c3".
    ''' </summary>
    Private Sub LoadColumns()
        Dim strcol As String
        Dim headername As Windows.Forms.ColumnHeader

        lvEntries.Columns.Clear()

        lvEntries.Columns.Add("Date", 70, HorizontalAlignment.Left)
        lvEntries.Columns.Add("Description", 200, HorizontalAlignment.Left)

        ' Every name costs a separate ID query, so two categories with the same name both receive
        ' the ID of the first matching row read.
        For Each strcol In GetColumnNames(True)
            headername = New Windows.Forms.ColumnHeader
            headername.Tag = "c" & GetColumnIDNames(True, strcol)
            headername.Text = strcol
            headername.Width = 60
            headername.TextAlign = HorizontalAlignment.Right
            lvEntries.Columns.Add(headername)
        Next

        For Each strcol In GetColumnNames(False)
            headername = New Windows.Forms.ColumnHeader
            headername.Tag = "d" & GetColumnIDNames(False, strcol)
            headername.Text = strcol
            headername.Width = 60
            headername.TextAlign = HorizontalAlignment.Right
            lvEntries.Columns.Add(headername)
        Next


        lvEntries.Columns.Add("Total", 60, HorizontalAlignment.Right)


        ListViewResize(lvEntries, 1)

    End Sub


    ''' <summary>
    ''' Returns category names in SortNo order from CreditCols or DebitCols. On a database error the
    ''' message is shown and whatever names were read so far are returned.
    ''' </summary>
    Private Function GetColumnNames(ByVal isCredit As Boolean) As ArrayList
        Dim strTable As String = "CreditCols"
        Dim colName As String = "CreditName"

        If isCredit = False Then
            strTable = "DebitCols"
            colName = "DebitName"
        End If

        GetColumnNames = New ArrayList

        ' The open happens before the Try, so a failure to open goes to the caller rather than to
        ' DBErrorMsg.
        cnn1.Open()
        Dim command As New OleDb.OleDbCommand
        command.Connection = cnn1
        command.CommandText = "SELECT * FROM " & strTable & " ORDER BY SortNo ASC"
        Dim reader As OleDb.OleDbDataReader
        Try
            reader = command.ExecuteReader
            While reader.Read
                GetColumnNames.Add(reader.Item(reader.GetOrdinal(colName)).ToString)
            End While
            reader.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of columns", command.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

        Return GetColumnNames
    End Function

    ''' <summary>
    ''' Returns the ID of the category with the given name, or an empty string when no row matches
    ''' or the query fails. In that case LoadColumns gets a bare "c" or "d" tag.
    ''' </summary>
    Private Function GetColumnIDNames(ByVal isCredit As Boolean, ByVal colname As String) As String
        Dim strTable As String = "CreditCols"
        Dim nameField As String = "CreditName"
        Dim colid As String = "CreditColID"

        GetColumnIDNames = ""

        If isCredit = False Then
            strTable = "DebitCols"
            nameField = "DebitName"
            colid = "DebitColID"
        End If

        cnn1.Open()
        Dim command As New OleDb.OleDbCommand
        command.Connection = cnn1
        command.CommandText = "SELECT " & colid & " FROM " & strTable & " WHERE " & nameField & " = ?"
        ' The name travels as a positional OLE DB parameter, so quotes in a category name cannot
        ' break the SQL; Nothing is sent as an empty string.
        command.Parameters.AddWithValue("@Name", If(colname, ""))
        Dim reader As OleDb.OleDbDataReader
        Try
            reader = command.ExecuteReader
            If reader.Read Then
                GetColumnIDNames = reader.Item(reader.GetOrdinal(colid)).ToString
            End If
            reader.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of columns", command.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
    End Function

    Private Sub lvEntries_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEntries.DoubleClick
        ' Summary rows are categories and totals and carry no entry ID.
        If btnMonthlySummary.IsChecked = True Then
            'not data in columns, do nothing
            Return
        End If

        If lvEntries.SelectedItems.Count <> 1 Then
            Return
        End If

        ' Blank spacer rows and totals rows have no numeric Tag, so only real entry rows go on to
        ' the edit form.
        If Not IsNumeric(lvEntries.SelectedItems.Item(0).Tag) Then
            Return
        End If

        If lvEntries.SelectedItems.Item(0).Tag = Nothing Then
            Return
        End If

        Dim frm As New frmEntryMaint
        Mode = enumModes.Update
        frm.EntryID = lvEntries.SelectedItems.Item(0).Tag

        frm.ShowDialog()
        LoadEntries()
        ' Each row's Tag is its EntryID as text, so after the reload the edited row is found by
        ' comparing the Tag with the form's EntryID.
        For Each i As System.Windows.Forms.ListViewItem In lvEntries.Items
            If i.Tag = frm.EntryID Then
                i.Selected = True
                i.EnsureVisible()
                Exit For
            End If
        Next

    End Sub

    Private Sub lvEntries_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEntries.Resize
        ' With two or fewer columns the list has not been built, so there is nothing to resize.
        ' Detail passes 1 and summary 0 to ListViewResize, and the plain list keeps its fixed
        ' widths.
        If lvEntries.Columns.Count <= 2 Then
            'ignore this because no data
            Return
        End If

        If btnMonthlyDetail.IsChecked = True Then
            ListViewResize(lvEntries, 1)
        End If

        If btnMonthlySummary.IsChecked = True Then
            ListViewResize(lvEntries, 0)
        End If

        If btnListEntries.IsChecked Then
            'generic
        End If

    End Sub


    Private Sub lvEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvEntries.SelectedIndexChanged

    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Mode = enumModes.Add

        Dim frm As New frmEntryMaint

        frm.ShowDialog()
        LoadEntries()
    End Sub

    ''' <summary>
    ''' Builds the plain list: one row per entry with its amount under Credit or Debit plus the
    ''' category name, then a blank row and a totals row. It covers the chosen month or, with
    ''' m_showall, every entry.
    ''' </summary>
    Private Sub LoadAllItems()
        lvEntries.Items.Clear()
        lvEntries.Columns.Clear()

        'setup the collumns
        lvEntries.Columns.Add("Date", 70, HorizontalAlignment.Left)
        lvEntries.Columns.Add("Description", 300, HorizontalAlignment.Left)
        lvEntries.Columns.Add("Credit", 80, HorizontalAlignment.Right)
        lvEntries.Columns.Add("Debit", 80, HorizontalAlignment.Right)
        lvEntries.Columns.Add("Category", 300, HorizontalAlignment.Left)


        'open the database
        cnn1.Open()

        'we need an OleDbCommand object to communicate with the database
        Dim command As New OleDb.OleDbCommand
        command.Connection = cnn1
        Dim reader As OleDb.OleDbDataReader
        Dim startdatestr As String = FormatDateForSQL(m_startdate)
        Dim enddatestr As String = FormatDateForSQL(m_enddate)


        If m_showall Then
            lbCarried.Text = "0.00"
            ' The RIGHT JOINs keep every entry even when its category row is missing; the category
            ' name then reads as empty text.
            command.CommandText = "SELECT Entries.EntryID, Entries.EntryDate, Entries.Description, " & _
            " Entries.Gross,Entries.CreditColID, CreditCols.CreditName,Entries.DebitColID, DebitCols.DebitName" & _
            " FROM DebitCols RIGHT JOIN (CreditCols RIGHT JOIN Entries ON CreditCols.CreditColID = Entries.CreditColID)" & _
            " ON DebitCols.DebitColID = Entries.DebitColID "
            gbAccounts.Text = "Listing All Entries"
        Else
            gbAccounts.Text = "Listing Entries From " & FormatDate(m_startdate.ToString) & " To " & FormatDate(m_enddate.ToString)
            'build sql statement
            command.CommandText = "SELECT Entries.EntryID, Entries.EntryDate, Entries.Description, " & _
            " Entries.Gross,Entries.CreditColID,  CreditCols.CreditName,Entries.DebitColID, DebitCols.DebitName" & _
            " FROM DebitCols RIGHT JOIN (CreditCols RIGHT JOIN Entries ON CreditCols.CreditColID = Entries.CreditColID)" & _
            " ON DebitCols.DebitColID = Entries.DebitColID" & _
            " WHERE EntryDate >= " & startdatestr & " And EntryDate <= " & enddatestr

            ' The carried-forward label shows the sum of Gross for entries dated before the period
            ' starts, red when negative and pale blue otherwise.
            lbCarried.Text = CalcCarriedForward(startdatestr).ToString("0.00")
            If CDec(lbCarried.Text) < 0 Then
                'negative
                lbCarried.BackColor = Color.FromArgb(255, 255, 128, 128)
            Else
                lbCarried.BackColor = Color.FromArgb(255, 192, 192, 255)
            End If

        End If

        command.CommandText = command.CommandText & " ORDER BY EntryDate ASC"

        Dim totaldebit, totalcredit As Decimal

        Try
            reader = command.ExecuteReader()

            While reader.Read
                Dim item As New ListViewItem
                item.Tag = reader.Item(reader.GetOrdinal("EntryID")).ToString
                item.Text = FormatDate(reader.Item(reader.GetOrdinal("EntryDate")).ToString)
                item.SubItems.Add(reader.Item(reader.GetOrdinal("Description")).ToString)
                Dim gross As Decimal
                gross = reader.Item(reader.GetOrdinal("Gross"))

                ' An entry whose DebitColID is "0" counts as a credit; any other value makes it a
                ' debit.
                If reader.Item(reader.GetOrdinal("DebitColID")).ToString = "0" Then
                    'its a credit
                    gross = gross * 1
                    item.SubItems.Add(gross.ToString("0.00"))
                    item.SubItems.Add("")
                    item.SubItems.Add(reader.Item(reader.GetOrdinal("CreditName")).ToString)
                    totalcredit = totalcredit + gross
                Else
                    'its debit
                    gross = gross * -1
                    ' Debit Gross is negated before display and totalling, so a stored -20 shows
                    ' and counts as 20.00.
                    totaldebit = totaldebit + gross
                    item.SubItems.Add("")
                    item.SubItems.Add(gross.ToString("0.00"))
                    item.SubItems.Add(reader.Item(reader.GetOrdinal("DebitName")).ToString)

                End If


                lvEntries.Items.Add(item)

            End While

            'close the reader object so we can use it again on the next statement
            reader.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to load entries", command.CommandText, ex)
        Finally
            'make sure to close the connection
            cnn1.Close()
        End Try

        'Add the totals row if we need to?

        Dim i As New ListViewItem
        i.Text = ""
        i.SubItems.Add("")
        i.SubItems.Add(totalcredit.ToString("0.00"))
        i.SubItems.Add(totaldebit.ToString("0.00"))
        Dim profit As Decimal
        ' Profit is credits minus the negated debits. Credits of 500 and debits shown as 120 give
        ' Total Profit 380.00, and a negative result turns the row red and reads Total Loss.
        profit = totalcredit - totaldebit
        If profit < 0 Then
            i.BackColor = Color.FromArgb(255, 255, 128, 128)
            i.SubItems.Add("  Total Loss: £" & profit.ToString("0.00"))
        Else
            i.BackColor = Color.LightBlue
            i.SubItems.Add("  Total Profit: £" & profit.ToString("0.00"))
        End If
        ' An empty row separates the entries from the totals row.
        lvEntries.Items.Add("")
        lvEntries.Items.Add(i)
    End Sub

    ''' <summary>
    ''' Sums Gross over all entries dated before startdate through DBSumField, giving the balance
    ''' brought forward.
    ''' </summary>
    Private Function CalcCarriedForward(ByVal startdate As Date) As Decimal
        Return DBSumField("Entries", "Gross", "EntryDate < " & FormatDateForSQL(startdate.ToString))
    End Function


    ''' <summary>
    ''' The single refresh point for every layout. Summary and list views hand off and return, so
    ''' the carried-forward controls are shown only for the detail grid built below.
    ''' </summary>
    Private Sub LoadEntries()
        If btnMonthlySummary.IsChecked Then
            lbCarried.Hide()
            lbCarriedText.Hide()
            btnAll.Hide()

            LoadEntriesSummary()
            Return

        End If

        If btnListEntries.IsChecked Then
            btnAll.Show()
            lbCarried.Hide()
            lbCarriedText.Hide()
            LoadAllItems()
            Return
        End If

        btnAll.Show()
        lbCarried.Show()
        lbCarriedText.Show()

        lvEntries.Items.Clear()
        lvEntries.Columns.Clear()
        ' DoEvents repaints the emptied list before the slower database work starts.
        System.Windows.Forms.Application.DoEvents()
        'setup the collumns
        LoadColumns()

        'open the database
        cnn1.Open()

        'we need an OleDbCommand object to communicate with the database
        Dim command As New OleDb.OleDbCommand
        command.Connection = cnn1

        Dim startdatestr As String = FormatDateForSQL(m_startdate)
        Dim enddatestr As String = FormatDateForSQL(m_enddate)

        If m_showall Then
            lbCarried.Text = "0.00"
            command.CommandText = "SELECT * FROM Entries "
            gbAccounts.Text = "Monthly Detail: Showing All Entries"

        Else
            gbAccounts.Text = "Monthly Detail: Showing Entries From " & FormatDate(m_startdate.ToString) & " To " & FormatDate(m_enddate.ToString)
            'build sql statement
            command.CommandText = "SELECT * FROM Entries WHERE EntryDate >= " & startdatestr & " AND EntryDate <= " & enddatestr

            lbCarried.Text = CalcCarriedForward(startdatestr).ToString("0.00")
            If CDec(lbCarried.Text) < 0 Then
                'negative
                lbCarried.BackColor = Color.FromArgb(255, 255, 128, 128)
            Else
                lbCarried.BackColor = Color.FromArgb(255, 192, 192, 255)
            End If
        End If

        command.CommandText = command.CommandText & " ORDER BY EntryDate ASC"


        ' Totals are kept by column position, with room for up to 51 columns.
        Dim ColTotals(50) As Decimal
        For idx = 0 To UBound(ColTotals)
            ColTotals(idx) = 0
        Next

        ' rowSum is the running balance shown in the Total column. Outside show-all it starts from
        ' the carried-forward sum, and each entry then adds its raw stored Gross with its sign
        ' unchanged. Example: carried 100.00, then a credit of 50 and a debit stored as -30 show
        ' balances of 150.00 and 120.00.
        Dim rowSum As Decimal

        'this variable will contain the total of each row and column

        If Not m_showall Then rowSum = DBSumField("Entries", "Gross", "EntryDate<" & FormatDateForSQL(m_startdate.ToString))


        Try
            Dim reader As OleDb.OleDbDataReader
            reader = command.ExecuteReader()

            While reader.Read
                Dim item As New ListViewItem
                item.Tag = reader.Item(reader.GetOrdinal("EntryID")).ToString
                item.Text = FormatDate(reader.Item(reader.GetOrdinal("EntryDate")).ToString)
                item.SubItems.Add(reader.Item(reader.GetOrdinal("Description")).ToString)
                Dim strItemColname As String = "c"
                Dim creditcol As Integer = 0
                ' Credits get a "c" tag and sign +1, debits a "d" tag and sign -1; the tag picks
                ' the column LoadColumns built for that category.
                If reader.Item(reader.GetOrdinal("DebitColID")).ToString = "0" Then
                    'its a credit
                    strItemColname = "c" & reader.Item(reader.GetOrdinal("CreditColID")).ToString
                    creditcol = 1
                Else
                    strItemColname = "d" & reader.Item(reader.GetOrdinal("DebitColID")).ToString
                    creditcol = -1
                End If

                Dim x As Integer = 0
                ' Walking the columns writes the signed amount into the subitem at the matching
                ' column's index and appends an empty cell for every other column. The same signed
                ' amount is added to that column's total.
                For Each c As ColumnHeader In lvEntries.Columns
                    If c.Tag = strItemColname Then
                        item.SubItems(x).Text = (CDec(reader.Item(reader.GetOrdinal("Gross")).ToString) * creditcol).ToString("0.00")
                        ColTotals(x) = ColTotals(x) + CDec(reader.Item(reader.GetOrdinal("Gross")).ToString) * creditcol
                        rowSum = rowSum + CDec(reader.Item(reader.GetOrdinal("Gross")).ToString)
                    Else
                        item.SubItems.Add("")
                    End If
                    x = x + 1
                Next
                ' The last cell is overwritten with the running balance.
                item.SubItems(lvEntries.Columns.Count - 1).Text = rowSum.ToString("0.00")
                lvEntries.Items.Add(item)

            End While

            'close the reader object so we can use it again on the next statement
            reader.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to load entries", command.CommandText, ex)
        Finally
            'make sure to close the connection
            cnn1.Close()
        End Try

        lvEntries.Items.Add("")
        Dim i As New ListViewItem
        i.Text = ""
        i.SubItems.Add("Totals")
        ' The totals row starts at column 2 and stops before the Total column, so it covers
        ' category columns only.
        For x = 2 To lvEntries.Columns.Count - 2
            i.SubItems.Add(ColTotals(x).ToString("0.00"))
        Next

        i.BackColor = Color.LightBlue
        lvEntries.Items.Add(i)


    End Sub

    ''' <summary>
    ''' Moves back one month and leaves show-all mode. The buttons stay disabled while LoadEntries
    ''' runs, because its DoEvents call could otherwise deliver further clicks in the middle of a
    ''' load.
    ''' </summary>
    Private Sub btnPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        btnPrev.Enabled = False
        btnNext.Enabled = False
        btnAll.Enabled = False

        m_showall = False

        ' AddMonths on the first of a month always lands on the first of the other month, e.g. 1
        ' March becomes 1 February.
        m_startdate = m_startdate.AddMonths(-1)
        m_enddate = CalcEndDate(m_startdate)

        LoadEntries()
        btnPrev.Enabled = True
        btnNext.Enabled = True
        btnAll.Enabled = True
    End Sub

    ''' <summary>
    ''' Moves forward one month under the same rules as btnPrev_Click.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        btnPrev.Enabled = False
        btnNext.Enabled = False
        btnAll.Enabled = False

        m_showall = False

        m_startdate = m_startdate.AddMonths(1)
        m_enddate = CalcEndDate(m_startdate)
        LoadEntries()
        btnPrev.Enabled = True
        btnNext.Enabled = True
        btnAll.Enabled = True
    End Sub

    ''' <summary>
    ''' Switches to every entry; the dates are kept, so the previous and next buttons resume from
    ''' the same month.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        btnPrev.Enabled = False
        btnNext.Enabled = False
        btnAll.Enabled = False
        m_showall = True
        lvEntries.Items.Clear()
        lvEntries.Columns.Clear()

        LoadEntries()
        btnPrev.Enabled = True
        btnNext.Enabled = True
        btnAll.Enabled = True
    End Sub

    Private Sub DeleteEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteEntryToolStripMenuItem.Click
        Dim result As DialogResult

        ' The delete is refused unless exactly one row with a numeric EntryID Tag is selected.
        If lvEntries.SelectedItems.Count <> 1 Then
            Return
        End If

        If Not IsNumeric(lvEntries.SelectedItems.Item(0).Tag) Then
            Return
        End If

        ' The default button is No, so pressing Enter keeps the entry.
        result = MessageBox.Show("Are you sure you want to delete the following entry: " & vbCrLf & vbCrLf & _
                                 lvEntries.SelectedItems.Item(0).Text & " - " & lvEntries.SelectedItems.Item(0).SubItems.Item(1).Text & " ?", _
                                 "ObraTo", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If result = Windows.Forms.DialogResult.No Then
            ssStatus.Text = "Entry has not been deleted"
            Return
        End If

        ' DeleteEntry receives the EntryID from the row's Tag, and the list is reloaded from the
        ' database afterwards.
        Call DeleteEntry(lvEntries.SelectedItems.Item(0).Tag)

        LoadEntries()
    End Sub

    ''' <summary>
    ''' Gives the report form the shown period. In show-all mode the range is the earliest and
    ''' latest EntryDate, read with criteria that end in ORDER BY EntryDate ascending or descending.
    ''' </summary>
    Private Sub btnReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReports.Click
        Dim frm As New frmReports

        If m_showall Then
            frm.StartDate = DBGetSingleStringFromSingleRecord("Entries", "EntryID > 0 ORDER BY EntryDate ASC", "EntryDate")
            frm.EndDate = DBGetSingleStringFromSingleRecord("Entries", "EntryID > 0 ORDER BY EntryDate DESC", "EntryDate")
        Else
            frm.StartDate = m_startdate
            frm.EndDate = m_enddate
        End If

        frm.ShowDialog()

    End Sub


#Region "Summary Code"
    ''' <summary>
    ''' Twelve-month summary ending with m_startdate's month. There is one column per month, credit
    ''' category rows and a Gross Profit row, a blank row, debit category rows and a Total Expenses
    ''' row, then the net profit and margin rows. Example: m_startdate 1 March 2024 gives columns
    ''' Apr-23 to Mar-24.
    ''' </summary>
    Private Sub LoadEntriesSummary()
        Dim monthdays As Integer
        Dim idate, sdate, coldate As Date

        sdate = m_startdate.AddMonths(-11)
        idate = m_startdate
        monthdays = Date.DaysInMonth(idate.Year, idate.Month)
        ' idate becomes the last day of the final month and is used only in the group heading.
        idate = monthdays.ToString & "/" & idate.Month & "/" & idate.Year

        'clear everything
        lvEntries.Items.Clear()
        lvEntries.Columns.Clear()


        System.Windows.Forms.Application.DoEvents()

        lvEntries.Columns.Add("", 120, HorizontalAlignment.Left)

        coldate = sdate
        For c = 0 To 11
            lvEntries.Columns.Add(coldate.ToString("MMM-yy"), 60, HorizontalAlignment.Right)
            coldate = coldate.AddMonths(1)
        Next

        gbAccounts.Text = "Monthly Summary From " & FormatDate(sdate.ToString) & " to " & FormatDate(idate.ToString)

        lvEntries.Columns.Add("Total", 80, HorizontalAlignment.Right)

        ListViewResize(lvEntries, 0)
        ' The credit call must come before the debit call, and both before the net rows, because
        ' each fills its own shared totals array.
        LoadEntriesSummaryColumns(True, sdate)
        'gross profit
        lvEntries.Items.Add("")
        LoadEntriesSummaryColumns(False, sdate)


        Dim net As New ListViewItem
        Dim Total, nettotal As Decimal
        net.Text = "Net Profit (Gross Profit Less Overheads)"
        For colcount = 0 To 11
            ' Each month's net is the credit total minus the debit total. Debit totals are already
            ' negated, so credits of 300 and debit categories summing to 80 show 220.00.
            Total = m_CreditSumaryTotals(colcount) - m_DebitSumaryTotals(colcount)
            nettotal = nettotal + Total
            net.SubItems.Add(Total.ToString("0.00"))
        Next
        net.SubItems.Add(nettotal.ToString("0.00"))

        lvEntries.Items.Add("")
        lvEntries.Items.Add(net)

        Dim margin As New ListViewItem
        margin.Text = "Net Profit Margin"
        For colcount = 0 To 11
            ' Margin is net over credits as a percentage, e.g. 300 and 80 give 73.33 %. A month
            ' with no positive credit shows 0.00 % instead of dividing by zero, and this row has
            ' no Total cell.
            If m_CreditSumaryTotals(colcount) > 0 Then
                margin.SubItems.Add((((m_CreditSumaryTotals(colcount) - m_DebitSumaryTotals(colcount)) / m_CreditSumaryTotals(colcount)) * 100).ToString("0.00") & " %")
            Else
                margin.SubItems.Add("0.00 %")
            End If
        Next

        'net profit margin
        lvEntries.Items.Add("")
        lvEntries.Items.Add(margin)


    End Sub


    ''' <summary>
    ''' Adds one row per credit or debit category in SortNo order, holding twelve monthly sums and a
    ''' row total, then a blue total row. It also rebuilds m_CreditSumaryTotals or
    ''' m_DebitSumaryTotals for the caller.
    ''' </summary>
    Private Sub LoadEntriesSummaryColumns(ByVal isCredit As Boolean, ByVal startdate As Date)
        Dim strTable As String = "CreditCols"
        Dim title As String = "CreditName"
        Dim colIDtitle As String = "CreditColID"

        If isCredit = False Then
            strTable = "DebitCols"
            title = "DebitName"
            colIDtitle = "DebitColID"
        End If


        ' Resetting first stops repeated loads from adding to the previous view's totals.
        If isCredit Then
            For col = 0 To 11
                m_CreditSumaryTotals(col) = 0
            Next
        Else
            For col = 0 To 11
                m_DebitSumaryTotals(col) = 0
            Next
        End If

        'open the database
        cnn1.Open()

        'we need an OleDbCommand object to communicate with the database
        Dim command As New OleDb.OleDbCommand
        command.Connection = cnn1
        command.CommandText = "SELECT * FROM " & strTable & " ORDER BY SortNo ASC"
        Dim reader As OleDb.OleDbDataReader

        Dim mth As Date
        Dim RowTotal, Total As Decimal
        Dim monthdays As Integer
        Dim sdate, idate As Date

        Try
            reader = command.ExecuteReader
            While reader.Read

                Dim item As New ListViewItem
                item.Text = reader.Item(reader.GetOrdinal(title)).ToString

                mth = startdate
                RowTotal = 0
                ' Each month runs its own GetColumnTotalForMonth query from day 1 to the month's
                ' last day, so n categories cost 12 × n sum queries.
                For c = 0 To 11
                    monthdays = Date.DaysInMonth(mth.Year, mth.Month)
                    sdate = CDate("01" & "/" & mth.Month & "/" & mth.Year)
                    idate = monthdays.ToString & "/" & mth.Month & "/" & mth.Year
                    Total = GetColumnTotalForMonth(isCredit, reader.Item(reader.GetOrdinal(colIDtitle)).ToString, sdate, idate)
                    RowTotal = RowTotal + Total
                    item.SubItems.Add(Total.ToString("0.00"))
                    mth = mth.AddMonths(1)
                    If isCredit Then
                        m_CreditSumaryTotals(c) = m_CreditSumaryTotals(c) + Total
                    Else
                        m_DebitSumaryTotals(c) = m_DebitSumaryTotals(c) + Total
                    End If
                Next
                item.SubItems.Add(RowTotal.ToString("0.00"))
                lvEntries.Items.Add(item)

            End While
            reader.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of columns", command.CommandText, ex)
        Finally
            cnn1.Close()
        End Try


        ' The total row sums the twelve monthly column totals into its last cell.
        Dim colitem As New ListViewItem

        If isCredit Then
            colitem.Text = "Gross Profit"
        Else
            colitem.Text = "Total Expenses"
        End If

        colitem.BackColor = Color.LightBlue

        RowTotal = 0
        For c = 0 To 11
            If isCredit Then
                colitem.SubItems.Add(m_CreditSumaryTotals(c).ToString("0.00"))
                RowTotal = RowTotal + m_CreditSumaryTotals(c)
            Else
                colitem.SubItems.Add(m_DebitSumaryTotals(c).ToString("0.00"))
                RowTotal = RowTotal + m_DebitSumaryTotals(c)
            End If
        Next
        colitem.SubItems.Add(RowTotal.ToString("0.00"))

        lvEntries.Items.Add(colitem)
    End Sub


    ''' <summary>
    ''' Sums Gross for one category over a date range that includes both ends. Debit sums are
    ''' negated, so a debit category whose stored month total is -45 returns 45.
    ''' </summary>
    Private Function GetColumnTotalForMonth(ByVal IsCredit As Boolean, ByVal Colid As String, ByVal DateFrom As Date, ByVal DateTo As Date) As Decimal
        Dim delta As Decimal = -1
        Dim colname As String = "DebitColID"

        If IsCredit Then
            colname = "CreditColID"
            delta = 1
        End If


        ' Colid goes into the criteria text as it stands, without quotes.
        Return CDec(DBSumField("Entries", "Gross", colname & "=" & Colid & " AND EntryDate >= " & FormatDateForSQL(DateFrom.ToString) & " AND EntryDate <= " & FormatDateForSQL(DateTo.ToString))) * delta
    End Function

#End Region

    Private Sub UpdateEntryToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpdateEntryToolStripMenuItem.Click
        ' Same edit flow as the double-click handler, started from the context menu; rows without
        ' a numeric Tag stop at the checks below.
        If lvEntries.SelectedItems.Count <> 1 Then
            Return
        End If

        If IsNumeric(lvEntries.SelectedItems.Item(0).Tag) = False Then
            Return
        End If

        If Not IsNumeric(lvEntries.SelectedItems.Item(0).Tag) Then
            Return
        End If

        If lvEntries.SelectedItems.Item(0).Tag = Nothing Then
            Return
        End If

        Dim frm As New frmEntryMaint
        Mode = enumModes.Update
        frm.EntryID = lvEntries.SelectedItems.Item(0).Tag

        frm.ShowDialog()
        LoadEntries()
        For Each i As System.Windows.Forms.ListViewItem In lvEntries.Items
            If i.Tag = frm.EntryID Then
                i.Selected = True
                i.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub llExpot_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llExpot.LinkClicked
        ExportCSV()
    End Sub

    ''' <summary>
    ''' Writes the current list view to a CSV file the user chooses: title lines, the column
    ''' headers, one line per row and a footer. The file is then opened with the system's default
    ''' application.
    ''' </summary>
    Private Sub ExportCSV()
        Dim filename As String = ""
        Dim dlg As SaveFileDialog = New SaveFileDialog

        dlg.AddExtension = True
        dlg.Filter = "Export Container Statistics to CSV |*.csv"
        dlg.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.MyDocuments
        dlg.OverwritePrompt = True
        dlg.ValidateNames = True
        dlg.Title = "Export Quote Items to csv file"
        dlg.CheckPathExists = True

        If dlg.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Return
        End If

        filename = dlg.FileName
        Dim oStrm As System.IO.FileStream
        Dim oSW As System.IO.StreamWriter
        Dim lineout As String = ""


        ' An existing file is deleted first. If that fails, for instance because another program
        ' holds it open, a message is shown and the export stops.
        If System.IO.File.Exists(filename) = True Then
            'clear the file if it already exists
            Try
                System.IO.File.Delete(filename)

            Catch ex As Exception
                'if there is a problem deleting the file, then quit
                MessageBox.Show("Report is already open")
                Return
            End Try
        End If

        oStrm = New System.IO.FileStream(filename, IO.FileMode.Create)

        oSW = New System.IO.StreamWriter(oStrm)

        oSW.Write("Report Produced: " & FormatDate(Today.ToString) & vbCrLf)
        oSW.Write(vbCrLf)
        Dim orgname As String = DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "OrganisationName")
        If Trim(orgname) <> "" Then

            If btnMonthlyDetail.IsChecked Then
                oSW.Write("Monthly Detailed Accounts for " & orgname & vbCrLf)
            End If

            If btnMonthlySummary.IsChecked Then
                oSW.Write("Summary Accounts for " & orgname & vbCrLf)
            End If

            If btnListEntries.IsChecked Then
                oSW.Write("List of Account Entries for " & orgname & vbCrLf)
            End If

            oSW.Write(vbCrLf)
        End If

        If m_showall Then
            oSW.Write("Report For Entire Period" & vbCrLf)
        Else
            oSW.Write("Report For Period " & FormatDate(m_startdate.ToString) & " To " & FormatDate(m_enddate.ToString) & vbCrLf)
        End If

        oSW.Write(vbCrLf)

        lineout = ""
        ' Commas in headers become slashes and line breaks become spaces, and every header is
        ' followed by a comma.
        For Each c As ColumnHeader In lvEntries.Columns
            Dim s As String
            s = c.Text
            s = s.Replace(vbCrLf, " ")
            s = s.Replace(",", "/")
            lineout = lineout & s & ","
        Next

        oSW.Write(lineout & vbCrLf)

        For Each i As System.Windows.Forms.ListViewItem In lvEntries.Items


            lineout = ""
            ' Each cell is quoted, with its commas replaced by spaces. A line has as many cells as
            ' the row has subitems, so spacer and totals rows can be shorter than the header.
            For x = 0 To i.SubItems.Count - 1
                lineout = lineout & """" & i.SubItems(x).Text.Replace(",", " ") & ""","
            Next

            oSW.Write(lineout & vbCrLf)

        Next

        oSW.Write(vbCrLf)
        oSW.Write("Report Produced by ObraTo. Please visit www.vendor.example for more information" & vbCrLf)

        ' The writer is closed before the stream so its buffered text reaches the file.
        oSW.Close()
        oStrm.Close()

        'Open the spreadsheet
        Try
            ' The file is already written, so a failure to open it is ignored.
            System.Diagnostics.Process.Start(filename)
        Catch ex As Exception
            'problem opening spreadsheet
        End Try

    End Sub

    ''' <summary>
    ''' One handler for the three layout buttons keeps exactly one of them on. Events from a button
    ''' turning off return at once, so switching the others off here causes no extra reloads; only
    ''' the newly selected button reaches LoadEntries. Detail and list reset the period to the
    ''' current month, while summary keeps the current m_startdate as its final month.
    ''' </summary>
    Private Sub btnMonthlyDetail_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles btnMonthlyDetail.ToggleStateChanged, btnMonthlySummary.ToggleStateChanged, btnListEntries.ToggleStateChanged
        Dim b As Telerik.WinControls.UI.RadToggleButton
        Dim name As String

        b = sender

        If b.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off Then
            Return
        End If

        name = b.Name
        If name = "btnMonthlyDetail" Then
            If btnMonthlyDetail.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                btnMonthlySummary.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
                btnListEntries.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off

                m_startdate = "01/" & Today.Month & "/" & Today.Year
                m_enddate = CalcEndDate(m_startdate)
            End If
        ElseIf name = "btnMonthlySummary" Then
            If btnMonthlySummary.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                btnMonthlyDetail.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
                btnListEntries.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
            End If
        ElseIf name = "btnListEntries" Then
            If btnListEntries.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On Then
                btnMonthlyDetail.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
                btnMonthlySummary.ToggleState = Telerik.WinControls.Enumerations.ToggleState.Off
                m_startdate = "01/" & Today.Month & "/" & Today.Year
                m_enddate = CalcEndDate(m_startdate)
            End If
        End If

        LoadEntries()

    End Sub

End Class
