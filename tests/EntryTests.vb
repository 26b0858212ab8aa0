''' <summary>Adding, updating and deleting entries through the entry window.</summary>
Public Class EntryTests
    ''' <summary>
    ''' Reads every entry in EntryID order as one string and joins the entries with "; ". Each entry
    ''' is its description, its yyyy-MM-dd date, Net/VAT/Gross, then c with the credit type id and d
    ''' with the debit type id. One assertion can then cover amounts, signs and both type columns.
    ''' group_concat and strftime are SQLite functions.
    ''' </summary>
    Private Shared Function Entries() As Object
        Return Sql("SELECT group_concat(Description || ' ' || strftime('%Y-%m-%d', EntryDate) || ' ' || Net || '/' || VAT || '/' || Gross || ' c' || CreditColID || ' d' || DebitColID, '; ') FROM (SELECT * FROM Entries ORDER BY EntryID)")
    End Function

    <Fact>
    Public Sub AddsAnExpenseAndAnIncomeWithVatAtTheRateOfTheirDate()
        OnUi(Sub()
                 FreshDatabase()
                 Sql("UPDATE Config SET VATRegistered = 1")
                 Dim sales = AddType(True, "Sales", 10), paper = AddType(False, "Stationery", 10)
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            Assert.Equal("Add Expense Entry", entry.Text)
                            ' Six digits typed as ddMMyy are expected to come back as 29-May-07
                            ' once the focus moves on to the description.
                            TypeInto(entry.tbDate, "290507", entry.tbDescription)
                            Assert.Equal("29-May-07", entry.tbDate.Text)
                            Assert.Equal("VAT @ 17.5%", entry.lbVAT.Text)
                            TypeInto(entry.tbDescription, "Paper", entry.tbGross)
                            TypeInto(entry.tbGross, "11.75", entry.tbDescription)
                            ' On 29 May 2007 the rate is 17.5%, so a gross of 11.75 splits into
                            ' net 11.75 / 1.175 = 10.00 and VAT 1.75.
                            Assert.Equal({"10.00", "1.75"}, {entry.tbNet.Text, entry.tbVAT.Text})
                            entry.btnAddEntry.PerformClick()
                        End Sub,
                        Press("Yes"),
                        Sub(dialog)
                            ' This handler answers a second entry window, which opens because the
                            ' prompt after the first add was answered Yes. The No that follows
                            ' closes the sequence with no third window.
                            Dim entry = CType(dialog, frmEntryMaint)
                            ' Switching to credit makes this an income entry. Item 0 of the type
                            ' list is then Sales, the only income type, as the c id in the stored
                            ' string confirms.
                            entry.rbCredit.IsChecked = True
                            entry.lcColumn.Items(0).Selected = True
                            TypeInto(entry.tbDate, Today.ToString("dd/MM/yyyy"), entry.tbDescription)
                            TypeInto(entry.tbDescription, "Takings", entry.tbNet)
                            TypeInto(entry.tbNet, "100", entry.tbDescription)
                            ' Today's rate is expected to be 20%, so a net of 100 gives VAT 20.00
                            ' and gross 120.00.
                            Assert.Equal({"20.00", "120.00"}, {entry.tbVAT.Text, entry.tbGross.Text})
                            entry.btnAddEntry.PerformClick()
                        End Sub,
                        Press("No"))
                 main.btnAdd.PerformClick()
                 ' Entry window captions change with the entry's kind, so every caption starting
                 ' with Add is folded into ObraTo. The check is then that four windows came up and
                 ' that both prompts carry the ObraTo caption.
                 Assert.Equal({"ObraTo", "ObraTo", "ObraTo", "ObraTo"}, Answered.Select(Function(caption) If(caption.StartsWith("Add"), "ObraTo", caption)))
                 ' The expense is stored with negative amounts, its debit type and 0 as credit.
                 ' The income is stored with positive amounts, its credit type and 0 as debit.
                 Assert.Equal("Paper 2007-05-29 -10/-1.75/-11.75 c0 d" & paper & "; Takings " & Today.ToString("yyyy-MM-dd") & " 100/20/120 c" & sales & " d0", Entries())
                 ' Row 0 is the newer Takings entry, with its first cell skipped. 108.25 is 120.00
                 ' − 11.75, so that row's last figure takes in the older expense too.
                 Assert.Equal({"Takings", "120.00", "", "108.25"}, Cells(main.lvEntries)(0).Skip(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub EnterInGrossAddsTheEntryWithNetAndVatWorkedOut()
        OnUi(Sub()
                 FreshDatabase()
                 Sql("UPDATE Config SET VATRegistered = 1")
                 Dim paper = AddType(False, "Stationery", 10)
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            TypeInto(entry.tbDate, "01/02/2024", entry.tbDescription)
                            TypeInto(entry.tbDescription, "Paper", entry.tbGross)
                            entry.tbGross.Text = "12"
                            ' The gross is set directly, and Enter is then passed to the protected
                            ' OnKeyPress by reflection, as the box would get it from the keyboard.
                            ' The test expects that key alone to add the entry.
                            entry.tbGross.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(entry.tbGross, {New KeyPressEventArgs(Chr(13))})
                        End Sub,
                        Press("No"))
                 main.btnAdd.PerformClick()
                 ' With a 2024 date at 20%, a gross of 12 splits into net 10 and VAT 2, stored
                 ' negated for an expense.
                 Assert.Equal("Paper 2024-02-01 -10/-2/-12 c0 d" & paper, Entries())
             End Sub)
    End Sub

    <Fact>
    Public Sub RefusesAnEntryWithAnInvalidFieldAndMarksIt()
        OnUi(Sub()
                 FreshDatabase()
                 Sql("UPDATE Config SET VATRegistered = 1")
                 AddType(False, "Stationery", 10)
                 Dim main = StartAccounts()
                 Dim entry As frmEntryMaint = Nothing
                 Answer(Sub(dialog)
                            entry = CType(dialog, frmEntryMaint)
                            ' Each field is made invalid in its own way: 31 February is no date,
                            ' the description is left blank, and VAT 5 does not fit a net of 10.
                            TypeInto(entry.tbDate, "31/02/2024", entry.tbDescription)
                            TypeInto(entry.tbNet, "10", entry.tbDescription)
                            TypeInto(entry.tbVAT, "5", entry.tbDescription)
                            entry.btnAddEntry.PerformClick()
                        End Sub,
                        Press("OK"),
                        Sub(dialog)
                            ' This handler runs after the message box is answered OK, with the
                            ' same entry window still open. Answered records it as a second Add
                            ' Expense Entry.
                            Assert.True(entry.lbInvalidDate.Visible)
                            Assert.True(entry.lbInvalidDescription.Visible)
                            ' The column marker is expected to stay hidden with Stationery as the
                            ' only expense type.
                            Assert.False(entry.lbInvalidColumn.Visible)
                            Assert.True(entry.lbInvalidCalculation.Visible)
                            Assert.Equal("Please fix errors on form", entry.ssStatus.Text)
                            entry.Close()
                        End Sub)
                 main.btnAdd.PerformClick()
                 Assert.Equal({"Add Expense Entry", "ObraTo", "Add Expense Entry"}, Answered)
                 ' Nothing may reach the table while any field is refused.
                 Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Entries"))
             End Sub)
    End Sub

    <Fact>
    Public Sub VatRateFollowsTheDateAndZeroRatedTakesNone()
        OnUi(Sub()
                 FreshDatabase()
                 Sql("UPDATE Config SET VATRegistered = 1")
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            ' Dates come in pairs on either side of each change of rate, which
                            ' checks that each new rate takes effect on exactly the later day.
                            For Each dated In {"30/11/2008 17.5", "01/12/2008 15", "31/12/2009 15", "01/01/2010 17.5", "03/01/2011 17.5", "04/01/2011 20"}
                                TypeInto(entry.tbDate, dated.Split(" "c)(0), entry.tbDescription)
                                Assert.Equal("VAT @ " & dated.Split(" "c)(1) & "%", entry.lbVAT.Text)
                            Next
                            TypeInto(entry.tbNet, "100", entry.tbDescription)
                            ' The last date typed, 4 January 2011, is at 20%, so a net of 100
                            ' gives VAT 20.00 and gross 120.00.
                            Assert.Equal({"20.00", "120.00"}, {entry.tbVAT.Text, entry.tbGross.Text})
                            entry.chkZeroRated.Checked = True
                            ' Zero rating drops the VAT to 0.00 and makes gross equal net.
                            ' Clearing it brings back the 20% figures, so the net is kept
                            ' throughout.
                            Assert.Equal({"100.00", "0.00", "100.00"}, {entry.tbNet.Text, entry.tbVAT.Text, entry.tbGross.Text})
                            entry.chkZeroRated.Checked = False
                            Assert.Equal({"100.00", "20.00", "120.00"}, {entry.tbNet.Text, entry.tbVAT.Text, entry.tbGross.Text})
                            entry.Close()
                        End Sub)
                 main.btnAdd.PerformClick()
             End Sub)
    End Sub

    <Fact>
    Public Sub NotVatRegisteredOnlyTakesATotal()
        OnUi(Sub()
                 FreshDatabase()
                 Dim rent = AddType(False, "Rent", 10)
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            ' Config is left without the VAT update here, so the window is
                            ' expected to hide net, VAT and zero rating and ask only for a total.
                            Assert.False(entry.tbNet.Visible Or entry.tbVAT.Visible Or entry.chkZeroRated.Visible)
                            Assert.Equal("Total", entry.lbGross.Text)
                            TypeInto(entry.tbDate, Today.ToString("dd/MM/yyyy"), entry.tbDescription)
                            TypeInto(entry.tbDescription, "Rent", entry.tbGross)
                            TypeInto(entry.tbGross, "50", entry.tbDescription)
                            entry.btnAddEntry.PerformClick()
                        End Sub,
                        Press("No"))
                 main.btnAdd.PerformClick()
                 ' The total of 50 is stored as a negative Gross for an expense and read back as a
                 ' Decimal, hence -50D.
                 Assert.Equal(-50D, Sql("SELECT Gross FROM Entries WHERE DebitColID = ?", rent))
             End Sub)
    End Sub

    <Fact>
    Public Sub AFailedAddOrUpdateKeepsTheWindowWithWhatWasTyped()
        OnUi(Sub()
                 FreshDatabase()
                 AddType(False, "Rent", 10)
                 Dim main = StartAccounts()
                 ' Renaming the Entries table makes the save fail, and the window must stay open
                 ' with the description as typed. The table is then renamed back, and the same
                 ' click saves.
                 Dim failThenSave = Sub(entry As frmEntryMaint, description As String)
                                        TypeInto(entry.tbDescription, description, entry.tbGross)
                                        Sql("ALTER TABLE Entries RENAME TO Held")
                                        entry.btnAddEntry.PerformClick()
                                        Assert.True(entry.Visible)
                                        Assert.Equal(description, entry.tbDescription.Text)
                                        Sql("ALTER TABLE Held RENAME TO Entries")
                                        entry.btnAddEntry.PerformClick()
                                    End Sub
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            TypeInto(entry.tbDate, Today.ToString("dd/MM/yyyy"), entry.tbDescription)
                            TypeInto(entry.tbGross, "50", entry.tbDescription)
                            ' A window that appears after the failed add is closed by the second
                            ' handler. The prompt after the successful save is answered No; the
                            ' update below needs no such answer.
                            failThenSave(entry, "Rent")
                        End Sub,
                        Sub(dialog) dialog.Close(),
                        Press("No"))
                 main.btnAdd.PerformClick()
                 ' The update repeats the same failure and retry from the entry in row 0, which
                 ' the double-click below opens.
                 Answer(Sub(dialog) failThenSave(CType(dialog, frmEntryMaint), "Rent for May"),
                        Sub(dialog) dialog.Close())
                 main.lvEntries.Items(0).Selected = True
                 DoubleClick(main.lvEntries)
                 ' The error file keeps one Message line per failure. Lines are split on either
                 ' CRLF or LF and the 9-character "Message: " prefix is cut off, leaving the
                 ' insert failure, then the update failure.
                 Assert.Equal({"Failure to insert entry", "Failure to update entry"}, File.ReadAllText(ErrorFile).Split({vbCrLf, vbLf}, StringSplitOptions.None).Where(Function(line) line.StartsWith("Message: ")).Select(Function(line) line.Substring(9)))
                 ' Only the new description remains, so the update changed the entry rather than
                 ' adding another.
                 Assert.Equal("Rent for May", Sql("SELECT group_concat(Description) FROM Entries"))
             End Sub)
    End Sub

    <Fact>
    Public Sub UpdatesTheEntryOfADoubleClickedOrRightClickedRow()
        OnUi(Sub()
                 FreshDatabase()
                 Sql("UPDATE Config SET VATRegistered = 1")
                 Dim paper = AddType(False, "Stationery", 10), postage = AddType(False, "Postage", 20)
                 ' The entry is put straight into the table with negative amounts, the way an
                 ' added expense is stored.
                 Sql("INSERT INTO Entries (EntryDate, Description, Net, VAT, Gross, CreditColID, DebitColID, ZeroRated) VALUES (?, 'Paper', -10, -2, -12, 0, ?, 0)", Today, paper)
                 Dim main = StartAccounts()
                 Answer(Sub(dialog)
                            Dim entry = CType(dialog, frmEntryMaint)
                            Assert.Equal("Update Expense Entry", entry.Text)
                            ' The window shows the stored negatives as positive two-decimal
                            ' figures and selects the entry's own type.
                            Assert.Equal({"10.00", "2.00", "12.00", "Stationery"}, {entry.tbNet.Text, entry.tbVAT.Text, entry.tbGross.Text, entry.lcColumn.SelectedItem.Text})
                            Assert.True(entry.llDeleteEntry.Visible)
                            TypeInto(entry.tbDescription, "Printer paper", entry.tbGross)
                            entry.lcColumn.Items(1).Selected = True
                            ' A gross of 24 at the expected 20% gives net 20 and VAT 4, stored
                            ' negated under Postage, which is item 1 of the list.
                            TypeInto(entry.tbGross, "24", entry.tbDescription)
                            entry.btnAddEntry.PerformClick()
                        End Sub)
                 main.lvEntries.Items(0).Selected = True
                 DoubleClick(main.lvEntries)
                 Assert.Equal("Printer paper " & Today.ToString("yyyy-MM-dd") & " -20/-4/-24 c0 d" & postage, Entries())
                 ' The updated row is expected to stay selected.
                 Assert.True(main.lvEntries.Items(0).Selected)

                 Answer(Sub(dialog)
                            Assert.Equal("Printer paper", CType(dialog, frmEntryMaint).tbDescription.Text)
                            dialog.Close()
                        End Sub)
                 ' The context menu's update opens the same window on the selected row, now
                 ' showing the new description. Two windows were answered in all.
                 main.UpdateEntryToolStripMenuItem.PerformClick()
                 Assert.Equal(2, Answered.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub DeletesByRightClickOrByTheLinkOfTheEntryWindowAfterAsking()
        OnUi(Sub()
                 FreshDatabase()
                 Dim rent = AddType(False, "Rent", 10)
                 AddEntry(Today, "First", -5, debitColID:=rent)
                 AddEntry(Today, "Second", -6, debitColID:=rent)
                 Dim main = StartAccounts()
                 ' Row 0 holds First, since only Second is left after the delete below.
                 main.lvEntries.Items(0).Selected = True
                 Answer(Press("No"))
                 main.DeleteEntryToolStripMenuItem.PerformClick()
                 ' Answering No leaves the table alone and says so in the status bar.
                 Assert.Equal("Entry has not been deleted", main.ssStatus.Text)
                 Answer(Press("Yes"))
                 main.DeleteEntryToolStripMenuItem.PerformClick()
                 Assert.Equal("Second", Sql("SELECT group_concat(Description) FROM Entries"))

                 main.lvEntries.Items(0).Selected = True
                 ' The link in the entry window leads to the same Yes/No question before the entry
                 ' is deleted.
                 Answer(Sub(dialog) ClickLink(CType(dialog, frmEntryMaint).llDeleteEntry), Press("Yes"))
                 main.UpdateEntryToolStripMenuItem.PerformClick()
                 Assert.Equal(0L, Sql("SELECT COUNT(*) FROM Entries"))
                 Assert.Equal(2, main.lvEntries.Items.Count)
             End Sub)
    End Sub
End Class
