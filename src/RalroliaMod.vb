Module RalroliaMod

#Region "Declarations"
    Public Enum enumModes As Integer
        Display = 0
        Add = 1
        Update = 2
    End Enum

    Public Structure BSComboType
        Dim value As String
        Dim disp As String
        Sub New(ByVal _value As String, ByVal _disp As String)
            value = _value
            disp = _disp
        End Sub
        Public Overrides Function ToString() As String
            Return disp
        End Function
    End Structure

    Private m_success As Boolean
    Private m_changemade As Boolean
    Private m_mode As enumModes
    Private m_DBFolder As String
    Private m_DBName As String
    Private m_Username As String

    Public g_errorcolour As Color = Color.FromArgb(255, 255, 192, 192)

    Public g_Error As frmError = New frmError("ACC01", "ObraTo")
    Public g_strDBLocation As String = ""

    Public cnn1 As OleDb.OleDbConnection = Nothing

#End Region

#Region "Properties"
    Property Success() As Boolean
        Get
            Return m_success
        End Get
        Set(ByVal value As Boolean)
            m_success = value
        End Set
    End Property

    Property ChangeMade() As Boolean
        Get
            Return m_changemade
        End Get
        Set(ByVal value As Boolean)
            m_changemade = value
        End Set
    End Property

    Property Mode() As enumModes
        Get
            Return m_mode
        End Get
        Set(ByVal value As enumModes)
            m_mode = value
        End Set
    End Property

    Public Function GetDBLocation() As String


        Dim CFGName = My.Application.Info.DirectoryPath & "\ObraTo.cfg"

        If My.Computer.FileSystem.FileExists(CFGName) Then
            DBName = My.Computer.FileSystem.ReadAllText(CFGName)
            If My.Computer.FileSystem.FileExists(DBName) = True Then
                DBFolder = My.Computer.FileSystem.GetParentPath(DBName)
                Return DBName
            End If
        Else
            DBName = My.Application.Info.DirectoryPath & "\ObraTo.mdb"
            My.Computer.FileSystem.WriteAllText(My.Application.Info.DirectoryPath & "\ObraTo.cfg", DBName, False)
            DBFolder = My.Computer.FileSystem.GetParentPath(DBName)
            Return DBName
        End If
        Return ""

    End Function

    Property DBFolder() As String
        Get
            Return m_DBFolder
        End Get
        Set(ByVal value As String)
            m_DBFolder = value
        End Set
    End Property

    Property DBName() As String
        Get
            Return m_DBName
        End Get
        Set(ByVal value As String)
            m_DBName = value
        End Set
    End Property

    Property Username() As String
        Get
            Return m_Username
        End Get
        Set(ByVal value As String)
            m_Username = value
        End Set
    End Property
#End Region

