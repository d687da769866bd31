' Left out: members moved unchanged out of Journal.frm.4.vb. Re-checked s8: 022's SjukraFacade stands now; they wait for another
' version's Sjukra adjuster (SjukraCompensationAdjuster.GetCompensationFromRow; GetInvoicedExtractedSuperfluousTeeth as a list
' of row IDs, where 022's gives the quadrants' counts).
Imports vb = Microsoft.VisualBasic
Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6
Imports System.ComponentModel
Imports System.Globalization
Imports OPUS.Data.Main
Imports System.Data.SqlClient
Imports log4net
Imports OPUS.Data
Imports OPUS.Data.Main.DocumentType
Imports OPUS.[Global]
Imports OPUS.UI.General
Imports OPUS.UI.Main

Partial Public Class Journal

    Private Function GetTreatments(ByVal TVRID As Integer, ByVal facade As OPUS.DataAccess.Dental.SjukraFacade) As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment)

        Dim ds As DataSet = facade.GtalsaNixIDsInTreatment(TVRID)

        Dim Adjuster As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraCompensationAdjuster(OpusGlobal.Instance().LoginInfo.ConnectionString)

        ' The treatment must have at least one row; an empty table throws here.
        Dim pid = Convert.ToInt32(ds.Tables(0).Rows(0)("PID"))

        Dim superfluousTeethHelper As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraSuperfluousHelper(OpusGlobal.Instance().LoginInfo.ConnectionString)
        Dim extractedTeethIdList As List(Of Integer) = superfluousTeethHelper.GetInvoicedExtractedSuperfluousTeeth(pid)

        Dim treatments As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment) = (From row In ds.Tables(0).Rows.Cast(Of Object)()
            Let r = CType(row, DataRow)
            Let x = Adjuster.GetCompensationFromRow(r, r("PatientClass").ToString(), extractedTeethIdList)
            Select x).ToList()
        Return treatments

    End Function

    Private Sub RestoreIsSjukraRow()

        Dim opg As OpusGlobal = OpusGlobal.Instance()

        Dim invalidRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraValidationResult), validRows As New List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment)

        Dim sjukraFacade As New OPUS.DataAccess.Dental.SjukraFacade(opg.LoginInfo)

        Dim ds As DataSet = sjukraFacade.GtalsaNixRow(CInt(objJr.rs.Fields("TVRID").Value))

        ' If the journal row is not found, nothing happens and no message is shown.
        If ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then

            Dim rowValue = ds.Tables(0).Rows(0)

            Dim treatments As List(Of BusinessLogic.Entities.Sjukra.SjukraTreatment) = GetTreatments(CInt(rowValue("TVRID")), sjukraFacade)


            ' Passing True builds the claim as a reversal, with a negative invoice number.
            Dim claim = CreateSjukraClaim(rowValue, treatments, True)
            claim.ClaimResponseId = CInt(rowValue("RequestID"))

            Dim sjukraService As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraService(opg.ActiveBusiness.ActorID, 600)
            ' Without a service client there is no Sjukra login, so the reversal cannot be sent.
            If sjukraService.ServiceClient Is Nothing Then
                OPUS.UI.General.UserMessage.ShowWarning(Me, "No login to Sjukra is set, please set this in external services under ""This Office""")
                Exit Sub
            End If
            ' If validation returns False, the method ends without a message.
            If sjukraService.ValidateTreatmentsRestore(treatments, invalidRows, validRows) Then
                Try
                    Dim sender As New BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.ClaimSubmitter(sjukraService, opg.LoginInfo.ConnectionString)
                    ' The claim is reversed at Sjukra first. If that throws, the local journal
                    ' records are not touched.
                    sender.ReverseClaim(claim)
                    RestoreIsClaimMessage(sjukraFacade, claim, rowValue)
                    VelgFraBase(True, False)
                Catch ex As Exception
                    MessageBox.Show("Error when resending claim:" & Environment.NewLine & ex.Message)
                End Try
            End If
        End If


    End Sub

    Private Sub RestoreIsClaimMessage(ByVal facade As OPUS.DataAccess.Dental.SjukraFacade, ByVal claim As BusinessLogic.Entities.Sjukra.SjukraClaim, ByVal claimRow As DataRow)

        Dim recordFacade As New OPUS.DataAccess.Dental.RecordFacade(OpusGlobal.Instance().LoginInfo)
        Dim rowset As DataSet = recordFacade.GetRecordsByTVRID(CType(claimRow("TVRID"), Integer))
        Dim result As Boolean

        For Each rec As DataRow In rowset.Tables(0).Rows
            ' Rows with Kode 22000 are kept; every other record under this TVRID is reversed.
            If Not CType(rec("Kode"), Short) = 22000 Then
                JOURNAL1.pAterforJournal(CInt(rec("ID")), result, -1, Nothing, -1)
            End If
        Next
        ' The restored record ID is stored only after all journal records have been reversed.
        facade.UpdateRestoredRecordID(claim)

    End Sub

End Class
