Public Class frmSelectDate

    ''' <summary>
    ''' The day chosen in the calendar.
    ''' </summary>
    Public ReadOnly Property selectedDate As Date
        Get
            Return calDate.SelectionStart.Date
        End Get
    End Property

    ''' <summary>
    ''' The calendar opens on the date in dateText when it parses as day/month/year, and on today otherwise.
    ''' </summary>
    Public Sub New(dateText As String)
        InitializeComponent()
        Dim startDate As Date
        If Date.TryParseExact(dateText, "d/M/yyyy", CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, startDate) Then calDate.SetDate(startDate)
    End Sub
End Class
