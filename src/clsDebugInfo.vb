' Turns the assembly's build number into a date and formats it in the Persian calendar.
' GetGregorianDebugDate counts the build number as days after 1 January 2000. Each formatter calls
' it again and converts the result with PersianCalendar, so all four formats agree for one build.
Imports System
Public Class clsDebugInfo


    ''' <summary>
    ''' A build number of N gives the base date plus N days, so build 0 gives the base date itself.
    ''' </summary>
    Public Shared Function GetGregorianDebugDate() As Date
        Dim result As New Date(2000, 1, 1)
        Return result.AddDays(System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.Build)
    End Function
    Public Shared Function GetPersianDebugDate_Int() As Integer
        Dim GregDate As Date = GetGregorianDebugDate()
        Dim PersianDate As New System.Globalization.PersianCalendar()

        Dim year As Integer = PersianDate.GetYear(GregDate)
        Dim mont As Integer = PersianDate.GetMonth(GregDate)
        Dim day As Integer = PersianDate.GetDayOfMonth(GregDate)

        ' Month and day are both below 100, so the digits read year, then two month digits, then
        ' two day digits. For example, year 1, month 2, day 3 gives 10203.
        Return ((year * 100 + mont) * 100 + day)
    End Function
    Public Shared Function GetPersianDebugDate_Short() As String
        Dim GregDate As Date = GetGregorianDebugDate()
        Dim PersianDate As New System.Globalization.PersianCalendar()

        Dim year As Integer = PersianDate.GetYear(GregDate)
        Dim mont As Integer = PersianDate.GetMonth(GregDate)
        Dim day As Integer = PersianDate.GetDayOfMonth(GregDate)

        ' Year is not padded, but month and day are zero-padded to two digits and separated by
        ' backslashes.
        Return year.ToString & "\" & mont.ToString("00") & "\" & day.ToString("00")
    End Function

    ''' <summary>
    ''' Indexed by Persian month minus one. sWeekDate is indexed from Saturday.
    ''' </summary>
    Public Shared sMonth() As String = New String() {"فروردین", "اردیبهشت", "خرداد", "تیر", "مرداد", "شهریور", "مهر", "آبان", "آذر", "دی", "بهمن", "اسفند"}
    Public Shared sWeekDate() As String = New String() {"شنبه", "یکشنبه", "دوشنبه", "سه شنبه", "چهارشنبه", "پنجشنبه", "جمعه"}
    Public Shared Function GetPersianDebugDate_MonthExtended() As String
        Dim GregDate As Date = GetGregorianDebugDate()
        Dim PersianDate As New System.Globalization.PersianCalendar()

        Dim year As Integer = PersianDate.GetYear(GregDate)
        Dim mont As Integer = PersianDate.GetMonth(GregDate)
        Dim day As Integer = PersianDate.GetDayOfMonth(GregDate)
        ' The day number is joined directly to the month name with no space between them.
        Return year.ToString & " " & day.ToString & sMonth(mont - 1)
    End Function
    Public Shared Function GetPersianDebugDate_FullExtended() As String
        Dim GregDate As Date = GetGregorianDebugDate()
        Dim PersianDate As New System.Globalization.PersianCalendar()

        Dim year As Integer = PersianDate.GetYear(GregDate)
        Dim mont As Integer = PersianDate.GetMonth(GregDate)
        Dim day As Integer = PersianDate.GetDayOfMonth(GregDate)
        Dim wday As Integer = PersianDate.GetDayOfWeek(GregDate)
        ' the Persian week starts on Saturday, DayOfWeek starts on Sunday
        Return year.ToString & " " & sMonth(mont - 1) & " " & day.ToString & " " & sWeekDate((wday + 1) Mod 7)
    End Function

End Class
