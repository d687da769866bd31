Imports Microsoft.VisualBasic.DateAndTime
Imports OPUS.UI.General
Imports OPUS.[Global]
Partial Module modFaktura



    Public Sub PrintKwtReceipt(ByRef sTyp As String, ByRef Spes As Boolean, ByRef kopia As Boolean)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtReceipt")
    End Sub

    Public Sub PrintKwtInvoice()
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtInvoice")
    End Sub

    Public Sub PrintKwtPartialInvoice(ByRef FType As Short)
        UserMessage.ShowInformation("TODO: modFaktura.PrintKwtPartialInvoice")
    End Sub

    '***************************************************************************

    Public Function FinnFakturanr(ByRef ID As Integer) As Object
        On Error Resume Next
        ' Returns the raw No value. Callers concatenate it as text with the MakeNoX suffix.
        Return sqlGet("Select [No] from betaling where ID = " & ID, True, Nothing)
    End Function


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
