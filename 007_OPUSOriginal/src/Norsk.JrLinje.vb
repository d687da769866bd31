Option Strict Off
Option Explicit On
' frmJrLinje's LoadForm and frmNoEndreRefusjon's Load show the patient's frikort (the
' exemption card) beside the free-card box.
Partial Module Norsk

    ' The date of the patient's frikort as text, "" without one: the latest PasFrikortDato of the patient's Norwegian
    ' claims (TKassen, joined to the journal by TVRID as Norsk's claim look-ups join them). The callers read it with CDate.
    Public Function PasHarFrikort() As String
        Dim parameters As New List(Of System.Data.SqlClient.SqlParameter)
        parameters.Add(New System.Data.SqlClient.SqlParameter("@PID", UpgradeSupport.GLBPID))
        Dim ds As DataSet = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT MAX(TKassen.PasFrikortDato) FROM Journal INNER JOIN TKassen ON Journal.TVRID = TKassen.ID WHERE Journal.PID = @PID", Nothing, parameters)
        If ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 OrElse Not IsDate(ds.Tables(0).Rows(0)(0)) Then Return ""
        Return CDate(ds.Tables(0).Rows(0)(0)).ToShortDateString()
    End Function

End Module

' frmJrLinje's Lagre (and SettTimepriser) compare OpusLang with these: Norway's and Sweden's indexes as OpusLang gives it; Spain, Switzerland and England are
' among every other country (5), as OpusLanguage.USA.
Partial Module Norsk
    Friend Enum OpusLanguage As Short
        NorwegianNorwegian = 1
        Sweden = 2
        Spanish = 5
        Swiss = 5
        English = 5
    End Enum
End Module
