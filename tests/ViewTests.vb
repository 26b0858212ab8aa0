''' <summary>
''' The views of the main window over entries of two income and two expense types
''' in several months, one of them on the last day of a month.
''' </summary>
Public Class ViewTests
    ''' <summary>
    ''' Fixed once when the class is first used, so every test measures against the first day of the
    ''' month that held today at that moment.
    ''' </summary>
    Private Shared ReadOnly Month As New Date(Today.Year, Today.Month, 1)

    ''' <summary>
    ''' Valid only for a first-of-month argument: it steps to the first of the next month and back
    ''' one day, so February lands on the 28th or 29th.
    ''' </summary>
    Private Shared Function LastDay(first As Date) As Date
        Return first.AddMonths(1).AddDays(-1)
    End Function

    ''' <summary>
    ''' Builds the period text the headings show, with both ends in the dd-MMM-yy form.
    ''' </summary>
    Private Shared Function Range(first As Date) As String
        Return first.ToString("dd-MMM-yy") & " To " & LastDay(first).ToString("dd-MMM-yy")
    End Function

    ''' <summary>Carried into this month: -150 + 100 - 40 = -90; this month: +200 -30 +50.</summary>
    Private Shared Function StartWithEntries() As Accounts
        FreshDatabase("Test Ltd")
        ' Income types are called with True and take credit entries; their columns come before the
        ' expense columns.
        Dim sales = AddType(True, "Sales", 10), fees = AddType(True, "Fees", 20)
        Dim rent = AddType(False, "Rent", 10), fuel = AddType(False, "Fuel", 20)
        AddEntry(Month.AddMonths(-3).AddDays(19), "Deposit", -150, debitColID:=rent)
        AddEntry(Month.AddMonths(-2).AddDays(14), "Market stall", 100, creditColID:=sales)
        ' Sits on the last day of the previous month, so it tests that the month boundary keeps it
        ' out of this month's rows but inside its carried-forward.
        AddEntry(LastDay(Month.AddMonths(-1)), "Garage", -40, debitColID:=rent)
        AddEntry(Month, "Shop takings", 200, creditColID:=sales)
        AddEntry(Month.AddDays(9), "Diesel", -30, debitColID:=fuel)
        AddEntry(LastDay(Month), "Consulting", 50, creditColID:=fees)
        ' Falls after this month, so it only shows in the next month's view and in the all-entries
        ' list.
        AddEntry(Month.AddMonths(1).AddDays(4), "Garage", -20, debitColID:=rent)
        Return StartAccounts()
    End Function

    <Fact>
    Public Sub MonthlyDetailShowsEachAmountUnderItsTypeWithRunningTotal()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 Assert.Equal({"Date", "Description", "Sales", "Fees", "Rent", "Fuel", "Total"}, main.lvEntries.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
                 Dim rows = Cells(main.lvEntries)
                 ' The running total starts from the carried -90, so -90 + 200 = 110.
                 Assert.Equal({Month.ToString("dd-MMM-yy"), "Shop takings", "200.00", "", "", "", "110.00"}, rows(0))
                 ' Expenses are shown unsigned under their type but subtracted: 110 - 30 = 80.
                 Assert.Equal({Month.AddDays(9).ToString("dd-MMM-yy"), "Diesel", "", "", "", "30.00", "80.00"}, rows(1))
                 Assert.Equal({LastDay(Month).ToString("dd-MMM-yy"), "Consulting", "", "50.00", "", "", "130.00"}, rows(2))
                 ' The totals row has no cell for the running-total column, and a type with no
                 ' entries still shows 0.00.
                 Assert.Equal({"", "Totals", "200.00", "50.00", "0.00", "30.00"}, rows(4))
                 Assert.Equal("-90.00", main.lbCarried.Text)
                 ' The negative carried-forward gives the label this red background.
                 Assert.Equal(Color.FromArgb(255, 255, 128, 128), main.lbCarried.BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub PreviousAndNextMonthMoveTheViewAndItsCarriedForward()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 main.btnPrev.PerformClick()
                 Assert.Equal("Monthly Detail: Showing Entries From " & Range(Month.AddMonths(-1)), main.gbAccounts.Text)
                 ' Carried into the previous month is -150 + 100 = -50, and its only entry, the
                 ' Garage row, brings that to -90.
                 Assert.Equal("-50.00", main.lbCarried.Text)
                 Assert.Equal({"Garage", "", "", "40.00", "", "-90.00"}, Cells(main.lvEntries)(0).Skip(1))
                 main.btnNext.PerformClick()
                 main.btnNext.PerformClick()
                 ' Two clicks move back to this month and then on to the next one.
                 Assert.Equal("Monthly Detail: Showing Entries From " & Range(Month.AddMonths(1)), main.gbAccounts.Text)
                 ' Everything before the next month adds up to -90 + 220 = 130; a positive value
                 ' gets the blue background.
                 Assert.Equal("130.00", main.lbCarried.Text)
                 Assert.Equal(Color.FromArgb(255, 192, 192, 255), main.lbCarried.BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub ShowAllListsEveryEntryFromNothingCarried()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 main.btnAll.PerformClick()
                 Assert.Equal("Monthly Detail: Showing All Entries", main.gbAccounts.Text)
                 Assert.Equal("0.00", main.lbCarried.Text)
                 Dim rows = Cells(main.lvEntries)
                 ' The seven entries, plus two more rows.
                 Assert.Equal(9, rows.Count)
                 Assert.Equal({"Deposit", "", "", "150.00", "", "-150.00"}, rows(0).Skip(1))
                 ' The last entry takes the running total from 130 down to 110.
                 Assert.Equal({"Garage", "", "", "20.00", "", "110.00"}, rows(6).Skip(1))
             End Sub)
    End Sub

    <Fact>
    Public Sub MonthlySummaryTotalsTwelveMonthsEndingWithTheChosenOne()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 main.btnMonthlySummary.ToggleState = Telerik.WinControls.Enumerations.ToggleState.On
                 ' Turning the summary on unchecks the detail button.
                 Assert.False(main.btnMonthlyDetail.IsChecked)
                 Assert.Equal("Monthly Summary From " & Month.AddMonths(-11).ToString("dd-MMM-yy") & " to " & LastDay(Month).ToString("dd-MMM-yy"), main.gbAccounts.Text)
                 ' Columns 1 to 12 hold the twelve months, with the chosen month last.
                 Assert.Equal(Month.ToString("MMM-yy"), main.lvEntries.Columns(12).Text)
                 ' Rows whose first cell is blank are dropped, and the others are keyed by their
                 ' label.
                 Dim rows = Cells(main.lvEntries).Where(Function(r) r(0) <> "").ToDictionary(Function(r) r(0))
                 ' Columns 9 to 12 are the months -3 to 0; column 13 the total.
                 Assert.Equal({"0.00", "100.00", "0.00", "200.00", "300.00"}, rows("Sales").Skip(9))
                 ' In this month the gross profit is the 200 of sales plus the 50 of fees.
                 Assert.Equal({"0.00", "100.00", "0.00", "250.00", "350.00"}, rows("Gross Profit").Skip(9))
                 Assert.Equal({"150.00", "0.00", "40.00", "0.00", "190.00"}, rows("Rent").Skip(9))
                 Assert.Equal({"150.00", "0.00", "40.00", "30.00", "220.00"}, rows("Total Expenses").Skip(9))
                 ' Net profit is gross profit less total expenses: 250 - 30 = 220 this month, and
                 ' 350 - 220 = 130 overall.
                 Assert.Equal({"-150.00", "100.00", "-40.00", "220.00", "130.00"}, rows("Net Profit (Gross Profit Less Overheads)").Skip(9))
                 ' Margin is net over gross: 220 / 250 = 88%. A month with no income shows 0.00 %,
                 ' and no total is asserted.
                 Assert.Equal({"0.00 %", "100.00 %", "0.00 %", "88.00 %"}, rows("Net Profit Margin").Skip(9))
                 Assert.False(main.lbCarried.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub ListAllShowsCreditsDebitsAndAProfitOrLossRow()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 main.btnListEntries.IsChecked = True
                 Assert.Equal({"Date", "Description", "Credit", "Debit", "Category"}, main.lvEntries.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Text))
                 Dim rows = Cells(main.lvEntries)
                 ' Debits appear as positive numbers in the Debit column, followed by their type's
                 ' name.
                 Assert.Equal({"Diesel", "", "30.00", "Fuel"}, rows(1).Skip(1))
                 ' The closing row sums credits (250) and debits (30) and writes the difference
                 ' into the Category column.
                 Assert.Equal({"", "", "250.00", "30.00", "  Total Profit: £220.00"}, rows(4))
                 main.btnPrev.PerformClick()
                 rows = Cells(main.lvEntries)
                 ' Its only entry is the -40 Garage, so the row reads as a loss and keeps the
                 ' minus sign after the pound sign.
                 Assert.Equal({"", "", "0.00", "40.00", "  Total Loss: £-40.00"}, rows(2))
                 Assert.Equal(Color.FromArgb(255, 255, 128, 128), main.lvEntries.Items(2).BackColor)
             End Sub)
    End Sub

    <Fact>
    Public Sub ExportWritesTheCurrentViewWithItsHeadingsToTheChosenFile()
        OnUi(Sub()
                 Dim main = StartWithEntries()
                 Dim csv = Path.Combine(Path.GetTempPath(), "ObraTo-export.csv")
                 ' Deleted first, so a file from an earlier run cannot satisfy the asserts.
                 File.Delete(csv)
                 ' The file choice is given before the link opens the save prompt.
                 Answer(ChooseFile(csv))
                 ClickLink(main.llExpot)
                 Dim lines = File.ReadAllLines(csv)
                 Assert.Equal("Report Produced: " & Today.ToString("dd-MMM-yy"), lines(0))
                 Assert.Equal("Monthly Detailed Accounts for Test Ltd", lines(2))
                 Assert.Equal("Report For Period " & Range(Month), lines(4))
                 ' The heading line ends with a trailing comma.
                 Assert.Equal("Date,Description,Sales,Fees,Rent,Fuel,Total,", lines(6))
                 ' Data cells are quoted, and one empty cell follows the seven columns.
                 Assert.Equal("""" & Month.ToString("dd-MMM-yy") & """,""Shop takings"",""200.00"","""","""","""",""110.00"","""",", lines(7))
                 ' The totals line has no cell for the running-total column.
                 Assert.Equal(""""",""Totals"",""200.00"",""50.00"",""0.00"",""30.00"",", lines(11))
             End Sub)
    End Sub
End Class
