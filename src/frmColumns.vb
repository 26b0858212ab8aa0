''' <summary>
''' Lets the user list, add, rename, reorder and delete either income or expense types, with
''' IsCreditColumn choosing at load which table, id column and name column every later SQL string
''' uses. Each change is written through the shared DB helpers, then ReorderSortNos renumbers the
''' rows 10, 20, 30 and so on, and LoadColumns refills the list in SortNo order with each item's Tag
''' holding the row id. Adding and renaming set the shared Mode, show frmColumnsMaint modally and go
''' on only if Success is set afterwards. Deleting is refused while any Entries row still points at
''' the type.
''' </summary>
Public Class frmColumns
    ''' <summary>
    ''' Table and column names spliced into the SQL below; these defaults match the credit case, and
    ''' Load assigns them again either way, so IsCreditColumn must be set before the form loads.
    ''' </summary>
    Dim m_table As String = "CreditCols"
    Dim m_idname As String = "CreditColID"
    Dim m_name As String = "CreditName"
    Public Property IsCreditColumn As Boolean
        Get
            Return m_IsCreditColumn
        End Get
        Set(value As Boolean)
            m_IsCreditColumn = value
        End Set
    End Property
    Dim m_IsCreditColumn As Boolean
    Private Sub frmColumns_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Delete stays hidden until the list has a selection.
        btnDelete.Hide()
        If IsCreditColumn Then
            Me.Text = "Maintain Income Types"
            btnNewColumn.Text = "Add New Income Type"
            btnDelete.Text = "Delete Income Type"
            m_table = "CreditCols"
            m_idname = "CreditColID"
            m_name = "CreditName"
        Else
            Me.Text = "Maintain Expense Types"
            btnNewColumn.Text = "Add New Expense Type"
            btnDelete.Text = "Delete Expense Type"
            m_table = "DebitCols"
            m_idname = "DebitColID"
            m_name = "DebitName"
        End If
        LoadColumns()
    End Sub

    Private Sub btnNewColumn_Click(sender As Object, e As EventArgs) Handles btnNewColumn.Click
        Dim frm As New frmColumnsMaint
        Mode = enumModes.Add
        frm.IsCreditColumn = IsCreditColumn
        frm.ShowDialog()
        If Not Success Then Exit Sub
        ' The new type goes just after the current highest SortNo: a top value of 50 gives 51,
        ' while an empty table or a non-numeric result gives 1; ReorderSortNos then spaces it out
        ' again.
        Dim lastno As String = DBGetSingleStringFromSingleRecord(m_table, "Order BY SortNo DESC", "SortNo")
        Dim sortno As Integer = 1
        If IsNumeric(lastno) Then
            sortno = CInt(lastno)
            sortno += 1
        End If
        ' The name is passed through DBValueCheck and quoted, while SortNo goes in unquoted as a
        ' number.
        DBInsertRecord(m_table, m_name & ",SortNo", "'" & DBValueCheck(frm.tbColumn.Text) & "'," & sortno.ToString)
        ReorderSortNos()
        LoadColumns()
        ' The new row is found again by its text, so if two types share a name the first one in
        ' the list is selected.
        For Each lvi As ListViewItem In lvColumns.Items
            If lvi.Text = frm.tbColumn.Text Then
                lvi.Selected = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens cnn1 itself and closes it in Finally, so it must not be called while cnn1is already
    ''' open; a read error shows a message and leaves the list partly filled or empty.
    ''' </summary>
    Private Sub LoadColumns()
        lvColumns.Items.Clear()
        cnn1.Open()
        Dim s_Cmd As New OleDb.OleDbCommand
        s_Cmd.Connection = cnn1
        s_Cmd.CommandText = "SELECT * FROM " & m_table & " ORDER BY SortNo ASC"
        Try
            Dim s_Reader As OleDb.OleDbDataReader = s_Cmd.ExecuteReader()
            While s_Reader.Read
                Dim lvi As New ListViewItem
                ' The id kept in Tag is spliced unquoted into the WHERE clauses of rename, move
                ' and delete.
                lvi.Tag = s_Reader.Item(s_Reader.GetOrdinal(m_idname)).ToString
                lvi.Text = s_Reader.Item(s_Reader.GetOrdinal(m_name)).ToString
                lvColumns.Items.Add(lvi)
            End While
            s_Reader.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of types", s_Cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
    End Sub

    Private Sub lvColumns_DoubleClick(sender As Object, e As EventArgs) Handles lvColumns.DoubleClick
        If lvColumns.SelectedItems.Count <> 1 Then Exit Sub
        Dim frm As New frmColumnsMaint
        Mode = enumModes.Update
        frm.IsCreditColumn = IsCreditColumn
        frm.tbColumn.Text = lvColumns.SelectedItems(0).Text
        frm.ShowDialog()
        If Not Success Then Exit Sub
        ' The row is updated by the id in Tag and the item's text is changed in place without
        ' reloading, so the list order stays as it was.
        DBUpdateRecords(m_table, m_name & "='" & DBValueCheck(frm.tbColumn.Text) & "'", m_idname & "=" & lvColumns.SelectedItems(0).Tag)
        lvColumns.SelectedItems(0).Text = frm.tbColumn.Text
    End Sub

    Private Sub lvColumns_Resize(sender As Object, e As EventArgs) Handles lvColumns.Resize
        ListViewResize(lvColumns, -1)
    End Sub

    Private Sub lvColumns_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvColumns.SelectedIndexChanged
        If lvColumns.SelectedItems.Count > 0 Then
            btnDelete.Show()
        Else
            btnDelete.Hide()
        End If
    End Sub

    ''' <summary>
    ''' Walks the rows in their current SortNo order and rewrites each one to 10, 20, 30 and so on,
    ''' issuing one update per row while the reader on cnn1 is still open. For example, rows at 10,
    ''' 9 and 30 are read as 9, 10, 30 and become 10, 20, 30, with the moved row now first.
    ''' </summary>
    Private Sub ReorderSortNos()
        cnn1.Open()
        Dim s_Cmd As New OleDb.OleDbCommand
        s_Cmd.Connection = cnn1
        s_Cmd.CommandText = "SELECT * FROM " & m_table & " ORDER BY SortNo ASC"
        ' Starting at 10 and stepping by 10 leaves a gap of 10 between neighbours, which the move
        ' buttons rely on.
        Dim nextsortno As String = 10
        Try
            Dim s_Reader As OleDb.OleDbDataReader = s_Cmd.ExecuteReader()
            While s_Reader.Read
                Dim id As String = s_Reader.Item(s_Reader.GetOrdinal(m_idname)).ToString
                DBUpdateRecords(m_table, "Sortno=" & nextsortno.ToString, m_idname & "=" & id)
                nextsortno += 10
            End While
            s_Reader.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to update sort nos", s_Cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
    End Sub

    Private Sub btnMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveUp.Click
        If lvColumns.SelectedItems.Count <> 1 Then
            MessageBox.Show("You have not selected a type to move", "ObraTo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim seltext As String = lvColumns.SelectedItems(0).Text

        Dim sortcol As String = DBGetSingleStringFromSingleRecord(m_table, m_idname & "=" & lvColumns.SelectedItems(0).Tag, "SortNo")
        Dim sortno As Integer = 0
        If IsNumeric(sortcol) Then
            sortno = CInt(sortcol)
            ' Taking away 11 drops the row just below the one above it: 30 becomes 19, which sorts
            ' before 20, so after renumbering the two have swapped. The top row at 10 becomes -1
            ' and stays first; a non-numeric SortNo leaves 0.
            sortno -= 11
        End If
        DBUpdateRecords(m_table, "Sortno=" & sortno.ToString, m_idname & "=" & lvColumns.SelectedItems(0).Tag)
        ReorderSortNos()
        LoadColumns()
        For Each lvi As ListViewItem In lvColumns.Items
            ' The list is rebuilt, so the moved item is found again by its text and scrolled into
            ' view.
            If lvi.Text = seltext Then   ' set it selected
                lvi.Selected = True
                lvi.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub btnMoveDown_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click
        If lvColumns.SelectedItems.Count <> 1 Then
            MessageBox.Show("You have not selected a type to move", "ObraTo", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim seltext As String = lvColumns.SelectedItems(0).Text

        Dim sortcol As String = DBGetSingleStringFromSingleRecord(m_table, m_idname & "=" & lvColumns.SelectedItems(0).Tag, "SortNo")
        Dim sortno As Integer = 0
        If IsNumeric(sortcol) Then
            sortno = CInt(sortcol)
            ' Adding 11 puts the row just past the one below it: 20 becomes 31, which sorts after
            ' 30, so the two swap; the last row simply stays last.
            sortno += 11
        End If
        DBUpdateRecords(m_table, "Sortno=" & sortno.ToString, m_idname & "=" & lvColumns.SelectedItems(0).Tag)
        ReorderSortNos()
        LoadColumns()
        For Each lvi As ListViewItem In lvColumns.Items
            If lvi.Text = seltext Then   ' set it selected
                lvi.Selected = True
                lvi.EnsureVisible()
                Exit For
            End If
        Next
    End Sub

    Private Sub frmColumns_Resize(sender As System.Object, e As System.EventArgs) Handles MyBase.Resize
        ListViewResize(lvColumns, -1)
    End Sub

    Private Sub btnDelete_Click(sender As System.Object, e As System.EventArgs) Handles btnDelete.Click
        If lvColumns.SelectedItems.Count <> 1 Then Exit Sub
        Dim numentries As Integer = 0
        ' Entries refer to a type through CreditColID or DebitColID, chosen by the same flag that
        ' chose the table.
        If IsCreditColumn Then
            numentries = DBCountRecords("Entries", "CreditColID=" & lvColumns.SelectedItems(0).Tag)
        Else
            numentries = DBCountRecords("Entries", "DebitColID=" & lvColumns.SelectedItems(0).Tag)
        End If
        Dim entrylist As New ArrayList
        entrylist = GetFirst5Entries(lvColumns.SelectedItems(0).Tag)
        Dim strentries = ""
        For Each entry As structEntry In entrylist
            strentries &= entry.entrydate & ": " & entry.description & " - " & entry.gross.ToString("0.00") & vbNewLine
        Next
        Dim res As DialogResult = Windows.Forms.DialogResult.Ignore
        ' One to five entries are all listed; more than five gives the count and the first five. A
        ' count of zero falls through to the confirmation.
        If numentries > 0 And numentries < 6 Then
            res = MessageBox.Show("The following entries have been assigned to this type. These need moving to a different type before this type can be deleted" & vbNewLine & vbNewLine & strentries, "Cannot delete type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If numentries > 5 Then
            res = MessageBox.Show(numentries.ToString & " entries have been assigned to this type. These need moving to a different type before this type can be deleted. Below are just the first 5" & vbNewLine & vbNewLine & strentries, "Cannot delete type", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        res = MessageBox.Show("Are you sure you want to delete type: " & lvColumns.SelectedItems(0).Text & " ?", "Delete Type?", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
        ' With Yes and No as the only buttons, any result other than No goes on to delete.
        If res = System.Windows.Forms.DialogResult.No Then Exit Sub
        ' The rest are renumbered, so that the move buttons' shift of 11 passes a neighbour.
        DBDeleteRecords(m_table, m_idname & "=" & lvColumns.SelectedItems(0).Tag)
        ReorderSortNos()
        LoadColumns()
    End Sub
    ''' <summary>
    ''' One Entries row, with the date already formatted, used only to build the delete warning
    ''' text.
    ''' </summary>
    Public Structure structEntry
        Public entrydate As String
        Public description As String
        Public gross As Decimal
    End Structure
    ''' <summary>
    ''' Reads the earliest entries by EntryDate for the given type id and stops after the fifth. If
    ''' a read or a conversion fails, such as a Gross that CDec cannot convert, a message is shown
    ''' and the entries gathered before the failure are returned, which may be none.
    ''' </summary>
    Private Function GetFirst5Entries(id As String) As ArrayList
        Dim fived As New ArrayList
        Dim ct As Integer = 0
        Dim fld As String = ""
        If IsCreditColumn() Then
            fld = "CreditColID"
        Else
            fld = "DebitColID"
        End If
        cnn1.Open()
        Dim s_Cmd As New OleDb.OleDbCommand
        s_Cmd.Connection = cnn1
        s_Cmd.CommandText = "SELECT * FROM Entries WHERE " & fld & "=" & id & " ORDER BY EntryDate ASC"
        Try
            Dim s_Reader As OleDb.OleDbDataReader = s_Cmd.ExecuteReader()
            While s_Reader.Read
                Dim str As New frmColumns.structEntry
                str.entrydate = FormatDate(s_Reader.Item(s_Reader.GetOrdinal("EntryDate")).ToString)
                str.description = s_Reader.Item(s_Reader.GetOrdinal("Description")).ToString
                str.gross = CDec(s_Reader.Item(s_Reader.GetOrdinal("Gross")).ToString)
                fived.Add(str)
                ct += 1
                ' The count is checked after each add, so the loop leaves once the fifth row has
                ' been added.
                If ct > 4 Then Exit While
            End While
            s_Reader.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to get list of columns", s_Cmd.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
        Return fived
    End Function

End Class
