' Holds the field and control declarations of the cost-estimate form and the routine that reloads
' its rows from the database. Kostnadsoverslag_Reload picks one of three sources: an explicit list
' of journal IDs, a saved CostEstimate record with its linked journal rows, or journal rows tied
' to a quotation. SeKostOverslag records which kind of source was used. Rows go to ShowData, or to
' FillGrid for a saved estimate. Tot, dblCompensation and dblBidrag are cleared first, so each
' reload starts its totals from zero.
Imports Microsoft.VisualBasic.Compatibility.VB6
Imports Rallavik.BusinessLogic
Imports Opus.Global
Imports OPUS.UI.General

Partial Friend Class Kostnadsoverslag
    Inherits OPUS.UI.General.frmBase

    ''' <summary>
    ''' Running total, set back to 0 at the start of each reload.
    ''' </summary>
    Dim Tot As Double
    Private ATBAmount1 As Integer
    Private ATBAmount2 As Integer

    Public WithEvents chkJr As OPUS.UI.General.OpusCheckBox
    Public WithEvents pbNy As OPUS.UI.General.OpusButton
    Public WithEvents pbEndre As OPUS.UI.General.OpusButton
    Public WithEvents pbSlett As OPUS.UI.General.OpusButton
    Public WithEvents SosKontOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents PasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents FSelskapOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents Frame1 As OPUS.UI.General.OpusGroupBox
    Public WithEvents AvbrytPB As OPUS.UI.General.OpusButton
    Public WithEvents Label1 As OPUS.UI.General.OpusLabel
    Public WithEvents Label2 As OPUS.UI.General.OpusLabel
    Public WithEvents Label3 As OPUS.UI.General.OpusLabel
    Public WithEvents Label4 As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPrintOutHeader As OPUS.UI.General.OpusLabel
    Friend WithEvents lblPrintOutText As OPUS.UI.General.OpusLabel
    Friend WithEvents lblNotes As OPUS.UI.General.OpusLabel
    Public WithEvents OKPB As OPUS.UI.General.OpusButton
    Public WithEvents cmdEdit As OPUS.UI.General.OpusButton
    Public WithEvents cmdGetTexts As OPUS.UI.General.OpusButton















    ''' <summary>
    ''' Rebuilds the form's rows from the database. strID is checked first, then the sign of
    ''' RecordID. Exceptions from any branch are caught and passed to VisErr with the form.
    ''' </summary>
    Private Sub Kostnadsoverslag_Reload()
        Dim SQL As String
        Dim rsfk As New ADODB.Recordset

        Try
            ' Totals are cleared before any query so figures from a previous load are not carried
            ' into this one.
            Tot = 0
            dblCompensation = 0
            dblBidrag = 0
            ' An explicit ID list takes priority over RecordID. strID is appended directly after
            ' IN, so it must already be a parenthesised, comma-separated list such as (12,15).
            If strID <> "" Then
                'sortering på kode
                SQL = "SELECT DISTINCT SeReferencePriceList.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                        "ID,TVR99,Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, " & _
                        "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann,FL1," & _
                        "FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID, MvaSats, Status " & _
                        "From Journal left join SeReferencePricelist on SeReferencePriceList.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"

                ' SeKostOverslag is False only in this branch; every other source sets it True.
                SeKostOverslag = False
                ' KodeSortOrder gives 0 to codes 1402 and 21000 and 1 to all others, so those
                ' codes come first and the rest follow by Dato, then ID. For example, a 1402 row
                ' dated later still sorts before a 2000 row dated earlier.
                SQL = SQL & " WHERE ID IN " & strID
                'sortering på kode
                ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")
            Else
                ' A positive RecordID is looked up as a dental record that may have a saved
                ' estimate; zero or negative goes to the quotation branch below.
                If RecordID > 0 Then

                    rsfk = New ADODB.Recordset
                    ' Client-side, forward-only, read-only cursor; only the first matching row is
                    ' read.
                    rsfk.CursorLocation = ADODB.CursorLocationEnum.adUseClient
                    SQL = "Select * from CostEstimate Where DentalRecord_ID = " & RecordID
                    rsfk.Open(SQL, AdoCon, ADODB.CursorTypeEnum.adOpenForwardOnly, ADODB.LockTypeEnum.adLockReadOnly)

                    ' With a saved estimate, its stored texts and totals are restored as saved
                    ' rather than rebuilt from journal rows.
                    If rsfk.EOF = False Then
                        txtNotes.Text = IkkeNull(rsfk.Fields("Notes").Value())
                        txtPrintOutText.Text = IkkeNull(rsfk.Fields("PrintOutText").Value())
                        txtPrintOutHeader.Text = IkkeNull(rsfk.Fields("PrintOutHeader").Value())
                        ' The two insurance start values are only loaded when OpusLang is 1.
                        If OpusLang = 1 Then
                            txtInsuranceStartValue1.Text = IkkeNull(rsfk.Fields("Insurance1StartValue").Value())
                            txtInsuranceStartValue2.Text = IkkeNull(rsfk.Fields("Insurance2StartValue").Value())
                        End If
                        dblTotalAmount = IkkeNull(rsfk.Fields("TotalAmount").Value())
                        dblEstimatedCost = IkkeNull(rsfk.Fields("EstimatedCost").Value())
                        dblTotalInsurance1 = IkkeNull(rsfk.Fields("TotalInsurance1").Value())
                        dblTotalInsurance2 = IkkeNull(rsfk.Fields("TotalInsurance2").Value())
                        _totalVAT = DataKonv.IkkeNullTall(rsfk.Fields("TotalVAT").Value())
                        ' Needed by the query below, which fetches the lines linked to this
                        ' estimate.
                        CostEstimateID = rsfk.Fields("CostEstimateID").Value()

                        Dim fkATBUsed As Short
                        'UPGRADE_WARNING: Couldn't resolve default property of object rsFK.Fields(ATB).Value. Klikk HER for å få flere opplysninger.
                        fkATBUsed = IkkeNullTall(rsfk.Fields("ATB").Value)

                        ' Saved lines come from lnkCostEstimateDentalRecord joined back to
                        ' Journal, ordered by DentalRecord_ID, and are passed to FillGrid instead
                        ' of ShowData.
                        SQL = "Select DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, Journal.Kode, Journal.ID, lnkCostEstimateDentalRecord.* from lnkCostEstimateDentalRecord left join Journal on DentalRecord_ID = Journal.ID left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                        SeKostOverslag = True
                        SQL = SQL & " WHERE  CostEstimate_ID = " & CostEstimateID
                        FillGrid(SQL & " ORDER BY DentalRecord_ID")
                    Else
                        'sortering på kode
                        SQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                                "ID,TVR99,Kode, case Kode when 1402 then 0 else 1 end as KodeSortOrder, " & _
                                "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID,TakstIDText,Tann," & _
                                "FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID " & _
                                "From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID"
                        ' Without a saved estimate, the rows shown are the current patient's
                        ' (GLBPID) journal rows whose SubID equals RecordID. In this query only
                        ' Kode 1402 gets sort order 0; 21000 sorts with the rest.
                        SeKostOverslag = True
                        SQL = SQL & " WHERE PID = " & GLBPID & " AND SubID = " & RecordID
                        'sortering på kode
                        ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")

                    End If
                    ' Reached from both sub-branches, since rsfk was opened before the EOF test.
                    rsfk.Close()
                Else
                    'sortering på kode
                    SQL = "SELECT DISTINCT sereferencepricelist.DiagnosisName, FKHon AS ReferencePrice, InsuranceSystem, " & _
                            "ID ,Tann as Tooth,Surface, Kode, case when (Kode= 1402 or Kode = 21000) then 0 else 1 end as KodeSortOrder, " & _
                            "RefHon, OrgKode, CodeX, Fordeling,Debitering,FKHon,FKHon1,FKHon2,ForhojdErs,TakstID as PriceCode," & _
                            "TakstIDText,Tann,FL1,FL2,FL3,FL4,FL5,Takst,TidsDebTid,Cast(Tekst as varchar(8000)) as Tekst,UtskTekst,RefHon,Hon,Dato,SUBID " & _
                            "From Journal left join sereferencepricelist on sereferencepricelist.DiagnosisCode = Journal.DiagnosisCode AND SeReferencePriceList.PriceList_GUID = Journal.InsuranceList_GUID "
                    ' RecordID is used as a Quotation_ID here; the rows are the journal entries
                    ' linked to it through lnkQuotationDentalRecord. This query also returns Tann
                    ' as Tooth, TakstID as PriceCode and an added Surface column, so ShowData gets
                    ' different column names than from the other branches.
                    SeKostOverslag = True
                    SQL = SQL & " Where Journal.ID in (Select DentalRecord_ID from lnkQuotationDentalRecord WHERE Quotation_ID = " & RecordID & ")"
                    'sortering på kode
                    ShowData(SQL & " ORDER BY KodeSortOrder, Dato, ID")

                End If
            End If
        Catch ex As Exception
            ' Failures are reported through VisErr, with this form and a fixed context string.
            VisErr(Me, ex, "Kostnadsoverslag, Form_Load")
        End Try
    End Sub

End Class
