' Part of the journal form that posts messages to print the current record's electronic treatment
' request, open the message centre and open the execute-order view, and resets grid selection and
' tooth-chart state. Each grid row keeps its selection as a Boolean in Tag, which ShowExecuteOrder
' reads and SelectGridRows and DeselectGridRows set along with the grid's own selection.
Option Strict Off
Option Explicit On

Imports OPUS.BusinessLogic.Controllers
Imports OPUS.BusinessLogic.Converters
Imports OPUS.BusinessLogic.Entities
Imports OPUS.BusinessLogic.EventArg
Imports OPUS.BusinessLogic.Coordinators
Imports OPUS.BusinessLogic.EventArg.OpenView
Imports OPUS.Global
Imports OPUS.BusinessLogic.Orders.Implementations.ExternalReferralApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveApplication
Imports OPUS.BusinessLogic.Orders.Implementations.SickLeaveExtensionApplication
Imports OPUS.BusinessLogic.Patients
Imports Ekstern_henvisning_tech
Imports Raporter_tech
Imports System.Data.SqlClient
Imports OPUS.BusinessLogic.ExceptionHandling



Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase

    Private Sub PrintElectronicTreatmentRequest() 'Electronic Treatment Request

        Dim parentRecordId As Integer

        ' The request is looked up by the ID field of objJr's recordset, so that recordset must be
        ' positioned on a record.
        parentRecordId = objJr.rs.Fields("ID").Value
        Dim treatmentrequest As TreatmentRequest = New TreatmentRequestController().GetTreatmentRequestByRecordId(parentRecordId)

        MessageBroker.Instance().PostMessage(Me, New RequestPrintExternalMessageEventArgs(treatmentrequest, OpusGlobal.Instance().App.Country()), MessageQueues.Default)

    End Sub

    Private Sub ShowMessageCentral()
        MessageBroker.Instance().PostMessage(Me, New OpenMessageCentralEventArgs())
    End Sub

    Private Sub ShowExecuteOrder()
        Try
            Dim treatmentPlanList As List(Of Integer)
            treatmentPlanList = New List(Of Integer)

            Dim intI As Int32
            Dim ID As Int32

            Dim selectedRowExists As Boolean

            For Each r As DataGridViewRow In DV.Rows
                If r.Tag = True Then
                    selectedRowExists = True
                    Exit For
                End If
            Next

            ' When no row is flagged, every row gets flagged, so the execute-order view receives
            ' all row IDs instead of an empty list.
            If selectedRowExists = False Then
                SelectGridRows()
            End If

            For intI = 0 To DV.Rows.Count - 1
                If (DV.Rows(intI).Tag = True) Then
                    selectedRowExists = True
                    ' Val turns a non-numeric ID cell into 0, so such a row adds 0 to the list.
                    ID = Val(DV.Rows(intI).Cells(JOURNAL1.SSCol.ID).Value)
                    treatmentPlanList.Add(ID)
                End If
            Next

            ' The same ID list goes to the treatment plan window and to the posted message.
            OpusGlobal.Instance().OpenTreatmentPlanWindow(treatmentPlanList)
            MessageBroker.Instance().PostMessage(Me, New OpenExecuteOrderEventArgs(treatmentPlanList))
        Catch ex As Exception
            MyBase.HandleError(ex)
        End Try
    End Sub

	Private Sub PaintPrimTeeth(ByRef intTooth As Short)
		
		' Only teeth tagged "Prim" are passed to XMTann and marked dirty.
		If Status1.TnLTag(intTooth) = "Prim" Then
			Status1.XMTann(intTooth)
			TnDirty(intTooth) = True
		End If
		
	End Sub

	Private Sub ResetTags()
		Dim i As Short
		For i = 11 To 48
			' Clearing these tags removes the "Prim" marks that PaintPrimTeeth checks.
			If (i <> 19 And i <> 29 And i <> 39) Then
				Status1.TnLTag(i) = ""
			End If
		Next 
	End Sub
	
    Private Sub ClearPicture()

        RensTenner()

    End Sub


    Private Sub SelectGridRows()
        For Each r As DataGridViewRow In DV.Rows
            r.Tag = True
        Next

        ' Setting both the Tag flags and the grid selection keeps ShowExecuteOrder's Tag check in
        ' line with the visible selection.
        DV.SelectAll()
    End Sub

    Private Sub DeselectGridRows()
        For Each r As DataGridViewRow In DV.Rows
            r.Tag = False
        Next

        DV.ClearSelection()
    End Sub



    Private Sub ClearData()
        ClearPicture()
        ResetTags()
        SetDirtyFalse()
        UnSelectTeeth()
    End Sub

    Private Sub UnSelectTeeth()
        ResetChosenTeeth()
    End Sub
End Class
