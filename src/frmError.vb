''' <summary>
''' Records error and log reports for the application by appending a timestamped text block to a
''' file beside the executable, and can upload that file to a remote error-report server. Every
''' public message overload funnels into BuildErrorMsg, which always writes the file and, unless the
''' call is a log, fills the form and shows it modally. From the dialog, the Send button checks
''' connectivity, appends the user's email, and uploads the whole file. Callers should set User and
''' dbName after construction, because the constructor overwrites them.
''' </summary>
Public Class frmError
    Public Property ErrorFile As String
    Public Property OrderNo As String
    Public Property User As String = "UNKNOWN"
    Public Property dbName As String
    Private m_softwareid As String = ""
    Private m_softwarename As String = ""
    Public Sub New(softwareid As String, softwarename As String)
        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_softwareid = softwareid
        m_softwarename = softwarename
        ' The file is named after the assembly, in its install folder, and is shared by every
        ' report from this application.
        ErrorFile = My.Computer.FileSystem.CombinePath(My.Application.Info.DirectoryPath, My.Application.Info.AssemblyName & "-Error.txt")
        OrderNo = GetOrderNo()
        Me.Text = softwarename & ": Unexpected Error"
        dbName = "Unknown"
        ' This overrides the "UNKNOWN" initializer, so any value a caller wants must be assigned
        ' after New returns.
        User = "Unknown"
    End Sub
    Private Function GetOrderNo() As String
        Dim s As String = "999"
        Return s
    End Function
    ''' <summary>
    ''' Resets the status strip on each load so a reused form does not show progress left over from
    ''' an earlier send.
    ''' </summary>
    Private Sub frmError_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        lbCross.Text = Chr(210)
        lbCross.ForeColor = Color.Red
        ssProgress.Value1 = 0
        ssStatus.Text = ""
        Activate()
    End Sub
    ' *****************************************************
    ' *** DB Error Message with or without query okay
    ' *****************************************************
    Public Sub DBErrorMsg(message As String, qry As String, ex As Exception)
        ' The DB overloads pass the caller's query text into the report, and the Boolean picks a
        ' dialog (False) or a silent log entry (True).
        BuildErrorMsg(message, qry, ex, False)
    End Sub
    Public Sub DBLogMsg(message As String, qry As String, ex As Exception)
        BuildErrorMsg(message, qry, ex, True)
    End Sub
    Public Sub DBErrorMsg(message As String, qry As String)
        BuildErrorMsg(message, qry, Nothing, False)
    End Sub
    Public Sub DBLogMsg(message As String, qry As String)
        BuildErrorMsg(message, qry, Nothing, True)

    End Sub
    ' *****************************************************
    ' *** Standard Error Message
    ' *****************************************************
    Public Sub ErrorMsg(message As String, ex As Exception)
        ' The "No Query" placeholder keeps the Query line present in every report block.
        BuildErrorMsg(message, "No Query", ex, False)
    End Sub
    Public Sub ErrorMsg(message As String)
        BuildErrorMsg(message, "No Query", Nothing, False)
    End Sub
    ' *****************************************************
    ' *** Standard LOG Message
    ' *****************************************************
    Public Sub LogMsg(message As String, ex As Exception)
        BuildErrorMsg(message, "No Query", ex, True)
    End Sub
    Public Sub LogMsg(message As String)
        BuildErrorMsg(message, "No Query", Nothing, True)
    End Sub
    Private Sub btnContinue_Click(sender As Object, e As EventArgs)
        Me.Close()
    End Sub


    ''' <summary>
    ''' Builds one report block with the time, user, message, optional exception details, database,
    ''' query and machine information.
    ''' </summary>
    Private Sub BuildErrorMsg(message As String, qry As String, ex As Exception, log As Boolean)
        Dim dt = Now
        Dim sb As New Text.StringBuilder()
        sb.AppendLine()
        sb.Append(dt.ToLongDateString())
        sb.Append(" - ")
        sb.Append(dt.ToLongTimeString())
        sb.Append(" - ")
        sb.Append("User: ")
        sb.AppendLine(Me.User)
        sb.AppendLine()
        sb.Append("Message: ")
        sb.AppendLine(message)
        sb.AppendLine()
        ' Without an exception, all four exception sections are omitted rather than written empty.
        If (ex IsNot Nothing) Then
            sb.Append("Exception: ")
            sb.AppendLine(ex.Message)
            sb.AppendLine()
            sb.Append("Exception Source: ")
            sb.AppendLine(ex.Source)
            sb.AppendLine()
            sb.Append("Exception: ")
            sb.AppendLine(ex.ToString())
            sb.AppendLine()
            sb.Append("Stack: ")
            sb.AppendLine(ex.StackTrace)
            sb.AppendLine()
        End If
        sb.AppendLine("Error file: " & ErrorFile)
        sb.AppendLine("Database Name: " & dbName)
        sb.Append("Query: ")
        sb.AppendLine(qry)
        sb.AppendLine("----------------------------------------------------------------------")
        sb.AppendLine("OS Fullname: " & My.Computer.Info.OSFullName)
        sb.AppendLine("OS Platform: " & My.Computer.Info.OSPlatform)
        sb.AppendLine("OS Version: " & My.Computer.Info.OSVersion)
        sb.AppendLine("OS Total Memory: " & CStr(My.Computer.Info.TotalPhysicalMemory))
        sb.AppendLine("OS Available Memory: " & CStr(My.Computer.Info.AvailablePhysicalMemory))
        sb.AppendLine("OS Culture: " & My.Computer.Info.InstalledUICulture.DisplayName)
        sb.AppendLine("********************************************************************************")
        ' Append mode keeps earlier reports, so the file grows with every call.
        My.Computer.FileSystem.WriteAllText(ErrorFile, sb.ToString(), True)
        ' For log calls, the file has already been written, so returning here records the entry
        ' without a dialog.
        If log Then
            ' Do not bother user as just a log
            Exit Sub
        End If
        lbError.Text = "Error: " & message
        ' The whole file is read back, so the details box shows all earlier entries as well as
        ' this one.
        tbErrorDetails.Text = My.Computer.FileSystem.ReadAllText(ErrorFile)
        ' ShowDialog blocks the caller until the user chooses Send or closes the form.
        Me.ShowDialog()
    End Sub

    ''' <summary>
    ''' Refresh paints the status text and the 50% progress before the upload blocks the UI thread.
    ''' The form closes whether or not the send succeeded.
    ''' </summary>
    Private Sub btnSend_Click(sender As Object, e As EventArgs) Handles btnSend.Click
        ssStatus.Text = "Sending error report. Thank you"
        ssProgress.Value1 = 50
        Me.Refresh()
        SendErrorFile()
        Me.Close()
    End Sub
    Friend Function SendErrorFile() As Boolean
        Dim success As Boolean = False
        ' When there is no connection, it returns False before touching the file or the cursor.
        If Not IsConnected() Then Return False
        Me.Cursor = Cursors.WaitCursor
        Try
            ' The email goes in before the upload so the sent copy includes it. It is appended
            ' straight after the final asterisk line, with no newline.
            My.Computer.FileSystem.WriteAllText(ErrorFile, "Email: " & tbEmail.Text, True)
        Catch ex As Exception
            ' LogMsg only appends to the same file and never reopens the dialog.
            LogMsg("Failure to append email address to end of logfile", ex)
        End Try
        Dim ftpclient = New RalroliaFtpClient("ftp.errorreports.example", My.Settings.ErrorReportFtpUser, My.Settings.ErrorReportFtpPassword)
        Try
            Dim dt = Now
            ' For a software id "A1", this gives "errors/ERR_A1_" followed by an 8-digit date, an
            ' underscore, a 6-digit time and ".txt", so each send gets a distinct name per second.
            Dim normerror As String = "errors/ERR_" & m_softwareid & "_" & Format(dt, "yyyyMMdd_HHmmss") & ".txt"
            ftpclient.Upload(ErrorFile, normerror)
            success = True
        Catch ex As Exception
            LogMsg("Failure to transmit errorfile", ex)
            success = False
        End Try
        ' Reached after both success and failure, so the cursor is always restored.
        ssProgress.Value1 = 100
        Me.Cursor = Cursors.Default
        Return success
    End Function
    ' *****************************************************************************************
    ' *** Check if we are connected to the internet before we try and send an Error Report ***
    ' *****************************************************************************************
    Private Function IsConnected() As Boolean
        Dim n, b As Boolean
        n = False : b = False
        Try
            ' The ping is tried only when a network is available, and any exception leaves both
            ' flags False.
            n = My.Computer.Network.IsAvailable
            If n Then b = My.Computer.Network.Ping("www.errorreports.example")
        Catch ex As Exception
        End Try
        ' Both the network check and the ping must succeed for a send to be attempted.
        If Not (b And n) Then Return False
        Return True
    End Function
End Class
