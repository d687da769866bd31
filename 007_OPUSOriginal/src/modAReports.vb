Partial Module modAReports
    Public journal_rs As New ADODB.Recordset
    Public rs_Timekort As New ADODB.Recordset
    Public rs_RecallInnkalling As New ADODB.Recordset
    Public TimeKortType As Short

    Public dsOriginalText As New DataSet

    ''' <summary>
    ''' Returns an empty string when no row matches, and only the first row's Tekst otherwise.
    ''' </summary>
    Public Function HentRapportTekst(ByRef ID As Short) As String
        Dim rs As New ADODB.Recordset
        rs.CursorLocation = ADODB.CursorLocationEnum.adUseClient
        rs.Open(GenerateReportTextQuery(ID, objWkr), AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

        If Not rs.EOF Then
            HentRapportTekst = DataKonv.IkkeNull(rs.Fields("Tekst").Value)
        Else
            HentRapportTekst = ""
        End If

        rs.Close()
        rs = Nothing
    End Function

    Private Function GenerateReportTextQuery(ByVal queryType As Integer, ByVal selectedBusiness As Rome.Service.Worker)
        ' Company-specific texts are read when the worker's flag is set, or in Opus_T with all
        ' languages enabled; otherwise the shared text stored under RID 0 is used.
        If selectedBusiness.UseCompanySpecificReportTexts OrElse
           ((Global.OPUS.Global.OpusGlobal.Instance().App.MinorType = Global.OPUS.Main.MinorApplicationType.Opus_T) AndAlso (OpusLang = OpusLanguages.AllLanguages)) Then

            Return (string.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID={1}", queryType, selectedBusiness.RID))
        End If

        Return (string.Format("SELECT * FROM rptTekster WHERE Type={0} AND RID = 0", queryType))
    End Function


End Module
