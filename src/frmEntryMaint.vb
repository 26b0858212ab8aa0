' Adds or edits one income or expense row in the Entries table through the shared OleDb connection
' cnn1. On load, Add mode prepares a blank expense form. Other modes read the row keyed by EntryID
' into the controls. The credit and debit radio buttons decide which column list fills lcColumn.
' The net, VAT and gross boxes are kept consistent by their validating handlers, which call the
' two calculation links and Calc3rd using the multiplier in m_vatrate that CheckVAT sets from the
' entry date. Saving validates every field, then inserts or updates the row with debit amounts
' stored as negatives. EntryID must be set before the form loads when Mode is not Add.
Imports System.Data.OleDb
Public Class frmEntryMaint

    ''' <summary>
    ''' Holds one plus the VAT percentage as a fraction, so a 20% rate is kept as 1.2. It stays 0
    ''' until CheckVAT runs; both branches of the load handler call CheckVAT.
    ''' </summary>
    Private m_vatrate As Decimal = 0
    ''' <summary>
    ''' Key of the row being edited, passed as a parameter to the select and update and to
    ''' DeleteEntry.
    ''' </summary>
    Private m_entryid As String

    Public Property EntryID() As String
        Get
            Return m_entryid
        End Get
        Set(ByVal Value As String)
            m_entryid = Value
        End Set
    End Property

    ''' <summary>
    ''' The radio toggle handlers are the only callers of LoadColumns, so checking rbDebit here, or
    ''' rbCredit or rbDebit inside LoadEntry, is what fills the column list.
    ''' </summary>
    Private Sub frmEntryMaint_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        lbInvalidDate.Hide()
        lbInvalidColumn.Hide()
        lbInvalidDescription.Hide()
        lbInvalidCalculation.Hide()
        lbInvalidThree.Hide()
        llDeleteEntry.Hide()

        ' Without VAT registration only the gross box is visible, and its label becomes "Total".
        If Not IsVatRegistered() Then
            'Non VAT Registered Company
            lbNet.Hide()
            tbNet.Hide()
            lbVAT.Hide()
            tbVAT.Hide()
            llCalcGross.Hide()
            chkZeroRated.Hide()
            lbGross.Text = "Total"
        End If

        If Mode = enumModes.Add Then
            ssStatus.Text = "Please enter the new income/expense"
            rbDebit.IsChecked = True
            llCalcNet.Hide()
            llCalcGross.Hide()
            ' Uses today's rate until a date is typed; tbDate_LostFocus recalculates it from the
            ' entered date.
            CheckVAT(Today)
            If rbCredit.IsChecked = True Then
                Me.Text = "Add Income Entry"
                ssStatus.Text = "Please add Income Entry"
                btnAddEntry.Text = "Add Income Entry"
            Else
                Me.Text = "Add Expense Entry"
                ssStatus.Text = "Please add Expense Entry"
                btnAddEntry.Text = "Add Expense Entry"
            End If
        Else
            'Update Entry
            LoadEntry()
            llCalcNet.Hide()
            llCalcGross.Hide()
            ' Deleting is offered only for an existing entry.
            llDeleteEntry.Show()
            CheckVAT(CDate(tbDate.Text))
            If rbCredit.IsChecked = True Then
                Me.Text = "Update Income Entry"
                ssStatus.Text = "Please update Income Entry"
                btnAddEntry.Text = "Update Income Entry"
            Else
                Me.Text = "Update Expense Entry"
                ssStatus.Text = "Please update Expense Entry"
                btnAddEntry.Text = "Update Expense Entry"
            End If
        End If

    End Sub

    ''' <summary>
    ''' Opens cnn1 itself and closes it in Finally. Checking a radio button here runs LoadColumns
    ''' while the connection is open, which is why LoadColumns leaves an already open connection
    ''' open. Stored amounts carry the debit sign, so they are multiplied back to positive. For
    ''' example, a row with DebitColID 3 and Gross -120 shows 120.00 and selects the column item
    ''' tagged "3".
    ''' </summary>
    Private Sub LoadEntry()

        Dim l_cmd As OleDbCommand

        cnn1.Open()
        l_cmd = New OleDbCommand
        l_cmd.Connection = cnn1

        ' OleDb placeholders are positional, so the parameter name is ignored and only its order
        ' counts.
        l_cmd.CommandText = "SELECT * FROM Entries WHERE EntryID=?"
        l_cmd.Parameters.AddWithValue("@EntryID", EntryID)

        Try
            Dim rs As OleDbDataReader
            rs = l_cmd.ExecuteReader()
            If rs.Read Then
                tbDate.Text = FormatDate(rs.Item(rs.GetOrdinal("EntryDate")).ToString)
                tbDescription.Text = rs.Item(rs.GetOrdinal("Description")).ToString
                Dim l_credit As Integer = rs.Item(rs.GetOrdinal("CreditColID")).ToString
                Dim l_debit As Integer = rs.Item(rs.GetOrdinal("DebitColID")).ToString
                Dim l_multi As Integer = 0
                Dim l_col As Integer = 0
                ' A positive credit column marks an income row. Anything else, including both ids
                ' being 0, is treated as an expense.
                If l_credit > 0 Then
                    rbCredit.IsChecked = True
                    l_col = l_credit
                    l_multi = 1
                Else
                    rbDebit.IsChecked = True
                    l_col = l_debit
                    l_multi = -1
                End If
                Dim l_net, l_vat, l_gross As Decimal
                l_net = CDec(rs.Item(rs.GetOrdinal("Net")).ToString) * l_multi
                l_vat = CDec(rs.Item(rs.GetOrdinal("VAT")).ToString) * l_multi
                l_gross = CDec(rs.Item(rs.GetOrdinal("Gross")).ToString) * l_multi
                tbNet.Text = l_net.ToString("0.00")
                tbVAT.Text = l_vat.ToString("0.00")
                tbGross.Text = l_gross.ToString("0.00")

                ' Tags hold column ids as strings, as written by LoadColumns. If no tag matches,
                ' nothing is selected and IsDetailsValid will then report a missing column.
                For Each lItem As Telerik.WinControls.UI.RadListDataItem In lcColumn.Items
                    If lItem.Tag = l_col.ToString Then
                        lItem.Selected = True
                        Exit For
                    End If
                Next

                ' Depends on the stored field text converting to a Boolean.
                chkZeroRated.Checked = rs.Item(rs.GetOrdinal("ZeroRated")).ToString

            End If
            rs.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to load entry", l_cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

    End Sub

    ''' <summary>
    ''' The table and field names come only from the two fixed literal sets chosen here, never from
    ''' user input.
    ''' </summary>
    Private Sub LoadColumns()


        Dim l_cmd As OleDbCommand
        Dim l_sql As String = ""
        Dim l_colid As String = ""
        Dim l_colname As String = ""

        If rbCredit.IsChecked = True Then
            l_colname = "CreditName"
            l_colid = "CreditColID"
            l_sql = "CreditCols"
        Else
            l_colname = "DebitName"
            l_colid = "DebitColID"
            l_sql = "DebitCols"
        End If

        ' Clearing first means switching between income and expense never mixes the two lists, and
        ' it also drops any earlier selection.
        lcColumn.Items.Clear()

        Dim l_state As ConnectionState
        ' Remembers whether the caller already had the connection open, so the Finally block only
        ' closes a connection this method opened.
        l_state = cnn1.State

        If cnn1.State = ConnectionState.Closed Then cnn1.Open()
        l_cmd = New OleDbCommand
        l_cmd.Connection = cnn1

        ' Items appear in SortNo order.
        l_cmd.CommandText = "SELECT * FROM " & l_sql & " ORDER BY SortNo ASC"

        Try

            Dim rs As OleDbDataReader
            rs = l_cmd.ExecuteReader()
            While rs.Read
                Dim dataItem1 As Telerik.WinControls.UI.RadListDataItem = New Telerik.WinControls.UI.RadListDataItem
                ' The id is kept as text in Tag. LoadEntry matches it as a string, and InsertEntry
                ' and UpdateEntry convert it back with CInt.
                dataItem1.Tag = rs.Item(rs.GetOrdinal(l_colid)).ToString
                dataItem1.Text = rs.Item(rs.GetOrdinal(l_colname)).ToString
                lcColumn.Items.Add(dataItem1)
            End While

            rs.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of columns", l_cmd.CommandText, ex)
        Finally
            If l_state = ConnectionState.Closed Then cnn1.Close()
        End Try

        'If there's only one column then select it

        If lcColumn.Items.Count = 1 Then lcColumn.Items(0).Selected = True

    End Sub
    ''' <summary>
    ''' Acts only when the button becomes checked, so the unchecking side of the pair does nothing.
    ''' It relabels the form for income and reloads the column list, which clears the current
    ''' selection.
    ''' </summary>
    Private Sub rbCredit_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles rbCredit.ToggleStateChanged
        If rbCredit.IsChecked = True Then
            lbSelectColumn.Text = "Select Income Type"
            lbInvalidColumn.Text = "An 'Income Type' must be selected"
            If Mode = enumModes.Add Then
                Me.Text = "Adding an Income Entry"
                btnAddEntry.Text = "Add Income Entry"
            Else
                Me.Text = "Updating an Income Entry"
                btnAddEntry.Text = "Update Income Entry"
            End If
            LoadColumns()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the credit handler for expenses.
    ''' </summary>
    Private Sub rbDebit_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles rbDebit.ToggleStateChanged
        If rbDebit.IsChecked = True Then
            lbSelectColumn.Text = "Select Expense Type"
            lbInvalidColumn.Text = "An 'Expense Type' must be selected"
            If Mode = enumModes.Add Then
                Me.Text = "Adding an Expense Entry"
                btnAddEntry.Text = "Add Expense Entry"
            Else
                Me.Text = "Updating an Expense Entry"
                btnAddEntry.Text = "Update Expense Entry"
            End If
            LoadColumns()
        End If
    End Sub
    ''' <summary>
    ''' The VAT rate follows the entry date. An unreadable date falls back to today's rate rather
    ''' than keeping the old one.
    ''' </summary>
    Private Sub tbDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDate.LostFocus
        If IsDate(tbDate.Text) Then
            CheckVAT(CDate(tbDate.Text))
        Else
            'Use Today's Date by default
            CheckVAT(Today)
        End If
    End Sub
    Private Sub tbDate_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDate.TextChanged
    End Sub
    ''' <summary>
    ''' For example, a percentage of 20 sets the label to "VAT @ 20%" and m_vatrate to 1.2. A
    ''' percentage of 0 gives 1, which makes both calculation links produce zero VAT.
    ''' </summary>
    Private Sub CheckVAT(ByVal vatdate As Date)

        Dim l_vatrate As Decimal

        l_vatrate = GetVATPercentage(vatdate)
        lbVAT.Text = "VAT @ " & l_vatrate & "%"
        m_vatrate = 1 + (l_vatrate / 100)

    End Sub
    ''' <summary>
    ''' Works back from gross. Net is recomputed as gross minus the rounded VAT so the three boxes
    ''' sum exactly. For example, gross 10.00 at 1.2 gives 8.3333, VAT 1.67 and net 8.33. With zero
    ''' rating, VAT is 0 and net equals gross. The validating handlers also call this directly with
    ''' Nothing arguments.
    ''' </summary>
    Private Sub llCalcNet_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCalcNet.LinkClicked
        Dim l_gross, l_net, l_vat As Decimal

        If IsNumeric(tbGross.Text) Then
            'Calculate Net Value
            l_gross = CDec(tbGross.Text)
            l_net = CDec(tbGross.Text) / m_vatrate
            l_vat = Math.Round(CDec(tbGross.Text) - l_net, 2)
            If chkZeroRated.Checked Then l_vat = 0
            l_net = l_gross - l_vat
            tbVAT.Text = l_vat.ToString("0.00")
            tbNet.Text = l_net.ToString("0.00")
        End If

    End Sub
    ''' <summary>
    ''' Works forward from net. For example, net 8.33 at 1.2 gives VAT Round(1.666, 2) = 1.67 and
    ''' gross 10.00. Zero rating makes gross equal net.
    ''' </summary>
    Private Sub llCalcGross_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llCalcGross.LinkClicked
        Dim l_gross, l_vat As Decimal

        If IsNumeric(tbNet.Text) Then
            'Calculate Gross Value
            l_vat = Math.Round(CDec(tbNet.Text) * (m_vatrate - 1), 2)
            If chkZeroRated.Checked Then l_vat = 0
            l_gross = l_vat + CDec(tbNet.Text)
            tbVAT.Text = l_vat.ToString("0.00")
            tbGross.Text = l_gross.ToString("0.00")
        End If

    End Sub
    ''' <summary>
    ''' The link is offered only when net is a number and gross is not, that is, when it would fill
    ''' an empty gross.
    ''' </summary>
    Private Sub tbNet_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbNet.TextChanged
        If IsNumeric(tbNet.Text) Then
            If Not IsNumeric(tbGross.Text) Then
                llCalcGross.Show()
            Else
                llCalcGross.Hide()
            End If
        Else
            llCalcGross.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Enter in the gross box submits the form, but only when gross is numeric. e.Handled stops the
    ''' key from reaching the box.
    ''' </summary>
    Private Sub tbGross_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles tbGross.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            If IsNumeric(tbGross.Text) Then
                e.Handled = True
                btnAddEntry.PerformClick()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Net can be derived only for a VAT-registered company. Otherwise gross is the single total.
    ''' </summary>
    Private Sub tbGross_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbGross.TextChanged
        If IsNumeric(tbGross.Text) Then
            If Not IsNumeric(tbNet.Text) Then
                If IsVatRegistered() Then
                    llCalcNet.Show()
                End If
            Else
                llCalcNet.Hide()
            End If
        Else
            llCalcNet.Hide()
        End If
    End Sub
    ''' <summary>
    ''' A valid net is normalised to two decimals and then drives VAT and gross through the gross
    ''' link, replacing any gross already present. Calc3rd then fills whatever is still missing.
    ''' </summary>
    Private Sub tbNet_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbNet.Validating
        If IsNumeric(tbNet.Text) Then
            tbNet.Text = CDec(tbNet.Text).ToString("0.00")
            lbInvalidThree.Hide()
            llCalcGross_LinkClicked(Nothing, Nothing)
        End If
        Calc3rd()
    End Sub
    Private Sub tbVAT_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbVAT.TextChanged
    End Sub
    ''' <summary>
    ''' VAT is only normalised here. Calc3rd derives net or gross if exactly one of them is blank.
    ''' </summary>
    Private Sub tbVAT_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbVAT.Validating
        If IsNumeric(tbVAT.Text) Then
            tbVAT.Text = CDec(tbVAT.Text).ToString("0.00")
            lbInvalidThree.Hide()
        End If
        Calc3rd()
    End Sub
    ''' <summary>
    ''' A valid gross drives net and VAT through the net link, replacing any net already present.
    ''' </summary>
    Private Sub tbGross_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbGross.Validating
        If IsNumeric(tbGross.Text) Then
            tbGross.Text = CDec(tbGross.Text).ToString("0.00")
            lbInvalidThree.Hide()
            llCalcNet_LinkClicked(Nothing, Nothing)
        End If
        Calc3rd()
    End Sub
    ''' <summary>
    ''' Zero rating first forces VAT to 0.00. Then, if exactly one of the three boxes is not
    ''' numeric, it is derived from the other two. For example, net 50.00, VAT 10.00 and a blank
    ''' gross give 60.00. If all three are numeric, or two are blank, nothing changes.
    ''' </summary>
    Private Sub Calc3rd()
        If chkZeroRated.Checked Then tbVAT.Text = "0.00"
        If IsNumeric(tbNet.Text) And IsNumeric(tbVAT.Text) And IsNumeric(tbGross.Text) Then
            'do nothing
        ElseIf IsNumeric(tbNet.Text) And IsNumeric(tbVAT.Text) And Not IsNumeric(tbGross.Text) Then
            tbGross.Text = (CDec(tbNet.Text) + CDec(tbVAT.Text)).ToString("0.00")
        ElseIf Not IsNumeric(tbNet.Text) And IsNumeric(tbVAT.Text) And IsNumeric(tbGross.Text) Then
            tbNet.Text = (CDec(tbGross.Text) - CDec(tbVAT.Text)).ToString("0.00")
        ElseIf IsNumeric(tbNet.Text) And Not IsNumeric(tbVAT.Text) And IsNumeric(tbGross.Text) Then
            tbVAT.Text = (CDec(tbGross.Text) - CDec(tbNet.Text)).ToString("0.00")
        Else
            'not enough info to do a calculation
        End If
    End Sub
    ''' <summary>
    ''' Clears the dependent box so a calculation link can rebuild it, with net taking precedence
    ''' over gross. For example, net 100 and gross 120 become VAT 0.00 and gross 100.00 when
    ''' checked. When unchecked, VAT is recomputed at the current rate.
    ''' </summary>
    Private Sub chkZeroRated_ToggleStateChanged(ByVal sender As Object, ByVal args As Telerik.WinControls.UI.StateChangedEventArgs) Handles chkZeroRated.ToggleStateChanged
        If chkZeroRated.Checked Then tbVAT.Text = "0.00"
        If IsNumeric(tbNet.Text) Then
            tbGross.Text = ""
            llCalcGross_LinkClicked(Nothing, Nothing)
        ElseIf IsNumeric(tbGross.Text) Then
            tbNet.Text = ""
            llCalcNet_LinkClicked(Nothing, Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Nothing is written unless every check passes. After a successful update the form closes.
    ''' After a successful add the user can keep entering.
    ''' </summary>
    Private Sub btnAddEntry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddEntry.Click

        If Not IsDetailsValid() Then
            ssStatus.Text = "Please fix errors on form"
            MessageBox.Show("Invalid information has been entered, please correct", "ObraTo", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' A failed write has shown its error; the window stays open with what was typed.
            If Mode = enumModes.Add Then
                If Not InsertEntry() Then Exit Sub
            Else
                If Not UpdateEntry() Then Exit Sub
            End If

            If Mode = enumModes.Update Then
                Me.Close()
            Else
                Dim l_message As String = ""

                If rbCredit.IsChecked = True Then
                    l_message = "Credit has been added. Would you like to add another credit?"
                Else
                    l_message = "Debit has been added. Would you like to add another debit?"
                End If
                If MessageBox.Show(l_message, "ObraTo", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = DialogResult.No Then
                    Me.Close()
                Else
                    ' Resetting leaves the income/expense choice, the selected column and the
                    ' zero-rated flag as they were, so several entries of the same type can be
                    ' keyed in a row.
                    tbDate.Text = ""
                    tbDescription.Text = ""
                    tbNet.Text = ""
                    tbVAT.Text = ""
                    tbGross.Text = ""
                    If rbCredit.IsChecked Then
                        ssStatus.Text = "Please add another credit"
                    Else
                        ssStatus.Text = "Please add another debit"
                    End If
                    tbDate.Select()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True only after the command has executed. On failure it shows the error and returns
    ''' False, and the Finally block always closes cnn1. Exactly one of the two column ids is
    ''' non-zero, which is how LoadEntry later tells income from expense. An expense gross of 120 is
    ''' stored as -120.
    ''' </summary>
    Private Function InsertEntry() As Boolean

        InsertEntry = False

        cnn1.Open()
        Dim l_cmd As OleDbCommand
        l_cmd = New OleDbCommand
        l_cmd.Connection = cnn1

        Dim l_debitcol, l_creditcol As Integer
        l_debitcol = 0 : l_creditcol = 0

        If rbCredit.IsChecked Then
            l_creditcol = CInt(lcColumn.SelectedItem.Tag)
        Else
            l_debitcol = CInt(lcColumn.SelectedItem.Tag)
        End If

        'Turn debit values into negative values
        Dim l_multi As Integer = 1
        If rbDebit.IsChecked Then l_multi = -1

        Dim l_net As Decimal = CDec(tbNet.Text) * l_multi
        Dim l_vat As Decimal = CDec(tbVAT.Text) * l_multi
        Dim l_gross As Decimal = CDec(tbGross.Text) * l_multi

        Try
            ' Date and description go in as positional parameters for the two placeholders.
            ' Amounts, column ids and the zero-rated flag are written into the statement text,
            ' with the flag as True or False.
            l_cmd.CommandText = "INSERT INTO Entries (EntryDate,Description,Net,VAT,Gross,CreditColID,DebitColID,ZeroRated) " & _
           "VALUES (?,?," & l_net.ToString & "," & _
           l_vat.ToString & "," & _
           l_gross.ToString & "," & _
           l_creditcol.ToString & "," & _
           l_debitcol.ToString & "," & _
           chkZeroRated.Checked.ToString & ")"
            ' Parameters must be added in the same order as the placeholders appear in the
            ' statement.
            l_cmd.Parameters.Add("@EntryDate", OleDbType.Date).Value = CDate(tbDate.Text)
            l_cmd.Parameters.AddWithValue("@Description", tbDescription.Text)

            l_cmd.ExecuteScalar()
            InsertEntry = True

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to insert entry", l_cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Same sign and column rules as InsertEntry. Here the three positional parameters are the
    ''' date, the description and then EntryID for the WHERE clause.
    ''' </summary>
    Private Function UpdateEntry() As Boolean

        UpdateEntry = False

        cnn1.Open()
        Dim l_cmd As OleDbCommand
        l_cmd = New OleDbCommand
        l_cmd.Connection = cnn1

        Dim l_debitcol, l_creditcol As Integer
        l_debitcol = 0 : l_creditcol = 0

        If rbCredit.IsChecked Then
            l_creditcol = CInt(lcColumn.SelectedItem.Tag)
        Else
            l_debitcol = CInt(lcColumn.SelectedItem.Tag)
        End If

        'Turn debit values into negative values
        Dim l_multi As Integer = 1
        If rbDebit.IsChecked Then l_multi = -1

        Dim l_net As Decimal = CDec(tbNet.Text) * l_multi
        Dim l_vat As Decimal = CDec(tbVAT.Text) * l_multi
        Dim l_gross As Decimal = CDec(tbGross.Text) * l_multi

        Try
            l_cmd.CommandText = "UPDATE Entries SET EntryDate=?" & _
           ",Description=?" & _
           ",Net=" & l_net.ToString & _
           ",VAT=" & l_vat.ToString & _
           ",Gross=" & l_gross.ToString & _
           ",CreditColID=" & l_creditcol.ToString & _
           ",DebitColID=" & l_debitcol.ToString & _
           ",ZeroRated=" & chkZeroRated.Checked.ToString & _
           " WHERE EntryID=?"
            l_cmd.Parameters.Add("@EntryDate", OleDbType.Date).Value = CDate(tbDate.Text)
            l_cmd.Parameters.AddWithValue("@Description", tbDescription.Text)
            l_cmd.Parameters.AddWithValue("@EntryID", EntryID)

            l_cmd.ExecuteScalar()
            UpdateEntry = True

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to update entry", l_cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

    End Function
    ''' <summary>
    ''' Runs every check instead of stopping at the first failure, so each error label and box
    ''' colour reflects the current input. The result starts True and can only be set to False. Net
    ''' plus VAT must equal gross exactly, so 100.00 + 20.00 against 120.01 fails.
    ''' </summary>
    Private Function IsDetailsValid() As Boolean

        IsDetailsValid = True

        'Check a column has been selected
        If lcColumn.SelectedItems.Count <> 1 Then
            lbInvalidColumn.Show()
            IsDetailsValid = False
        Else
            lbInvalidColumn.Hide()
        End If

        'Check a description has been entered
        If Trim(tbDescription.Text) = "" Then
            lbInvalidDescription.Show()
            IsDetailsValid = False
        Else
            lbInvalidDescription.Hide()
        End If

        'Check date is valid
        If IsDate(tbDate.Text) Then
            lbInvalidDate.Hide()
        Else
            lbInvalidDate.Show()
            IsDetailsValid = False
        End If

        'Check Net/VAT/Gross is valid
        tbNet.BackColor = Color.White
        tbVAT.BackColor = Color.White
        tbGross.BackColor = Color.White
        lbInvalidThree.Hide()

        If Not IsNumeric(tbNet.Text) Then
            tbNet.BackColor = g_errorcolour
            lbInvalidThree.Show()
            IsDetailsValid = False
        End If

        If Not IsNumeric(tbVAT.Text) Then
            tbVAT.BackColor = g_errorcolour
            lbInvalidThree.Show()
            IsDetailsValid = False
        End If

        If Not IsNumeric(tbGross.Text) Then
            tbGross.BackColor = g_errorcolour
            lbInvalidThree.Show()
            IsDetailsValid = False
        End If

        ' The sum check needs all three boxes numeric. Otherwise the calculation label keeps
        ' whatever state it had.
        If IsNumeric(tbNet.Text) And IsNumeric(tbVAT.Text) And IsNumeric(tbGross.Text) Then
            If CDec(tbNet.Text) + CDec(tbVAT.Text) <> CDec(tbGross.Text) Then
                lbInvalidCalculation.Show()
                IsDetailsValid = False
            Else
                lbInvalidCalculation.Hide()
            End If
        End If

    End Function
    ''' <summary>
    ''' Six digits are read as three two-digit groups. For example, 290507 becomes "29/05/07", which
    ''' IsDate then interprets under the current culture. If that succeeds the method exits early,
    ''' leaving the label and colour as they were. Otherwise the text goes through the general date
    ''' check below.
    ''' </summary>
    Private Sub tbDate_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbDate.Validating
        If tbDate.Text.Length = 6 And IsNumeric(tbDate.Text) Then
            'We have user just entered 290507 in the textbox
            Dim l_date As String = Trim(tbDate.Text)
            l_date = l_date.Substring(0, 2) & "/" & l_date.Substring(2, 2) & "/" & l_date.Substring(4, 2)
            If IsDate(l_date) Then
                tbDate.Text = FormatDate(l_date)
                Exit Sub
            End If
        End If

        If IsDate(tbDate.Text) Then
            lbInvalidDate.Hide()
            tbDate.Text = FormatDate(tbDate.Text)
        Else
            lbInvalidDate.Show()
            tbDate.BackColor = g_errorcolour
        End If

    End Sub
    Private Sub tbDescription_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbDescription.TextChanged
    End Sub
    ''' <summary>
    ''' Whitespace-only text counts as empty, matching the check in IsDetailsValid.
    ''' </summary>
    Private Sub tbDescription_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles tbDescription.Validating
        If Trim(tbDescription.Text) = "" Then
            lbInvalidDescription.Show()
        Else
            lbInvalidDescription.Hide()
        End If
    End Sub
    ''' <summary>
    ''' Updates the column warning immediately when the selection changes rather than waiting for
    ''' the save.
    ''' </summary>
    Private Sub lcColumn_SelectedIndexChanged(ByVal sender As Object, ByVal e As Telerik.WinControls.UI.Data.PositionChangedEventArgs) Handles lcColumn.SelectedIndexChanged
        If lcColumn.SelectedItems.Count = 0 Then
            lbInvalidColumn.Show()
        Else
            lbInvalidColumn.Hide()
        End If
    End Sub
    ''' <summary>
    ''' No is the default button. After confirmation the form closes right after DeleteEntry
    ''' returns, without checking a result.
    ''' </summary>
    Private Sub llDeleteEntry_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llDeleteEntry.LinkClicked

        Dim Ans As DialogResult

        Ans = MessageBox.Show("Are you sure you want to delete the current entry?", "ObraTo", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)

        If Ans = DialogResult.No Then
            ssStatus.Text = "Entry has not been deleted"
        Else
            DeleteEntry(EntryID)
            Me.Close()
        End If

    End Sub
End Class
