''' <summary>The menu and the windows it opens.</summary>
Public Class MenuTests
    ''' <summary>
    ''' Deletes any folder of that name left by an earlier run, with its contents, then creates it
    ''' again, so each caller gets an empty folder under the temp path.
    ''' </summary>
    Private Shared Function NewFolder(name As String) As String
        Dim folder = Path.Combine(Path.GetTempPath(), name)
        If Directory.Exists(folder) Then Directory.Delete(folder, True)
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub OrganisationIsSavedOnCloseOnlyWhenTheUserSaysSo()
        OnUi(Sub()
                 FreshDatabase("Test Ltd")
                 Dim main = StartAccounts()
                 ' These four steps serve one press of the menu button. The menu is edited and
                 ' closed, and the prompt that follows is cancelled. That leaves the menu open, so
                 ' the third step closes it again and the fourth answers Yes to save.
                 Answer(Sub(dialog)
                            Dim menu = CType(dialog, frmMenu)
                            Assert.Equal({"Test Ltd", "False"}, {menu.tbOrganisation.Text, menu.chkVATreg.Checked.ToString})
                            menu.tbOrganisation.Text = "Renamed Ltd"
                            menu.chkVATreg.Checked = True
                            menu.Close()
                        End Sub,
                        Press("Cancel"),
                        Sub(dialog) dialog.Close(),
                        Press("Yes"))
                 ' PerformClick shows the menu modally while Answer's timer drives the steps
                 ' above; the asserts below run only after every window has closed.
                 main.btnMenu.PerformClick()
                 Assert.Equal("Ralrolia-Account: Renamed Ltd", main.Text)
                 ' Sql returns the first value of the first row, so the stored VATRegistered flag
                 ' is compared with True.
                 Assert.Equal(True, Sql("SELECT VATRegistered FROM Config"))

                 ' The second round answers No, so the typed name is dropped and the stored name
                 ' stays "Renamed Ltd".
                 Answer(Sub(dialog)
                            CType(dialog, frmMenu).tbOrganisation.Text = "Not Kept"
                            dialog.Close()
                        End Sub,
                        Press("No"))
                 main.btnMenu.PerformClick()
                 Assert.Equal("Renamed Ltd", Sql("SELECT OrganisationName FROM Config"))
                 ' The count works out as four captions from the first round (menu, prompt, menu,
                 ' prompt) plus two from the second, giving six; the save prompt's caption is
                 ' "ObraTo".
                 Assert.Equal({"ObraTo: Menu", "ObraTo", "ObraTo: Menu", "ObraTo", "ObraTo: Menu", "ObraTo"}, Answered)

                 ' An inverted question mark is taken for an apostrophe; every apostrophe is kept.
                 Answer(Sub(dialog)
                            CType(dialog, frmMenu).tbOrganisation.Text = "¿Bob's Café?"
                            dialog.Close()
                        End Sub,
                        Press("Yes"))
                 main.btnMenu.PerformClick()
                 Assert.Equal("'Bob's Café?", Sql("SELECT OrganisationName FROM Config"))
                 ' The count is the six captions above plus the menu and save prompt of the third
                 ' round, giving 8.
                 Assert.Equal(8, Answered.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub CurrentDatabaseNameShowsItsPath()
        OnUi(Sub()
                 FreshDatabase()
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            ' ClickLink raises LinkClicked on the label's first link; the message
                            ' box that opens is recorded in Messages and dismissed by the OK step.
                            ClickLink(CType(dialog, frmMenu).LinkLabel1)
                            dialog.Close()
                        End Sub,
                        Press("OK"))
                 main.btnMenu.PerformClick()
                 ' Messages holds only this text because FreshDatabase cleared it; the expected
                 ' path joins Folder and the file name with a backslash.
                 Assert.Equal({"Database name is " & Folder & "\ObraTo.mdb"}, Messages)
             End Sub)
    End Sub

    <Fact>
    Public Sub AnotherDatabaseIsOnlyTakenAtVersionOne()
        OnUi(Sub()
                 FreshDatabase()
                 ' Two databases are made in a fresh folder: one with its own organisation name,
                 ' so the title shows whether it was taken, and one whose version is set to '0'.
                 Dim other = Path.Combine(NewFolder("ObraTo-other"), "Other.mdb")
                 MakeDatabase(other)
                 SqlOn(other, "UPDATE Config SET OrganisationName = 'Other Ltd'")
                 Dim old = Path.Combine(Path.GetDirectoryName(other), "Old.mdb")
                 MakeDatabase(old)
                 SqlOn(old, "UPDATE Version SET VVersionNo = '0'")
                 Dim main = StartAccounts()
                 ' The menu is answered twice. The first pick, Old.mdb, is refused with "Invalid
                 ' database" and the menu stays open, so the next step clicks Change Database
                 ' again and picks Other.mdb.
                 Answer(Sub(dialog) CType(dialog, frmMenu).btnChangeDatabase.PerformClick(),
                        ChooseFile(old),
                        Press("OK"),
                        Sub(dialog) CType(dialog, frmMenu).btnChangeDatabase.PerformClick(),
                        ChooseFile(other),
                        Press("OK"))
                 main.btnMenu.PerformClick()
                 Assert.Equal({"ObraTo: Menu", "Select new contacts database", "Invalid database", "ObraTo: Menu", "Select new contacts database", "Database changed"}, Answered)
                 ' ObraTo.cfg holds just the path of the database the program accepted.
                 Assert.Equal(other, File.ReadAllText(Beside("ObraTo.cfg")))
                 ' The title now carries the other database's organisation, so the program has
                 ' reopened its data from the new file.
                 Assert.Equal("Ralrolia-Account: Other Ltd", main.Text)
             End Sub)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheDatabaseIntoTheChosenFolderAndRemembersIt()
        OnUi(Sub()
                 FreshDatabase()
                 ' Clearing the setting first means the assert at the end can only pass if the
                 ' backup stored the chosen folder.
                 My.Settings.backupfolder = ""
                 Dim backups = NewFolder("ObraTo-backups")
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim menu = CType(dialog, frmMenu)
                            ' SelectedPath is set before the click. The two OK steps answer the
                            ' windows that open while PerformClick runs, so the status check sees
                            ' the finished backup.
                            menu.fbdBackup.SelectedPath = backups
                            menu.btnBackUpDatabase.PerformClick()
                            Assert.Equal("Backup completed successfully", menu.ssStatus.Text)
                            dialog.Close()
                        End Sub,
                        Press("OK"),
                        Press("OK"))
                 main.btnMenu.PerformClick()
                 ' The bytes are compared in full: the backup is an exact copy under the original
                 ' file name.
                 Assert.Equal(File.ReadAllBytes(Beside("ObraTo.mdb")), File.ReadAllBytes(Path.Combine(backups, "ObraTo.mdb")))
                 Assert.Equal(backups, My.Settings.backupfolder)
             End Sub)
    End Sub

    <Fact>
    Public Sub MoveTakesTheDatabaseToTheChosenFolderAndGoesOnUsingIt()
        OnUi(Sub()
                 FreshDatabase()
                 ' The entry is dated today with an income type, so it appears in the current
                 ' month view on start.
                 AddEntry(Today, "Moved along", 7, creditColID:=AddType(True, "Sales", 10))
                 Dim target = NewFolder("ObraTo-moved")
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim menu = CType(dialog, frmMenu)
                            menu.fbdBackup.SelectedPath = target
                            ' The windows that follow this click are answered OK, Yes and OK, in
                            ' that order.
                            menu.btnMoveDatabase.PerformClick()
                        End Sub,
                        Press("OK"),
                        Press("Yes"),
                        Press("OK"))
                 main.btnMenu.PerformClick()
                 ' The original file is gone and a copy is in the target, so the database was
                 ' moved rather than copied.
                 Assert.False(File.Exists(Beside("ObraTo.mdb")))
                 Assert.True(File.Exists(Path.Combine(target, "ObraTo.mdb")))
                 Assert.Equal(target & "\ObraTo.mdb", File.ReadAllText(Beside("ObraTo.cfg")))
                 ' Cells gives the row's texts by column; column 1 is the description.
                 Assert.Equal("Moved along", Cells(main.lvEntries)(0)(1))
                 ' Going forward a month and back again reloads the current month, so the entry
                 ' must now be read from the moved file.
                 main.btnNext.PerformClick()
                 main.btnPrev.PerformClick()
                 Assert.Equal("Moved along", Cells(main.lvEntries)(0)(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub ClearAllDeletesEveryEntryAfterAsking()
        OnUi(Sub()
                 FreshDatabase()
                 Dim sales = AddType(True, "Sales", 10)
                 ' There are two entries in different months, so the count in the question covers
                 ' the whole table, not just the month shown.
                 AddEntry(Today, "One", 1, creditColID:=sales)
                 AddEntry(Today.AddMonths(-1), "Two", 2, creditColID:=sales)
                 Dim main = StartAccounts()
                 ' The first click is answered No, and the menu stays open with a status text that
                 ' the next step checks before clicking again and answering Yes, then OK.
                 Answer(Sub(dialog) CType(dialog, frmMenu).btnClearAll.PerformClick(),
                        Press("No"),
                        Sub(dialog)
                            Assert.Equal("Account Entries not deleted", CType(dialog, frmMenu).ssStatus.Text)
                            CType(dialog, frmMenu).btnClearAll.PerformClick()
                        End Sub,
                        Press("Yes"),
                        Press("OK"))
                 main.btnMenu.PerformClick()
                 ' Messages(0) is the question answered No; the 2 is the number of rows in Entries
                 ' at that moment.
                 Assert.Equal("Are you sure you want to delete all 2 account entries from your database?", Messages(0))
                 Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Entries"))
                 ' After the menu returns, Entries is empty while the main list still has two
                 ' items.
                 Assert.Equal(2, main.lvEntries.Items.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub IncomeTypesAreAddedRenamedMovedAndDeletedWhenUnused()
        OnUi(Sub()
                 FreshDatabase()
                 Dim old = AddType(True, "Old", 10)
                 ' The six entries, dated 1 to 6 January 2020 with amounts 1 to 6, all use the
                 ' type Old, so Old stays in use.
                 For day = 1 To 6
                     AddEntry(New Date(2020, 1, day), "Sale " & day, day, creditColID:=old)
                 Next
                 Dim main = StartAccounts()
                 Dim types As frmColumns = Nothing
                 ' Names and SelectType read the types window captured by the second step and work
                 ' only once it is set.
                 Dim Names = Function() types.lvColumns.Items.Cast(Of ListViewItem).Select(Function(row) row.Text).ToArray()
                 Dim SelectType = Sub(name As String) types.lvColumns.Items.Cast(Of ListViewItem).First(Function(row) row.Text = name).Selected = True
                 ' The second step's clicks each open another modal window while they run. The
                 ' timer answers those with the later steps: the third and fourth add Sales and
                 ' Fees, the fifth renames Fees, the sixth (Yes) and seventh (OK) follow the two
                 ' deletes, and the last closes the menu.
                 Answer(Sub(dialog) CType(dialog, frmMenu).btnCredits.PerformClick(),
                        Sub(dialog)
                            types = CType(dialog, frmColumns)
                            Assert.Equal("Maintain Income Types", types.Text)
                            types.btnNewColumn.PerformClick()
                            types.btnNewColumn.PerformClick()
                            Assert.Equal({"Old", "Sales", "Fees"}, Names())
                            SelectType("Fees")
                            ' The double-click opens the update window of the fifth step with the
                            ' selected name filled in.
                            DoubleClick(types.lvColumns)
                            types.btnMoveUp.PerformClick()
                            Assert.Equal({"Old", "Fees & Charges", "Sales"}, Names())
                            types.btnMoveDown.PerformClick()
                            ' The second MoveDown finds the type already last and leaves the order
                            ' as one move would.
                            types.btnMoveDown.PerformClick()
                            Assert.Equal({"Old", "Sales", "Fees & Charges"}, Names())
                            ' This deletes the selected "Fees & Charges", confirmed by the Yes
                            ' step; deleting Old next brings the message answered OK.
                            types.btnDelete.PerformClick()
                            SelectType("Old")
                            types.btnDelete.PerformClick()
                            types.Close()
                        End Sub,
                        Sub(dialog)
                            Dim name = CType(dialog, frmColumnsMaint)
                            Assert.Equal("Add New Income Type", name.Text)
                            ' Saving a blank name shows lbInvalidColumn and keeps the window open,
                            ' so the same step can type a valid name and save again.
                            name.btnSave.PerformClick()
                            Assert.True(name.lbInvalidColumn.Visible)
                            name.tbColumn.Text = "Sales"
                            name.btnSave.PerformClick()
                        End Sub,
                        Sub(dialog)
                            CType(dialog, frmColumnsMaint).tbColumn.Text = "Fees"
                            CType(dialog, frmColumnsMaint).btnSave.PerformClick()
                        End Sub,
                        Sub(dialog)
                            Dim name = CType(dialog, frmColumnsMaint)
                            Assert.Equal({"Update Income Type", "Fees"}, {name.Text, name.tbColumn.Text})
                            name.tbColumn.Text = "Fees & Charges"
                            name.btnSave.PerformClick()
                        End Sub,
                        Press("Yes"),
                        Press("OK"),
                        Sub(dialog) dialog.Close())
                 main.btnMenu.PerformClick()
                 ' group_concat over a subquery ordered by SortNo gives "Old,Sales": Fees &
                 ' Charges was deleted and Old, being in use, was kept.
                 Assert.Equal("Old,Sales", Sql("SELECT group_concat(CreditName) FROM (SELECT CreditName FROM CreditCols ORDER BY SortNo)"))
                 Assert.StartsWith("6 entries have been assigned to this type.", Messages(1))
                 ' Messages(1) is the reply to deleting Old. It starts with the count of six and
                 ' ends with lines for Sale 1 to Sale 5, each "dd-MMM-yy: description - amount"
                 ' with two decimals.
                 Assert.EndsWith("01-Jan-20: Sale 1 - 1.00" & vbNewLine & "02-Jan-20: Sale 2 - 2.00" & vbNewLine & "03-Jan-20: Sale 3 - 3.00" & vbNewLine & "04-Jan-20: Sale 4 - 4.00" & vbNewLine & "05-Jan-20: Sale 5 - 5.00" & vbNewLine, Messages(1))
                 ' The main list's headers are rebuilt from the stored types in SortNo order,
                 ' between Description and Total.
                 Assert.Equal({"Date", "Description", "Old", "Sales", "Total"}, main.lvEntries.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
             End Sub)
    End Sub

    <Fact>
    Public Sub AnInsertedTypeGivesItsIdAndIsListedAsStored()
        OnUi(Sub()
                 FreshDatabase()
                 StartAccounts()
                 AddType(True, "Sales", 10)
                 ' The name is passed through DBValueCheck before being quoted; the id returned by
                 ' DBInsertRecord must match the CreditColID the row got.
                 Dim id = DBInsertRecord("CreditCols", "CreditName,SortNo", "'" & DBValueCheck("Bob's Fees") & "',20")
                 Assert.Equal(CLng(Sql("SELECT CreditColID FROM CreditCols WHERE SortNo = 20")), CLng(id))
                 Dim combo As New ComboBox
                 BSLoadCombo(combo, "CreditCols", "CreditName", "", True)
                 ' The combo lists "Bob's Fees" before "Sales" although its SortNo of 20 is
                 ' higher, and shows the apostrophe as stored.
                 Assert.Equal({"Bob's Fees", "Sales"}, combo.Items.Cast(Of String))
             End Sub)
    End Sub

    <Fact>
    Public Sub AboutShowsTheProgramAndItsVersion()
        OnUi(Sub()
                 FreshDatabase()
                 Dim main = StartAccounts()
                 Dim about As frmAbout = Nothing
                 ' The link opens About over the menu; About's Close button shuts it, and the
                 ' third step closes the menu.
                 Answer(Sub(dialog) ClickLink(CType(dialog, frmMenu).llAbout),
                        Sub(dialog)
                            about = CType(dialog, frmAbout)
                            ' My.Application.Info describes the program that runs: here, the test runner.
                            Dim info = My.Application.Info
                            Assert.Equal({info.Title, "Version " & info.Version.ToString, info.Copyright}, {about.lbTitle.Text, about.lbVersion.Text, about.lbCopyright.Text})
                            about.btnClose.PerformClick()
                        End Sub,
                        Sub(dialog) dialog.Close())
                 main.btnMenu.PerformClick()
                 ' The captured About window is no longer visible once the menu has returned.
                 Assert.False(about.Visible)
             End Sub)
    End Sub
End Class