#Region "Subs and functions"

    Public Sub BSLoadCombo(ByRef cb As ComboBox, ptable As String, pcolumn As String, pcriteria As String, pClearContents As Boolean)

        'populates any combobox using the information from the table/column specified
        'does not support wildcards etc.
        'adds always to end of combo box, without checks for duplicates etc.


        'Load in appropriate data
        Dim csql As String = ""




        If Trim(pcriteria) = "" Then
            csql = "SELECT * FROM " & ptable & " ORDER BY " & pcolumn & " ASC"
        Else
            csql = "SELECT * FROM " & ptable & " WHERE " & pcriteria & " ORDER BY " & pcolumn & " ASC"
        End If


        Dim coll As New Collection

        Dim cmd1 As New OleDb.OleDbCommand(csql, cnn1)
        cnn1.Open()

        Dim i As Integer = 0


        Dim datareader1 As OleDb.OleDbDataReader

        Dim strValue As String

        Try
            datareader1 = cmd1.ExecuteReader
            Do While datareader1.Read
                'we add the text of each owner to the end of the table
                strValue = Trim(datareader1.Item(datareader1.GetOrdinal(pcolumn)).ToString)
                If Not coll.Contains(strValue) Then
                    coll.Add(strValue, strValue)
                End If
            Loop
            datareader1.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("Unable to load combo boxes using global procedure. Table: " & ptable & " Column: " & pcolumn & " Criteria: " & pcriteria, csql, ex)
        Finally
            cnn1.Close()
        End Try

        If pClearContents = True Then
            cb.Items.Clear()
        End If
        For i = 1 To coll.Count
            cb.Items.Add(coll(i))
        Next

    End Sub

    Public Function DBValueCheck(ByVal value1 As String) As String

        'This function looks for those characters that cause database field updates to
        'fail.
        'for example a single quote - if you are writing to the database this has to be
        'written twice (ie put in two single quotes side by side).
        'This function does that for you - so your update functions can just call this
        'function to check a field before updating.

        'they can be a bit conservative and call it for all fields - it will only
        'rewrite the string if it contains those characters that need amending.

        If value1 = "" Then
            Return ""
        End If

        Dim returnString As String = ""

        If value1.Contains(Chr(146)) Then
            value1 = Replace(value1, Chr(146), "'")
        End If

        If value1.Contains(Chr(191)) Then
            value1 = Replace(value1, Chr(191), "'")
        End If
        returnString = Replace(value1, "'", "''")

        Return returnString

    End Function

    Public Function FormatTel(ByVal intel As String) As String

        Dim fstring As String

        fstring = Trim(intel)

        fstring = fstring.Replace(" ", "")
        fstring = fstring.Replace("-", "")
        fstring = fstring.Replace("(", "")
        fstring = fstring.Replace(")", "")

        Dim fstring1 As String = ""
        Dim fleft As String
        Dim fright As String

        If fstring = "" Then Return intel

        If IsNumeric(fstring) Then
            If fstring.StartsWith("0") Or fstring.StartsWith("+") Then
                If fstring.Length > 10 Then

                    fleft = fstring.Substring(0, fstring.Length - 6)
                    fright = fstring.Substring(fstring.Length - 6, 6)

                    fstring1 = fleft & " " & fright

                    Return fstring1

                Else
                    Return intel
                End If

            Else
                Return intel
            End If
        Else
            Return intel
        End If

    End Function

    Public Function FormatDate(ByVal indate As String) As String

        'leaves the date as dd-MMM-yy

        Dim fstring As String = ""

        If Trim(indate) = "" Then
            fstring = Trim(indate)
            Return fstring
        Else

            If IsDate(indate) Then
                fstring = Format$(CDate(indate), "dd-MMM-yy")
                Return fstring
            Else
                Return indate
            End If

        End If

    End Function

    Public Function FormatDateAndTime(ByVal indate As String) As String

        'leaves the date as dd-MMM-yy HH:mm:ss

        Dim fstring As String = ""

        If Trim(indate) = "" Then
            fstring = Trim(indate)
            Return fstring
        Else

            If IsDate(indate) Then
                fstring = Format$(CDate(indate), "dd-MMM-yy HH:mm:ss")
                Return fstring
            Else
                Return ""
            End If

        End If

    End Function

    Public Function FormatDouble(ByVal indouble As String, Optional decplaces As Integer = 2) As String


        Dim fstring As String = ""

        If Trim(indouble) = "" Then
            fstring = Trim(indouble)
            Return fstring
        Else

            If IsNumeric(indouble) Then
                Dim decString As String = ""
                decString = decString.PadLeft(decplaces, "0"c)
                decString = "0." & decString
                fstring = Format$(CDbl(indouble), decString)
                Return fstring
            Else
                Return ""
            End If

        End If

    End Function

    Public Function FormatDateDDMMM(ByVal indate As String) As String

        'This function converts a date to dd-MMM - a year of 2000 is used.
        'As it is used typically in a display situation its easiest to have a string
        'being returned in the correct format.

        Dim fstring As String = ""
        Dim workDate As Date
        Dim use2000 As Date

        If Trim(indate) = "" Then
            fstring = Trim(indate)
            Return fstring
        Else

            If IsDate(indate) Then
                workDate = CDate(indate)
                use2000 = New Date(2000, workDate.Month, workDate.Day)
                fstring = Format$(use2000, "dd-MMM")
                Return fstring
            Else
                Return ""
            End If

        End If

    End Function

    Public Function InDate(ByVal datevalue As String, ByVal datefrom As String, ByVal dateto As String) As Boolean

        Dim testvalue As String = Trim(datevalue)
        Dim testfrom As String = Trim(datefrom)
        Dim testto As String = Trim(dateto)

        Dim dateFromDate As Date = Nothing
        Dim dateToDate As Date = Nothing
        Dim dateValueDate As Date

        If testfrom = "" And testto = "" Then
            Return True
        End If

        If testvalue = "" Then
            Return False
        End If

        dateValueDate = CDate(datevalue)
        testvalue = Format(dateValueDate, "dd-MMM-yyyy")
        dateValueDate = CDate(testvalue)

        If IsDate(testfrom) And Not IsDate(testto) Then
            dateFromDate = CDate(testfrom & " 00:00:00")
            testfrom = Format(dateFromDate, "dd-MMM-yyyy")
            dateFromDate = CDate(testfrom)

            Dim dayDiff As Integer = DateDiff(DateInterval.Day, dateFromDate, dateValueDate)
            If dayDiff >= 0 Then
                Return True
            Else
                Return False
            End If

        End If

        If IsDate(testto) And Not IsDate(testfrom) Then
            dateToDate = CDate(testto & " 00:00:00")
            testto = Format(dateToDate, "dd-MMM-yyyy")
            dateToDate = CDate(testto)

            Dim dayDiff As Integer = DateDiff(DateInterval.Day, dateToDate, dateValueDate)
            If dayDiff <= 0 Then
                Return True
            Else
                Return False
            End If

        End If

        dateFromDate = CDate(testfrom & " 00:00:00")
        testfrom = Format(dateFromDate, "dd-MMM-yyyy")
        dateFromDate = CDate(testfrom)
        dateToDate = CDate(testto & " 00:00:00")
        testto = Format(dateToDate, "dd-MMM-yyyy")
        dateToDate = CDate(testto)

        Dim day1 As Integer = DateDiff(DateInterval.Day, dateFromDate, dateValueDate)
        Dim day2 As Integer = DateDiff(DateInterval.Day, dateToDate, dateValueDate)

        If day1 >= 0 And day2 <= 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function InNumber(ByVal numberValue As String, ByVal numberFrom As String, ByVal numberTo As String) As Boolean

        Dim testvalue As String = Trim(numberValue)
        Dim testfrom As String = Trim(numberFrom)
        Dim testto As String = Trim(numberTo)
        Dim numvalue As Integer = 0
        Dim numfrom As Integer = 0
        Dim numto As Integer = 0

        If testfrom = "" And testto = "" Then
            Return True
        End If

        If testvalue = "" Then
            Return False
        End If

        If Not IsNumeric(testvalue) Then
            Return False
        End If

        numvalue = CInt(testvalue)

        If IsNumeric(testfrom) And Not IsNumeric(testto) Then
            numfrom = CInt(testfrom)
            If numvalue >= numfrom Then
                Return True
            Else
                Return False
            End If
        End If

        If IsNumeric(testto) And Not IsNumeric(testfrom) Then
            numto = CInt(testto)
            If numvalue <= numto Then
                Return True
            Else
                Return False
            End If
        End If

        numfrom = CInt(testfrom)
        numto = CInt(testto)

        If numvalue <= numto And numvalue >= numfrom Then
            Return True
        Else
            Return False
        End If

    End Function

    Public Function TitleCase(ByVal strIn As String) As String

        Return ""

    End Function

    Public Function DBOpen(ByVal msg As String) As Boolean

        DBOpen = False

        If cnn1 Is Nothing Then
            DBOpen = False
            Exit Function
        End If

        m_dbOpenCnt = m_dbOpenCnt + 1

        If cnn1.State = ConnectionState.Closed Then

            Dim tries As Integer = 1
            While DBOpenOK() = False
                'gives up after ten tries (about five seconds), leaving the connection closed
                If tries = 10 Then Exit Function
                tries = tries + 1
                System.Threading.Thread.Sleep(500)
            End While
        Else
            'already open
        End If

    End Function

    Private Function DBOpenOK() As Boolean

        DBOpenOK = True

        Try
            cnn1.Open()
        Catch ex As Exception
            g_Error.LogMsg("Failed to open database, hopefully should try again", ex)
            DBOpenOK = False
        End Try

    End Function

    Public Function DBClose(ByVal msg As String) As Boolean

        DBClose = False

        If m_dbOpenCnt = 1 Then 'last one to close
            If cnn1.State = ConnectionState.Open Then
                While DBCloseOK() = False
                    'not certain how we would escape from this though
                    System.Threading.Thread.Sleep(500)
                End While
                m_dbOpenCnt = 0
            Else
                'already closed - over closed?
                m_dbOpenCnt = 0
            End If
        Else
            m_dbOpenCnt = m_dbOpenCnt - 1
        End If
    End Function

    Private Function DBCloseOK() As Boolean

        DBCloseOK = True

        Try
            cnn1.Close()
        Catch ex As Exception
            g_Error.LogMsg("Failed to close database, hopefully should try again", ex)
            DBCloseOK = False
        End Try

    End Function

    Private m_dbOpenCnt As Integer = 0

    Public Function SQLNow() As String

        Return Date.Now.ToString("yyyy-MM-dd HH:mm:ss")

    End Function

    Public Sub ListViewResize(ByRef lv As ListView, Optional changingcol As Integer = -1)

        Dim resizecol As Integer = lv.Columns.Count - 1
        Dim oldsize As Integer
        Dim othercolumns As Integer
        Dim idx As Integer

        If changingcol > -1 Then
            resizecol = changingcol
        End If

        othercolumns = 0

        For idx = 0 To lv.Columns.Count - 1
            If Not idx = resizecol Then
                othercolumns = othercolumns + lv.Columns.Item(idx).Width
            End If
        Next

        oldsize = lv.Columns.Item(resizecol).Width

        'Set the column width to take into account other columns and the scroll bar

        lv.Columns.Item(resizecol).Width = lv.Width - othercolumns - 22

        If lv.Columns.Item(resizecol).Width < 30 Then
            lv.Columns.Item(resizecol).Width = oldsize
        End If

    End Sub

    Public Function DBCountRecords(ByVal table As String, Optional criteria As String = "") As Integer

        cnn1.Open()
        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        Dim count As Integer = 0
        Try
            cmdC.CommandText = "SELECT COUNT (*) FROM " & table

            If criteria <> "" Then
                cmdC.CommandText &= " WHERE " & criteria
            End If

            count = CType(cmdC.ExecuteScalar, Integer)
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to count records", cmdC.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
        Return count
    End Function

    Public Function DBDeleteRecords(ByVal table As String, Optional criteria As String = "") As Boolean

        DBDeleteRecords = False

        cnn1.Open()
        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        Try
            cmdC.CommandText = "DELETE FROM " & table

            If criteria <> "" Then
                cmdC.CommandText &= " WHERE " & criteria
            End If

            cmdC.ExecuteNonQuery()
            DBDeleteRecords = True
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to delete using standard DB delete procedure", cmdC.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

    End Function

    Public Function DBUpdateRecordsSingleColumn(ByVal table As String, ByVal row As String, ByVal newvalue As String, ByVal criteria As String) As Boolean

        DBUpdateRecordsSingleColumn = False

        Dim savestate As ConnectionState = cnn1.State

        If cnn1.State = ConnectionState.Closed Then
            cnn1.Open()
        End If

        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1

        Try
            cmdC.CommandText = "UPDATE " & table & " SET " & row & " = " & newvalue & " WHERE " & criteria

            cmdC.ExecuteNonQuery()
            DBUpdateRecordsSingleColumn = True
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to update using standard DB delete procedure", cmdC.CommandText, ex)
        Finally
            If savestate = ConnectionState.Closed Then
                cnn1.Close()
            End If
        End Try

    End Function

    Public Function DBUpdateRecords(ByVal table As String, ByVal setstatement As String, ByVal criteria As String) As Boolean

        DBUpdateRecords = False

        Dim savestate As ConnectionState = cnn1.State

        If cnn1.State = ConnectionState.Closed Then
            cnn1.Open()
        End If

        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1

        Try
            cmdC.CommandText = "UPDATE " & table & " SET " & setstatement & " WHERE " & criteria

            cmdC.ExecuteNonQuery()
            DBUpdateRecords = True
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to update using standard DB update procedure", cmdC.CommandText, ex)
        Finally
            If savestate = ConnectionState.Closed Then
                cnn1.Close()
            End If
        End Try

    End Function

    Public Function DBInsertRecord(ByVal table As String, ByVal rows As String, ByVal values As String) As Integer

        ' We return the new automatic 'autonumber' id generated by the insert (used in transaction and invoice lines when inserting)
        ' If something goes wrong, we return zero.

        DBInsertRecord = 0

        cnn1.Open()
        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        Try
            cmdC.CommandText = "INSERT INTO " & table & " (" & rows & ") VALUES (" & values & ")"

            cmdC.ExecuteNonQuery()
            cmdC.CommandText = "SELECT @@IDENTITY"
            DBInsertRecord = CType(cmdC.ExecuteScalar, Integer)
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to insert using standard DB delete procedure", cmdC.CommandText, ex)
        Finally
            cnn1.Close()
        End Try
    End Function

    Public Function DBGetLastInsertedRecordID(ByVal table As String, ByVal createdbyfieldname As String, ByVal idfield As String) As String

        ' Returns the last inserted record ID for the Username who issued it
        ' This should be called when trying to obtain the record id having inserted it immediately before.

        DBGetLastInsertedRecordID = ""

        Dim sql As String = "SELECT * FROM " & table & " WHERE " & createdbyfieldname & " = ? ORDER BY " & idfield & " DESC"

        Dim savestate As ConnectionState = cnn1.State

        If cnn1.State = ConnectionState.Closed Then
            cnn1.Open()
        End If

        Dim cmdC As New OleDb.OleDbCommand(sql, cnn1)
        cmdC.Parameters.AddWithValue("@Username", If(Username, ""))

        Dim datareader1 As OleDb.OleDbDataReader = Nothing

        Try

            datareader1 = cmdC.ExecuteReader

            If datareader1.Read Then
                DBGetLastInsertedRecordID = datareader1.Item(datareader1.GetOrdinal(idfield)).ToString
            End If

            datareader1.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("looking for record inserted id", sql, ex)
        Finally
            If savestate = ConnectionState.Closed Then
                cnn1.Close()
            End If
        End Try
    End Function

    Public Function DBSumField(ByVal table As String, ByVal column As String, Optional criteria As String = "") As Double

        Dim savestate As ConnectionState = cnn1.State
        If cnn1.State = ConnectionState.Closed Then
            cnn1.Open()
        End If

        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        Dim CheckVal As Object
        Dim dResult As Double = 0

        Try
            'check to see if record is present

            cmdC.CommandText = "SELECT SUM(" & column & ") FROM " & table
            If Not criteria = "" Then
                cmdC.CommandText &= " WHERE " & criteria
            End If
            CheckVal = cmdC.ExecuteScalar

            If IsNumeric(CheckVal) Then
                dResult = CDbl(CheckVal)
            Else
                dResult = 0.0
            End If

        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to sum records", cmdC.CommandText, ex)
        Finally
            If savestate = ConnectionState.Closed Then
                cnn1.Close()
            End If
        End Try
        Return dResult
    End Function

    Public Function DBGetSingleStringFromSingleRecord(ByVal table As String, ByVal criteria As String, ByVal col As String) As String

        'returns a string value out of the field determined from the criteria and column name specified
        'it can only return a single value, therefore it would seem logical to ensure that the criteria uses the primary key
        'for this to work correctly.

        'generally it would be better to use this procedure to do a get, rather than calling it with a different criteria repeatedly.

        'The criteria must be a full description of the filter - including the words 'WHERE' and/or 'ORDER BY' as appropriate.
        'This means you are free to use wildcards/ the LIKE statement etc - a further complication.

        'Returns "NOT FOUND" if a record with the criteria could not be found.


        Dim csql As String = "SELECT " & col & " FROM " & table

        If criteria.ToUpper.StartsWith("ORDER BY") Then
            csql &= " " & criteria
        Else
            csql &= " WHERE " & criteria
        End If

        Dim savestate As ConnectionState = cnn1.State

        If cnn1.State = ConnectionState.Closed Then
            cnn1.Open()
        End If

        Dim cmdC As New OleDb.OleDbCommand(csql, cnn1)

        Dim datareader1 As OleDb.OleDbDataReader = Nothing
        Dim returnValue As String = "NOT FOUND"

        Try

            datareader1 = cmdC.ExecuteReader

            If datareader1.Read Then
                returnValue = datareader1.Item(datareader1.GetOrdinal(col)).ToString
            End If

            datareader1.Close()

        Catch ex As Exception
            g_Error.DBErrorMsg("Using standard DB procedure: DBGetSingleStringFromSingleRecord " & table & ":" & criteria & ":" & col, csql, ex)
        Finally
            If savestate = ConnectionState.Closed Then
                cnn1.Close()
            End If
        End Try

        Return returnValue

    End Function

    Public Function DBRecordExists(ByVal table As String, ByVal criteria As String, Optional idfield As String = "") As Integer

        ' This will return a non-zero int if a record with the specified criteria exists - 0 otherwise
        ' This presupposes that the criteria are such that the test is for the whole table key
        ' in this limited implementation, a value of -1 will be returned if any record is found. This is
        ' really intended for simple tables (e.g. List table) - which only contain the key field. :-)
        ' It is possible to replace the -1 with the actual index of the record found. If the
        ' caller wants this, then they should specify the 'idfield' parameter with the name of the ID field
        ' This will give them the ability to:
        '   Tell if the record exists (return value <> 0)
        '   Get the record identity if the record exists (return value <> 0)
        '   Do an insert if not (return value = 0)

        cnn1.Open()
        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        cmdC.CommandText = "SELECT * FROM " & table & " WHERE " & criteria

        Dim datareader1 As OleDb.OleDbDataReader = Nothing

        Dim dbID As Integer = 0

        Try
            datareader1 = cmdC.ExecuteReader

            If datareader1.Read Then
                If idfield = "" Then
                    dbID = -1
                Else
                    dbID = CInt(datareader1.Item(datareader1.GetOrdinal(idfield)).ToString)
                End If
            End If

            datareader1.Close()
        Catch ex As Exception
            g_Error.DBErrorMsg("testing if record exists", cmdC.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

        Return dbID

    End Function

    Public Function IsFieldsValid(ByVal frm As Form, ByVal ctrl As Control, ByVal errorprovider1 As ErrorProvider) As Boolean

        frm.ValidateChildren()
        Dim errcount As Integer = 0

        For Each ctl As Control In ctrl.Controls
            If Not errorprovider1.GetError(ctl).Length = 0 Then
                errcount += 1
            End If
        Next

        If errcount > 0 Then
            Return False
        End If

        Return True


    End Function

    Public Function GetItemValueFromRow(ByVal row As String, ByVal item As String) As String
        ' Returns the value from a row created by BSModelRalrolia.GetSelectionValue.
        ' The row is a valid invoice row containing bracketed key - value pairs. Each pair is separated by commas. In the pair, the items are separated by a colon.
        ' For example [tag]:[value],[tag]:[value] etc
        ' The Tag is unique and limited to 19 characters. Text only (A-Z). The value is the string value of the item.

        ' If found, the value for the specified tag is returned - otherwise "NOT FOUND" is returned.

        Dim atest() As String
        Dim value As String = ""
        Dim stest As String

        If Not row.Contains("[" & item & "]") Then
            Return "NOT FOUND"
        End If

        ' first get rid of the tag
        atest = Split(row, ",")

        For Each stest In atest

            If Not stest.Contains("[" & item & "]") Then
                Continue For
            End If

            value = stest

            ' Now we should have: [<value>]]
            value = value.Replace("[" & item & "]", "")
            value = Trim(value)

            Exit For

        Next

        Return value
    End Function

    'SQL formatting

    Public Function FormatDateForSQL(ByVal indate As String) As String

        'Returns a date in yyyy-MM-dd - or 'NULL' if date parameter not a legitimate date

        Dim fstring As String = "NULL"

        If Trim(indate) = "" Then
            fstring = "NULL"
            Return fstring
        Else

            If IsDate(indate) Then
                fstring = "#" & Format$(CDate(indate), "yyyy-MM-dd") & "#"
            End If

            Return fstring

        End If


    End Function

    ' Understand dates entered in various formats and return proper date in the real
    ' therein local format (System.threading.Thread.CurrentThread.CurrentCulture.DateTimeFormat.ShortDatePattern)
    ' This is done to cope with many ways to enter a date. For example many people just use
    ' numbers. Some will put in ddmmyy, and some will put in ddmm and expect the current year.
    ' This lets date fields be 'understood' and looks more user friendly. Note that if ddmmyy is
    ' entered, then provided it is parsed correctly follows after dd/mm/yy, OK also in the US of A.

    ' Its possible to ignore the pattern in code - but for now always use UnderstandDate
    ' and selective use of other dates on user D or T.

    Public Function UnderstandDate(ByVal indate As String) As String


        Dim testDate As String = Trim(indate)
        Dim fixDate As String = FormatDate(indate)
        Dim bstring As String
        Dim cstring As String

        If IsDate(fixDate) Then
            Return indate
        End If

        If IsNumeric(testDate) And testDate.Length = 4 Then
            bstring = testDate.Substring(0, 2) & "/" & testDate.Substring(2, 2)
            bstring = FormatDate(bstring)
            If IsDate(bstring) Then
                fixDate = bstring
                Return fixDate
            End If
        End If

        If IsNumeric(testDate) And testDate.Length = 6 Then
            cstring = testDate.Substring(0, 2) & "/" & testDate.Substring(2, 2) & "/" & testDate.Substring(4, 2)
            cstring = FormatDate(cstring)
            If IsDate(cstring) Then
                fixDate = cstring
                Return fixDate
            End If
        End If

        fixDate = indate
        Return fixDate

    End Function

    Public Sub ExportListViewToCSV(ByVal lv As ListView, ByVal filename As String, ByVal viewfile As Boolean)

        ' Exports a csv file from the list view specified. If viewfile set to true, the file is viewed on completion.
        ' Note that for safety, if the file exists its deleted.

        Dim filen As String = ""
        filen = filename

        If System.IO.File.Exists(filen) Then
            Try
                System.IO.File.Delete(filen)
            Catch ex As Exception
                MessageBox.Show("Report is already open")
                Exit Sub
            End Try
        End If

        Dim inputFileStream As New System.IO.FileStream _
                (filen, System.IO.FileMode.Create)
        Dim outputSW As New System.IO.StreamWriter(inputFileStream)

        Dim hdr As String = ""

        For Each ch As ColumnHeader In lv.Columns
            hdr &= ch.Text & ","
        Next
        outputSW.Write(hdr & vbCrLf)

        Dim x1 As String = """"
        Dim x2 As String = """" & ","

        For Each lvi As ListViewItem In lv.Items
            Dim itemstr As String = ""
            For idx As Integer = 0 To lvi.SubItems.Count - 1
                itemstr &= IIf(IsNumeric(lvi.SubItems(idx).Text), lvi.SubItems(idx).Text & ",", x1 & lvi.SubItems(idx).Text.Replace(x1, x1 & x1) & x2)
            Next
            outputSW.WriteLine(itemstr)
        Next

        outputSW.Close()
        inputFileStream.Close()

        If viewfile = False Then
            Exit Sub
        End If

        Try
            System.Diagnostics.Process.Start(filen)
        Catch ex As Exception

        End Try

    End Sub

    Public Function IsConnected() As Boolean

        ' This function tests if there is an internet connection and returns true if so.
        Dim OnLine As Boolean = False

        Dim testOK As Boolean = False

        Try
            OnLine = My.Computer.Network.IsAvailable
            If OnLine Then
                testOK = My.Computer.Network.Ping("www.google.co.uk")
            End If
        Catch ex As Exception
            ' Not connected - or the server could not be pinged
        End Try

        If Not (testOK And OnLine) Then
            Return False
        End If

        Return True

    End Function

    Public Function IsEmailValid(ByVal emailaddress As String) As Boolean
        If emailaddress Like "?*@?*.?*" Then

        Else
            Return False
        End If

        Return True
    End Function

    Public Function DBGetVersionNo() As String

        ' *** NOTE: Not usually used.

        DBGetVersionNo = "999"

        DBOpen("GetDBVersionNo")

        Dim cmdC As New OleDb.OleDbCommand
        cmdC.Connection = cnn1
        cmdC.CommandText = "SELECT * FROM Version WHERE VID = 1"

        Dim datareader1 As OleDb.OleDbDataReader

        Try

            'begin reading lines
            datareader1 = cmdC.ExecuteReader

            If datareader1.Read Then
                DBGetVersionNo = Trim(datareader1.Item(datareader1.GetOrdinal("VVersionNo")).ToString)
            End If
            datareader1.Close()
        Catch ex As Exception
        Finally
            DBClose("GetDBVersionNo")
        End Try

    End Function

    Public Sub DeleteEntry(ByVal EntryID As String)

        ' Deletes the one row of Entries with this id.

        cnn1.Open()
        Dim cmdC As New OleDb.OleDbCommand("DELETE FROM Entries WHERE EntryID = ?", cnn1)
        cmdC.Parameters.AddWithValue("@EntryID", EntryID)

        Try
            cmdC.ExecuteNonQuery()
        Catch ex As Exception
            g_Error.DBErrorMsg("Failure to delete entry", cmdC.CommandText, ex)
        Finally
            cnn1.Close()
        End Try

    End Sub

    Public Function IsVatRegistered() As Boolean

        ' Answers from the organisation's VATRegistered flag, as the menu saves it.

        Return DBGetSingleStringFromSingleRecord("Config", "ConfigID=1", "VATRegistered") = "True"

    End Function

    Public Function FormatPostcode(ByVal fullpostcode As String) As String

        ' returns postcode with district and sector but adds a space between the two

        FormatPostcode = GetPostcodeDistrict(fullpostcode) & " " & GetPostcodeSector(fullpostcode)

    End Function

    Public Function GetPostcodeDistrict(ByVal fullpostcode As String) As String

        Dim postcodedistrict As String = ""
        Dim testpostcode As String


        testpostcode = Trim(fullpostcode)
        If testpostcode = "" Then
            Return ""
        End If

        testpostcode = testpostcode.Replace(" ", "")

        If testpostcode.Length < 4 Then
            Return testpostcode
        End If

        Select Case testpostcode.Length
            Case 4
                postcodedistrict = testpostcode.Substring(0, 1)

            Case 5
                postcodedistrict = testpostcode.Substring(0, 2)

            Case 6
                postcodedistrict = testpostcode.Substring(0, 3)

            Case Else
                postcodedistrict = testpostcode.Substring(0, 4)

        End Select

        postcodedistrict = postcodedistrict.Replace(" ", "")
        Return postcodedistrict

    End Function

    Public Function GetPostcodeSector(ByVal fullpostcode As String) As String

        Dim postcodesector As String = ""
        Dim testpostcode As String


        testpostcode = Trim(fullpostcode)
        If testpostcode = "" Then
            Return ""
        End If

        testpostcode = testpostcode.Replace(" ", "")

        If testpostcode.Length < 4 Then
            Return testpostcode
        End If

        Select Case testpostcode.Length
            Case 4
                postcodesector = testpostcode.Substring(1, 3)

            Case 5
                postcodesector = testpostcode.Substring(2, 3)

            Case 6
                postcodesector = testpostcode.Substring(3, 3)

            Case Else
                postcodesector = testpostcode.Substring(4, 3)

        End Select

        postcodesector = postcodesector.Replace(" ", "")
        Return postcodesector

    End Function

    Public Function GetVATPercentage(ByVal invdate As String) As Decimal

        Dim strResult As Integer

        If Not IsDate(invdate) Then Return 20

        If CDate(invdate) < CDate("01-Dec-2008") Then Return 17.5

        If CDate(invdate) < CDate("1-jan-2010") Then Return 15

        strResult = Date.Compare(CDate(invdate), CDate("4-jan-2011"))
        If strResult = -1 Then Return 17.5

        Return 20

    End Function


#End Region

End Module
