Imports System.Net.Sockets

''' <summary>The error report, the registration and the FTP client both send with.</summary>
Public Class ReportTests
    <Fact>
    Public Sub DatabaseFailureAppendsAReportAndShowsIt()
        OnUi(Sub()
                 FreshDatabase()
                 ' With DebitCols gone, the program's query for the expense types fails, both at
                 ' start and again on moving to another month.
                 Sql("DROP TABLE DebitCols")
                 Dim shown As New List(Of String)
                 ' Each error window is checked against the whole error file as it stands, then
                 ' sent, which closes it.
                 Dim report = Sub(dialog As Form)
                                  Dim errorForm = CType(dialog, frmError)
                                  shown.Add(errorForm.lbError.Text)
                                  Assert.Equal(File.ReadAllText(ErrorFile), errorForm.tbErrorDetails.Text)
                                  errorForm.btnSend.PerformClick()
                              End Sub
                 ' This first step must be queued before StartAccounts, since the failure happens
                 ' during start; the second serves the failure raised by Next.
                 Answer(report)
                 Dim main = StartAccounts()
                 Answer(report)
                 main.btnNext.PerformClick()
                 Assert.Equal({"Error: Failure to get list of columns", "Error: Failure to get list of columns"}, shown)
                 Dim log = File.ReadAllText(ErrorFile)
                 ' Splitting on the query text and subtracting one counts its occurrences: two,
                 ' one per failure, both appended to the same file.
                 Assert.Equal(2, log.Split({"Query: SELECT * FROM DebitCols ORDER BY SortNo ASC"}, StringSplitOptions.None).Length - 1)
                 Assert.Contains("Exception: ", log)
                 Assert.False(g_Error.Visible)
             End Sub)
    End Sub

    <Fact>
    Public Sub RegisterSavesOnlyAValidEmailAddress()
        OnUi(Sub()
                 FreshDatabase()
                 ' FreshDatabase writes regfile.txt; deleting it makes the next start ask for
                 ' registration.
                 File.Delete(Beside("regfile.txt"))
                 Dim register = Function(email As String) As Action(Of Form)
                                    Return Sub(dialog)
                                               CType(dialog, frmRegister).tbEmail.Text = email
                                               CType(dialog, frmRegister).btnRegister.PerformClick()
                                           End Sub
                                End Function
                 Answer(register("not an address"))
                 StartAccounts().Close()
                 ' The invalid address is not saved, so the following start asks again.
                 Assert.False(File.Exists(Beside("regfile.txt")))
                 Answer(register("me@example.com"))
                 StartAccounts().Close()
                 Assert.Equal("me@example.com", File.ReadAllText(Beside("regfile.txt")))
                 StartAccounts()
                 ' The third start finds the saved file and shows no window, so the count stays at
                 ' the two registration windows.
                 Assert.Equal(2, Answered.Count)
             End Sub)
    End Sub

    <Fact>
    Public Sub UploadStoresTheFileUnderItsRemotePathAndRaisesOnFailure()
        Dim home = Path.Combine(Path.GetTempPath(), "ObraTo-ftp")
        If Directory.Exists(home) Then Directory.Delete(home, True)
        Directory.CreateDirectory(home)
        Dim port = 2121
        Using server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -u FTP_USER -P FTP_PASSWORD -d " & home) With {.UseShellExecute = False, .RedirectStandardError = True})
            Try
                ' The loop connects every 100 ms until the server accepts. Once 10 seconds have
                ' passed, the When filter stops catching, and the SocketException fails the test.
                Dim deadline = Now.AddSeconds(10)
                Do
                    Try
                        Using probe As New TcpClient("127.0.0.1", port)
                        End Using
                        Exit Do
                    Catch ex As SocketException When Now < deadline
                        Threading.Thread.Sleep(100)
                    End Try
                Loop
                Dim local = Path.Combine(Path.GetTempPath(), "ObraTo-upload.txt")
                File.WriteAllText(local, "me@example.com")

                Dim client As New RalroliaFtpClient("127.0.0.1:" & port, "FTP_USER", "FTP_PASSWORD")
                ' A remote path written with a backslash and one written with a slash both end up
                ' in a subfolder of the server's home.
                Assert.True(client.Upload(local, "register\ObraTo_20261215_101010.txt"))
                Assert.True(client.Upload(local, "errors/ERR_ACC01_20261215_101010.txt"))
                Assert.Equal("me@example.com", File.ReadAllText(Path.Combine(home, "register", "ObraTo_20261215_101010.txt")))
                Assert.Equal("me@example.com", File.ReadAllText(Path.Combine(home, "errors", "ERR_ACC01_20261215_101010.txt")))

                ' A wrong password surfaces as a WebException from Upload, not as a False result.
                Assert.ThrowsAny(Of Net.WebException)(Function() New RalroliaFtpClient("127.0.0.1:" & port, "FTP_USER", "wrong").Upload(local, "register\again.txt"))
            Finally
                ' The server is killed in Finally, so a failed assert does not leave it running on
                ' the port.
                If Not server.HasExited Then server.Kill()
            End Try
        End Using
    End Sub
End Class
