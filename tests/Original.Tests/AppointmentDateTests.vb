Imports System.Globalization
Imports System.Threading
Imports OPUS.Global
Imports OPUS.Original
Imports Xunit

' An appointment's date as TIMEBOK writes it: Norwegian users get the weekday capitalised, the month's name and the hour.
Public Class AppointmentDateTests

    <Fact>
    Public Sub NorwegianDateIsCapitalisedWithMonthNameAndHour()
        Dim app = OpusGlobal.Instance().App
        Dim country = app.Country, culture = Thread.CurrentThread.CurrentCulture
        Try
            app.Country = OPUS.Main.OpusCountry.Norway
            Thread.CurrentThread.CurrentCulture = New CultureInfo("nb-NO")
            Dim s = TIMEBOK.FormatAppointmentDate(New Date(2026, 12, 15, 14, 30, 0))
            Assert.StartsWith("Tirsdag 15 desember 2026", s)
            Assert.EndsWith(": 14" & Thread.CurrentThread.CurrentCulture.DateTimeFormat.TimeSeparator & "30", s)
        Finally
            app.Country = country
            Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
