Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Mono.Data.Sqlite

''' <summary>
''' Runs the program's windows for the tests: all on one thread, from the program's own folder
''' (the tests run beside ObraTo.exe), on a fresh copy of the shipped database, answering the
''' modal windows the way a user would.
''' </summary>
Friend Module TestSupport
    Private ReadOnly Jobs As New BlockingCollection(Of Action)
    Private ReadOnly UiThread As Thread = StartUiThread()

    ''' <summary>What a step of Answer threw: the test fails with it.</summary>
    Private StepFailure As ExceptionDispatchInfo

    ''' <summary>Captions of the modal windows answered since the last FreshDatabase.</summary>
    Friend ReadOnly Answered As New List(Of String)

    ''' <summary>The texts of the message boxes answered since the last FreshDatabase.</summary>
    Friend ReadOnly Messages As New List(Of String)

    ''' <summary>The program's folder, as My.Application.Info.DirectoryPath gives it.</summary>
    Friend ReadOnly Folder As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c)

    Friend Function Beside(name As String) As String
        Return Path.Combine(Folder, name)
    End Function

    ''' <summary>The error file beside the exe is named after the program that runs: here, the test runner.</summary>
    Friend ReadOnly ErrorFile As String = Beside(My.Application.Info.AssemblyName & "-Error.txt")

    Private Function StartUiThread() As Thread
        Dim worker As New Thread(Sub()
                                     For Each job In Jobs.GetConsumingEnumerable()
                                         job()
                                     Next
                                 End Sub)
        worker.IsBackground = True
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        Return worker
    End Function

    ''' <summary>Runs a test's body on the windows' thread and rethrows what it threw.</summary>
    Friend Sub OnUi(body As Action)
        Dim failure As ExceptionDispatchInfo = Nothing
        StepFailure = Nothing
        Using done As New ManualResetEventSlim
            Jobs.Add(Sub()
                         Try
                             body()
                         Catch ex As Exception
                             failure = ExceptionDispatchInfo.Capture(ex)
                         Finally
                             For Each open In Application.OpenForms.Cast(Of Form).ToList()
                                 If Not open.Modal Then open.Close()
                             Next
                             done.Set()
                         End Try
                     End Sub)
            If Not done.Wait(TimeSpan.FromSeconds(60)) Then
                ' Closes what is left open, so that the next tests find the thread free.
                Dim waiting = String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.Text))
                For Each open In Application.OpenForms.Cast(Of Form).ToList()
                    open.BeginInvoke(New Action(AddressOf open.Close))
                Next
                done.Wait(TimeSpan.FromSeconds(10))
                If StepFailure IsNot Nothing Then StepFailure.Throw()
                Throw New TimeoutException("Left waiting: " & waiting & "; answered: " & String.Join(", ", Answered))
            End If
        End Using
        If StepFailure IsNot Nothing Then StepFailure.Throw()
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' A fresh copy of the shipped database beside the exe with nothing else of an earlier run;
    ''' the program registered, and the organisation set up unless it is Nothing.
    ''' </summary>
    Friend Sub FreshDatabase(Optional organisation As String = "Test Ltd")
        For Each name In {"ObraTo.cfg", "ObraTo.mdb", My.Application.Info.AssemblyName & "-Error.txt", "regfile.txt", "Ralrolia-Updater.new", "Ralrolia-Updater.exe"}
            File.Delete(Beside(name))
        Next
        File.WriteAllText(Beside("regfile.txt"), "++user@example.com")
        MakeDatabase(Beside("ObraTo.mdb"))
        If organisation IsNot Nothing Then Sql("UPDATE Config SET OrganisationName = ?, SetupShown = 1", organisation)
        Answered.Clear()
        Messages.Clear()
    End Sub

    Friend Sub MakeDatabase(file As String)
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As New SqliteCommand(IO.File.ReadAllText(Beside("ObraTo.sql")), connection)
                command.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    ''' <summary>Runs a statement on a database (the one beside the exe unless named) and returns its first value.</summary>
    Friend Function Sql(statement As String, ParamArray values() As Object) As Object
        Return SqlOn(Beside("ObraTo.mdb"), statement, values)
    End Function

    Friend Function SqlOn(file As String, statement As String, ParamArray values() As Object) As Object
        Using connection As New SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As New SqliteCommand(statement, connection)
                For Each value In values
                    command.Parameters.Add(New SqliteParameter With {.Value = value})
                Next
                Return command.ExecuteScalar()
            End Using
        End Using
    End Function

    ''' <summary>Adds an income or expense type and returns its id.</summary>
    Friend Function AddType(isCredit As Boolean, name As String, sortNo As Integer) As Integer
        Dim table = If(isCredit, "CreditCols", "DebitCols")
        Sql("INSERT INTO " & table & " VALUES (NULL, ?, ?)", name, sortNo)
        Return CInt(Sql("SELECT MAX(rowid) FROM " & table))
    End Function

    ''' <summary>Adds an entry as the program stores one: an expense's amounts are negative.</summary>
    Friend Sub AddEntry(day As Date, description As String, gross As Decimal, Optional creditColID As Integer = 0, Optional debitColID As Integer = 0)
        Sql("INSERT INTO Entries (EntryDate, Description, Net, VAT, Gross, CreditColID, DebitColID, ZeroRated) VALUES (?, ?, ?, 0, ?, ?, ?, 0)",
            day, description, gross, gross, creditColID, debitColID)
    End Sub

    ''' <summary>Starts the main window as the program does and waits for its first view.</summary>
    Friend Function StartAccounts() As Accounts
        Dim main As New Accounts
        main.Show()
        WaitFor(Function() main.IsDisposed OrElse main.gbAccounts.Text.StartsWith("Monthly Detail"))
        Return main
    End Function

    Friend Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim deadline = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > deadline Then Throw New TimeoutException("Waited in vain")
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Answers the next modal windows in turn: each step acts on the top one once it has stayed
    ''' open for a tick of the timer (a window that closes itself as it loads is not seen); a
    ''' window still open after its step is answered again by the next.
    ''' </summary>
    Friend Sub Answer(ParamArray steps() As Action(Of Form))
        Dim pending As New Queue(Of Action(Of Form))(steps)
        Dim handled As New List(Of Form)
        Dim candidate As Form = Nothing
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   handled.RemoveAll(Function(f) Not f.Visible)
                                   Dim dialog = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not handled.Contains(f))
                                   If dialog Is Nothing OrElse dialog IsNot candidate Then
                                       candidate = dialog
                                       Return
                                   End If
                                   handled.Add(dialog)
                                   Answered.Add(dialog.Text)
                                   Dim message = dialog.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                   If message IsNot Nothing Then Messages.Add(message.GetValue(dialog))
                                   Dim answerStep = pending.Dequeue()
                                   If pending.Count = 0 Then timer.Dispose()
                                   dialog.BeginInvoke(New Action(Sub()
                                                                     Try
                                                                         answerStep(dialog)
                                                                     Catch ex As Exception
                                                                         If StepFailure Is Nothing Then StepFailure = ExceptionDispatchInfo.Capture(ex)
                                                                         dialog.Close()
                                                                     Finally
                                                                         handled.Remove(dialog)
                                                                         candidate = Nothing
                                                                     End Try
                                                                 End Sub))
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>Clicks the window's button with one of these captions.</summary>
    Friend Function Press(ParamArray captions() As String) As Action(Of Form)
        Return Sub(dialog) FindButton(dialog, captions).PerformClick()
    End Function

    Private Function FindButton(parent As Control, captions() As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso captions.Contains(child.Text.Replace("&", "")) Then Return child
            Dim inner = FindButton(child, captions)
            If inner IsNot Nothing Then Return inner
        Next
        Return Nothing
    End Function

    ''' <summary>Types into a box as a user does: into it, then on to the next, so that it validates.</summary>
    Friend Sub TypeInto(box As Control, text As String, nextBox As Control)
        box.Focus()
        box.Text = text
        nextBox.Focus()
    End Sub

    ''' <summary>Double-clicks a control, raising DoubleClick as the mouse does.</summary>
    Friend Sub DoubleClick(target As Control)
        target.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub

    ''' <summary>Clicks a link label's link, raising LinkClicked as a click of the mouse does.</summary>
    Friend Sub ClickLink(link As LinkLabel)
        Dim raise = GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        raise.Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
    End Sub

    ''' <summary>Types a file name into an open or save dialog and confirms it.</summary>
    Friend Function ChooseFile(file As String) As Action(Of Form)
        Return Sub(dialog)
                   dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
                   Press("Open", "Save")(dialog)
               End Sub
    End Function

    ''' <summary>The cells a list view shows, row by row.</summary>
    Friend Function Cells(list As ListView) As List(Of String())
        Return list.Items.Cast(Of ListViewItem).Select(Function(row) row.SubItems.Cast(Of ListViewItem.ListViewSubItem).Take(list.Columns.Count).Select(Function(cell) cell.Text).ToArray()).ToList()
    End Function
End Module
