Option Strict Off
Option Explicit On
' The Icelandic kennitala (PASIENT.CreatePersonalNumber), built as the Norwegian number beside
' it (Norsk.CreateNOFnr): the birth date as DDMMYY, then "-" and the control number.
Partial Module modIslandsk
    Public Function CreateIcelandicSSN(ByVal FDato As Date, ByVal PNr As Object) As String
        Dim strSSN As String
        If FDato > Date.MinValue Then
            strSSN = VB6.Format(FDato, "DDMMYY")
            If Not IsDBNull(PNr) AndAlso CStr(PNr) <> "" Then strSSN = strSSN & "-" & CStr(PNr)
            CreateIcelandicSSN = strSSN
        Else
            CreateIcelandicSSN = ""
        End If
    End Function

    ' For frmdeftrygd (the Icelandic price lists' insurance types, as NoRefTypeTekst gives the Norwegian ones): no other
    ' code gives a text for the two types, so each is shown by its name; Debitering chooses nothing here.
    Public Function IsTreatmentTypeText(ByVal TreatmentType As OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType, Optional ByVal Debitering As String = "") As String
        IsTreatmentTypeText = [Enum].GetName(GetType(OPUS.BusinessLogic.Enums.Iceland.OpusIsTreatmentType), TreatmentType)
        If IsTreatmentTypeText Is Nothing Then IsTreatmentTypeText = ""
    End Function

    ' For JOURNAL1.ShowFordelningText, IcelandChangeReimbursementForm and frmJrLinje.SettIsPriser: the refund
    ' percent of an Icelandic patient class; the class rates stand in 022's SjukraTreatmentFactory.GetCompensationPercentage,
    ' which this hands on to.
    Public Function SetRefundRateIs(ByVal RefClass As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs) As Integer
        Dim treatment As New OPUS.BusinessLogic.Entities.Sjukra.SjukraTreatment
        treatment.CompensationCategory = RefClass
        Return OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra.SjukraTreatmentFactory.GetCompensationPercentage(treatment)
    End Function

    ' For JOURNAL1.ShowFordelningText and rptIsFaktura: the text of a dental row's patient class. No other code gives a text
    ' for the classes, so each is shown by its name (as IsTreatmentTypeText above); an unknown value gives "".
    Public Function OpusIsTRRefundText(ByVal RefClass As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs) As String
        OpusIsTRRefundText = [Enum].GetName(GetType(OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs), RefClass)
        If OpusIsTRRefundText Is Nothing Then OpusIsTRRefundText = ""
    End Function

    ' For JOURNAL1.ShowFordelningText and rptIsFaktura: the text of an orthodontic row's refund class, 022's
    ' OrthoRefundIs (rptIsFaktura names it modIslandsk.OpusIsRefundOrtho); shown by its name as OpusIsTRRefundText.
    Public Function OpusIsTRRefundOrthoText(ByVal RefClass As OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs) As String
        OpusIsTRRefundOrthoText = [Enum].GetName(GetType(OPUS.BusinessLogic.Enums.Iceland.OrthoRefundIs), RefClass)
        If OpusIsTRRefundOrthoText Is Nothing Then OpusIsTRRefundOrthoText = ""
    End Function
    ' For IcelandChangeReimbursementForm.SetPredefinedValues and frmJrLinje's Icelandic branch: fills the
    ' combo with the patient classes, each shown by OpusIsTRRefundText and kept as its value (as Norsk.FillcboNODekning does for
    ' the Norwegian categories), and selects the first.
    Public Sub FillcboIsRef(ByRef cbo As System.Windows.Forms.ComboBox)
        cbo.Items.Clear()
        For Each RefClass As OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs In [Enum].GetValues(GetType(OPUS.BusinessLogic.Migrated.OPUS.General.PatientClassIs))
            cbo.Items.Add(New Microsoft.VisualBasic.Compatibility.VB6.ListBoxItem(OpusIsTRRefundText(RefClass), RefClass))
        Next
        If cbo.Items.Count > 0 Then cbo.SelectedIndex = 0
    End Sub

    ' For IcelandChangeReimbursementForm.UpdateSjukraCompensation and frmJrLinje.SettIsPriser: the refund
    ' of a fee, the rate (percent) of the lesser of the charged fee and the reference amount, as UpdateSjukraCompensation works
    ' out beside its call.
    Public Function SettRefundIs(ByVal ChargedFee As Double, ByVal ReferenceAmount As Double, ByVal RatePercent As Double) As Double
        Return Math.Min(ChargedFee, ReferenceAmount) * RatePercent / 100
    End Function
End Module
