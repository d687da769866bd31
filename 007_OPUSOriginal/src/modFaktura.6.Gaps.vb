' Left out: members moved unchanged out of modFaktura.6.vb; they wait for what stands nowhere: LanguageCode.
Imports Microsoft.VisualBasic.DateAndTime
Imports OPUS.UI.General
Imports OPUS.[Global]

Partial Module modFaktura
    Public Function FinnTekst(ByVal Nr As Short) As String
        On Error Resume Next

        ' Company-specific texts (RID = pubCID) are used when the practice asks for them or in the
        ' Faktura application in Icelandic. Otherwise the shared texts with RID 0 are used.
        If objWkr.UseCompanySpecificReportTexts OrElse _
            (OpusGlobal.Instance.App.MinorType = Main.MinorApplicationType.Faktura AndAlso OpusLang = LanguageCode.IceLand) Then
            FinnTekst = IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = " & pubCID, True, Nothing))
        Else
            FinnTekst = IkkeNull(sqlGet("SELECT Tekst FROM rptTekster WHERE Type = " & Nr & " AND RID = 0", True, Nothing))
        End If

    End Function
End Module
