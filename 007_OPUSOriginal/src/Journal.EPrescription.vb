' Left out: members moved unchanged out of Journal.12.vb; they wait for 022's EPrescriptionDraftTypeMessage (stands nowhere) and 032's EPrescriptionNorwayEpicrisisHelper (left out of 032).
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

    Private Function CanContinueWithRemittanceOrRemittanceResponse(ByVal prescriptions As List(Of Prescription), ByVal messageType As EPrescriptionDraftTypeMessage) As Boolean
        Return New Helper.EPrescriptionNorwayEpicrisisHelper().CanContinueWithRemittanceOrRemittanceResponse(prescriptions, messageType)
    End Function

End Class
