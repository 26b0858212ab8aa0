''' <summary>The start, a missing database, the updater swap, the window position.</summary>
Public Class StartTests
    ''' <summary>
    ''' This holds the first and last day of the current month as dd-MMM-yy joined by " To ".
    ''' DaysInMonth gives the last day, for example 30 in a 30-day month.
    ''' </summary>
    Private Shared ReadOnly ThisMonth As String = New Date(Today.Year, Today.Month, 1).ToString("dd-MMM-yy") & " To " & New Date(Today.Year, Today.Month, Date.DaysInMonth(Today.Year, Today.Month)).ToString("dd-MMM-yy")

    <Fact>
    Public Sub StartOpensTheDatabaseBesideTheExeAndShowsThisMonth()
        OnUi(Sub()
                 FreshDatabase("Test Ltd")
                 Dim main = StartAccounts()
                 Assert.Equal("Ralrolia-Account: Test Ltd", main.Text)
                 Assert.Equal("Monthly Detail: Showing Entries From " & ThisMonth, main.gbAccounts.Text)
                 Assert.True(main.btnMonthlyDetail.IsChecked)
                 ' Start writes the full path of the database beside the exe into ObraTo.cfg.
                 Assert.Equal(Folder & "\ObraTo.mdb", File.ReadAllText(Beside("ObraTo.cfg")))
                 ' A normal start shows no modal window at all.
                 Assert.Empty(Answered)
             End Sub)
    End Sub

    <Fact>
    Public Sub FirstStartAsksForTheOrganisationOnceAndRefusesABlankName()
        OnUi(Sub()
                 ' Passing Nothing leaves the organisation unset, so the setup window appears on
                 ' start.
                 FreshDatabase(Nothing)
                 Answer(Sub(dialog)
                            Dim setup = CType(dialog, frmSetup)
                            ' Saving with a blank name shows lbInvalidOrganisation and keeps the
                            ' window open for the second try.
                            setup.btnSave.PerformClick()
                            Assert.True(setup.lbInvalidOrganisation.Visible)
                            setup.tbOrganisation.Text = "Corner Shop"
                            setup.chkVATreg.Checked = True
                            setup.btnSave.PerformClick()
                        End Sub)
                 StartAccounts().Close()
                 Assert.Equal({"ObraTo: Setup"}, Answered)
                 ' The second start skips setup, so Answered still holds the one caption and the
                 ' title uses the saved name.
                 Dim again = StartAccounts()
                 Assert.Equal("Ralrolia-Account: Corner Shop", again.Text)
                 Assert.Equal(1, Answered.Count)
                 Assert.Equal(True, Sql("SELECT VATRegistered FROM Config"))
             End Sub)
    End Sub

    <Fact>
    Public Sub AnotherVersionOfDatabaseIsOnlyOpenedWhenTheUserAgrees()
        OnUi(Sub()
                 FreshDatabase()
                 ' The stored version '2' differs from the version the program expects; answering
                 ' No disposes the main window.
                 Sql("UPDATE Version SET VVersionNo = '2'")
                 Answer(Press("No"))
                 Dim main = StartAccounts()
                 Assert.Equal({"Invalid database version"}, Answered)
                 Assert.True(main.IsDisposed)
             End Sub)
    End Sub

    <Fact>
    Public Sub ADatabaseThatWillNotOpenReadsAsVersion999WithoutHanging()
        OnUi(Sub()
                 FreshDatabase()
                 StartAccounts()
                 Dim shipped = cnn1
                 ' The connection is replaced by one of the same type pointing at a missing file.
                 ' The 20-second wait on a task shows the version lookup returns, giving "999",
                 ' instead of hanging.
                 cnn1 = Activator.CreateInstance(shipped.GetType(), "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & Beside("Gone.mdb") & ";User Id=;Password=;")
                 Dim version = Threading.Tasks.Task.Run(Function() DBGetVersionNo())
                 Assert.True(version.Wait(TimeSpan.FromSeconds(20)))
                 Assert.Equal("999", version.Result)
                 ' With the original connection restored, the version reads "1", and the lookup
                 ' leaves the connection closed.
                 cnn1 = shipped
                 Assert.Equal("1", DBGetVersionNo())
                 Assert.Equal(Data.ConnectionState.Closed, cnn1.State)
             End Sub)
    End Sub

    <Fact>
    Public Sub MissingDatabaseIsOnlyReplacedByAVersionOneDatabase()
        OnUi(Sub()
                 FreshDatabase()
                 ' ObraTo.cfg is pointed at a file that does not exist, so start reports "Database
                 ' not found".
                 File.WriteAllText(Beside("ObraTo.cfg"), Beside("Gone.mdb"))
                 Answer(Press("No"))
                 Dim main = StartAccounts()
                 Assert.Equal({"Database not found"}, Answered)
                 Assert.True(main.IsDisposed)

                 Dim other = Path.Combine(Path.GetTempPath(), "ObraTo-other.mdb")
                 File.Delete(other)
                 MakeDatabase(other)
                 ' SetupShown = 1 keeps the setup window away, so the only windows are the Yes
                 ' prompt and the file dialog.
                 SqlOn(other, "UPDATE Config SET OrganisationName = 'Other Ltd', SetupShown = 1")
                 Answer(Press("Yes"), ChooseFile(other))
                 main = StartAccounts()
                 Assert.Equal("Ralrolia-Account: Other Ltd", main.Text)
                 Assert.Equal(other, File.ReadAllText(Beside("ObraTo.cfg")))
             End Sub)
    End Sub

    <Fact>
    Public Sub UpdaterIsSwappedTenSecondsAfterStart()
        OnUi(Sub()
                 FreshDatabase()
                 File.WriteAllText(Beside("Ralrolia-Updater.exe"), "old")
                 File.WriteAllText(Beside("Ralrolia-Updater.new"), "new")
                 Dim started = Now
                 StartAccounts()
                 ' Removal of the .new file marks the swap; the elapsed time must fall between 9
                 ' and 20 seconds.
                 WaitFor(Function() Not File.Exists(Beside("Ralrolia-Updater.new")), 20)
                 Assert.InRange((Now - started).TotalSeconds, 9, 20)
                 Assert.Equal("new", File.ReadAllText(Beside("Ralrolia-Updater.exe")))
             End Sub)
    End Sub

    <Fact>
    Public Sub WindowPositionAndSizeAreSavedOnClose()
        OnUi(Sub()
                 FreshDatabase()
                 Dim main = StartAccounts()
                 ' The state is set to Normal first so that Location and Size apply; Reload then
                 ' reads back what Close saved.
                 main.WindowState = FormWindowState.Normal
                 main.Location = New Point(30, 40)
                 main.Size = New Size(1100, 600)
                 main.Close()
                 My.Settings.Reload()
                 Assert.Equal(New Point(30, 40), My.Settings.FormLocation)
                 Assert.Equal(New Size(1100, 600), My.Settings.FormSize)
             End Sub)
    End Sub
End Class
