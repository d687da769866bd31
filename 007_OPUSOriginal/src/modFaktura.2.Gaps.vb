Option Strict Off
Option Explicit On
' Left out: members moved unchanged out of modFaktura.2.vb; they wait for what stands nowhere: OPUSKunde.
' Re-checked s7-T (with today's forms in): 1 wait, none compiles yet; first errors: GenerateReportTextQuery: BC30456 'OPUSKunde' is not a member of 'MinorApplicationType'.
Imports ActiveReports.Export.Pdf
Imports OPUS.Resources
Imports OPUS.BUS.ERecept
Imports OPUS.Kasse
Imports OPUS.Data.Main
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Module modFaktura
    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As OPUS.Rome.Service.Worker) As Object
        ' AndAlso binds tighter than OrElse. Company texts (this RID) are used if the worker asks
        ' for them, or for OPUSKunde in Norwegian. Otherwise the shared RID 0 texts are used.
        If selectedBusiness.UseCompanySpecificReportTexts OrElse OPUS.[Global].OpusGlobal.Instance().App.MinorType = OPUS.Main.MinorApplicationType.OPUSKunde AndAlso OpusLang = Languages.Norwegian Then
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID)
        Else
            Return String.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType)
        End If
    End Function
End Module
