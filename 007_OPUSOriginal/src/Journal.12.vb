Imports System.Windows.Forms
Imports OPUS.UI.General
Imports OPUS.UI.Main
Imports OPUS.Global
Imports OPUS.BusinessLogic
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.Entities.Eprescription
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.BusinessLogic.EventArg

Partial Public Class Journal
    Inherits OPUS.UI.General.frmBase

#Region "Private Functions"














#End Region


    Private Sub ShowKostnadsoverslag()
        Dim iIndex As Integer
        Dim idStr As String = ""
        Dim i, idValue As Integer
        Dim bFound As Boolean
        Try
            'Sjekkes om det kommer en treff til at valgte er en masterlinje?
            For Each row As DataGridViewRow In DV.Rows
                If row.Tag = True Then
                    bFound = True
                    Exit For
                End If
            Next
            If Not bFound Then
                'Hvis ikke, hent data fra valgte rad
                SelectGridRows()
            End If
            For iIndex = 0 To Me.DV.Rows.Count - 1
                'Henter informasjon om valgt rad
                If Me.DV.Rows(iIndex).Tag = True Then
                    bFound = True
                    'Henter inne record_id
                    idValue = CInt(Val(Me.DV.Rows(iIndex).Cells(JOURNAL1.SSCol.ID).Value))
                    If i = 0 Then
                        idStr = "(" & idValue
                    Else
                        idStr = idStr & "," & idValue
                    End If
                    i = i + 1
                End If
            Next iIndex
            idStr = idStr & ")"
            'Start visning av kostnadsoverslag
            OPUS.BusinessLogic.PerformanceLogger.Instance.LogPerformance("Prepare form", "Start", "ShowKostnadsoverslag")
            Dim objCostEstimate As New Kostnadsoverslag
            objCostEstimate.strID = idStr
            ' The feature is ended before ShowDialog, so the logged time covers preparing the form
            ' but not the time the dialog is open.
            OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded("ShowKostnadsoverslag")
            objCostEstimate.ShowDialog()

        Catch ex As Exception
            HandleError(ex)
        End Try
    End Sub

    Private Sub PrintElectronicDialogue()
        Dim recordId As Integer
        recordId = CType(objJr.rs.Fields("ID").Value, Integer)
        Dim dialogueCtrl As New BusinessLogic.Controllers.DialogueController()
        Dim dialogueMessage As Dialogue = dialogueCtrl.GetDialogueByRecordId(recordId)
        MessageBroker.Instance.PostMessage(Me, New RequestPrintExternalMessageEventArgs(dialogueMessage, OpusGlobal.Instance().App.Country))
        ' An audit entry is recorded for every print request, after the request is posted.
        Me.AuditRegisterDialoguePrinted()
    End Sub

    Private Function CanContinueWithRemittanceOrRemittanceResponse(ByVal prescriptions As List(Of Prescription), ByVal messageType As EPrescriptionDraftTypeMessage) As Boolean
        Return New Helper.EPrescriptionNorwayEpicrisisHelper().CanContinueWithRemittanceOrRemittanceResponse(prescriptions, messageType)
    End Function

    Private Function GetFmCaveText() As String
        If BusinessLogic.Const.General.UseFM Then
            Dim opusInstance As OpusGlobal = OpusGlobal.Instance()
            Dim fmLibrary As Helper.EPrescriptionNorwayEpicrisisHelper = New Helper.EPrescriptionNorwayEpicrisisHelper(opusInstance.ActiveUser.UserID)
            If opusInstance.ActiveUser.IsFMUser AndAlso fmLibrary.IsFMApiAvailable Then
                Return fmLibrary.GetFmCaveText(opusInstance.ActiveCustomer.drActor)
            End If
            Return Nothing
        Else
            ' The SFM helper is typed as Object, so IsSfmAvailable and GetCaveText are bound at
            ' run time rather than checked at compile time.
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            If (Not libraryHelper.IsSfmAvailable()) Then
                Return Nothing
            End If

            Return libraryHelper.GetCaveText()
        End If
    End Function

    Private Function GetFmPrescriptionText() As String
        If BusinessLogic.Const.General.UseFM Then
            Dim opusInstance As OpusGlobal = OpusGlobal.Instance()
            Dim fmLibrary As Helper.EPrescriptionNorwayEpicrisisHelper = New Helper.EPrescriptionNorwayEpicrisisHelper(opusInstance.ActiveUser.UserID)
            If opusInstance.ActiveUser.IsFMUser AndAlso fmLibrary.IsFMApiAvailable Then
                Return fmLibrary.GetFmPrescriptionText(opusInstance.ActiveCustomer.drActor)
            End If
            Return Nothing
        Else
            Dim libraryHelper As Object = New Helper.SfmEpicrisisHelper()

            If (Not libraryHelper.IsSfmAvailable()) Then
                Return Nothing
            End If

            Return libraryHelper.GetPrescriptionText()
        End If
    End Function

End Class
