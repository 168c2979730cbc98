Public Class MyDate
    ''' <summary>
    ''' PersianCalendar only covers dates from 22 March 622 onward, so earlier dates such as
    ''' Date.MinValue throw. Month and day are zero-padded and the year is not. For example, 20
    ''' March 2024 gives "1403/01/01".
    ''' </summary>
    Public Shared Function MiladiToShamsi(ByVal GDate As Date) As String
        Dim shamsiCal As New System.Globalization.PersianCalendar()

        ' گرفتن سال شمسی
        Dim shamsiYear As Integer = shamsiCal.GetYear(GDate)
        ' گرفتن ماه شمسی
        Dim shamsiMonth As Integer = shamsiCal.GetMonth(GDate)
        ' گرفتن روز شمسی
        Dim shamsiDay As Integer = shamsiCal.GetDayOfMonth(GDate)
        ' ساختن تاریخ شمسی به صورت سال/ماه/روز
        Return String.Format("{0}/{1}/{2}", shamsiYear, shamsiMonth.ToString("00"), shamsiDay.ToString("00"))

    End Function
End Class
