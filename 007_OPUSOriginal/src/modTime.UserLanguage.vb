Option Strict Off
Option Explicit On
' objUser (TIMEBOK.FormatAppointmentDate reads objUser.vspraakKode and writes
' Norwegian dates for "NO1"): the user's language code, from the language index OpusLang gives (RallavikLangType: DK, NO,
' SE, FI) and "1" (Norway gives "NO1").
Friend Class OpusUserLanguage
    Public ReadOnly Property vspraakKode() As String
        Get
            Return CType(OpusLang, RallavikLangType).ToString() & "1"
        End Get
    End Property
End Class

Partial Module TIMEBOK
    Friend ReadOnly objUser As New OpusUserLanguage
End Module
