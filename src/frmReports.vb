''' <summary>
''' Holds a report date range handed in by the caller and shows it in the two date controls when the
''' form loads.
''' </summary>
Public Class frmReports
    Private m_startdate, m_enddate As Date

    Public Property StartDate() As Date
        Get
            Return m_startdate
        End Get
        Set(ByVal value As Date)
            m_startdate = value
        End Set
    End Property

    Public Property EndDate() As Date
        Get
            Return m_enddate
        End Get
        Set(ByVal value As Date)
            m_enddate = value
        End Set
    End Property

    ''' <summary>
    ''' Values are copied into the controls only here, so StartDate and EndDate must be set before
    ''' the form is shown; later edits in either direction are not copied back or forth.
    ''' </summary>
    Private Sub frmReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtStart.Value = StartDate
        dtEnd.Value = EndDate
    End Sub
End Class
