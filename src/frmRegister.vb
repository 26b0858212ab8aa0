' Collects an email address into a text file beside the executable and, when the form closes,
' uploads that file to an FTP server under a timestamped name. A successful upload marks the user
' registered by prefixing the file with "++". On load, an existing file skips the prompt: the
' prefix sets isRegistered and the form closes straight away. The register button writes the file
' only for an email that passes IsEmailValid, then closes, which runs the upload path.
Imports ObraTo.RalroliaMod

Public Class frmRegister

    Private ftp As New RalroliaFtpClient("ftp.selverix.example", My.Settings.RegisterFtpUser, My.Settings.RegisterFtpPassword)

    Public Property isRegistered As Boolean
    Public Property RegFileExists As Boolean
    Public Property SoftwareName As String
    Public Property EmailAddress As String
    Private regfile As String = ""

    Public Sub New(ByVal softwareproductname As String)
        InitializeComponent()
        Me.SoftwareName = softwareproductname
        Me.isRegistered = False
        Me.RegFileExists = False
        regfile = My.Application.Info.DirectoryPath + "\regfile.txt"
    End Sub


    Private Sub frmRegister_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.isRegistered = True Then
            ' nothing to do here, the user is now registered.
        Else
            Me.Cursor = Cursors.WaitCursor
            If IsConnected() = False Then
                Me.Close()
                Me.Cursor = Cursors.Default
            Else
                Try
                    ' The timestamp, to the second, gives each upload of the same product a
                    ' distinct server name.
                    Dim serverfile As String = "register\" + SoftwareName + "_" + Now.ToString("yyyyMMdd_HHmmss") + ".txt"
                    ' upload the reg file
                    If ftp.Upload(regfile, serverfile) = True Then
                        'modify the reg file
                        isRegistered = True
                        Dim filestring As String
                        filestring = My.Computer.FileSystem.ReadAllText(regfile)
                        ' The "++" prefix is the marker frmRegister_Load checks to set
                        ' isRegistered on later runs.
                        filestring = "++" + filestring
                        My.Computer.FileSystem.WriteAllText(regfile, filestring, False)
                    End If


                Catch ex As Exception
                Finally
                    ' Restoring the cursor in Finally clears the wait cursor even when the upload
                    ' or the file rewrite throws.
                    Me.Cursor = Cursors.Default
                End Try
            End If
        End If

    End Sub

    Private Sub frmRegister_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ssStatus.Text = "Please register " & SoftwareName
        RegFileExists = My.Computer.FileSystem.FileExists(regfile)
        If RegFileExists = False Then
            Me.WindowState = FormWindowState.Normal
            ' Centres the form in the working area, e.g. width 1920 and form width 400 give X =
            ' 760.
            Dim centreX As Integer = CInt((My.Computer.Screen.WorkingArea.Width - Me.Width) / 2)
            Dim centreY As Integer = CInt((My.Computer.Screen.WorkingArea.Height - Me.Height) / 2)
            Me.Location = New Point(centreX, centreY)
        Else
            Dim filestring As String
            filestring = My.Computer.FileSystem.ReadAllText(regfile)
            If filestring.StartsWith("++") Then
                isRegistered = True
            End If
            Me.Close()
        End If
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs) Handles btnRegister.Click
        If IsEmailValid(tbEmail.Text) = True Then
            My.Computer.FileSystem.WriteAllText(regfile, tbEmail.Text, False)
        End If
        Me.Close()
    End Sub

    Private Function IsConnected() As Boolean
        Dim available As Boolean = False
        Dim ping As Boolean = False
        Try
            available = My.Computer.Network.IsAvailable
            If available Then ping = My.Computer.Network.Ping("www.selverix.example")
        Catch ex As Exception
            ' do nothing here
        End Try

        ' Returns True only when the network is available and the ping answers; a ping that throws
        ' leaves ping False.
        If (ping And available) = False Then
            Return False
        Else
            Return True
        End If
    End Function

End Class
