Imports VB6 = Microsoft.VisualBasic.Compatibility.VB6

Partial Friend Class InngGiro2
    Inherits OPUS.UI.General.frmBase

    Public WithEvents DenneBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents AlleBehOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents cboClinic As OPUS.UI.General.OpusComboBox
    Public WithEvents HentetPasOpt As OPUS.UI.General.OpusRadioButton
    Public WithEvents BetAvtPB As OPUS.UI.General.OpusButton
    Friend WithEvents tabPaymentStatus As OPUS.UI.General.OpusTabControlTransparent
    Friend WithEvents DV As System.Windows.Forms.DataGridView
    Friend WithEvents rdioBtnActiveOrganisation As OPUS.UI.General.OpusRadioButton

    Dim GiroRs As ADODB.Recordset
    Dim Loaded As Boolean
    Dim DataLoaded As Boolean
    Dim iNumberOfDays As Integer






    Private Sub DisableSveaFinansExport()
        ' This only ever disables the export button and never re-enables it.
        If GlbExportInvoicePerBusinessLicense OrElse GlbExportInvoicePerOrganisationLicense Then
            Dim opusInstance As OPUS.Global.OpusGlobal = OPUS.Global.OpusGlobal.Instance()
            If (opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Endre) AndAlso OPUS.Global.OPUSPermission.IsActiveBusinessConnectedToActiveUser) OrElse opusInstance.Permission.HasAccess(OPUS.Main.Entity.Fakturaer_Åpne_Regninger, OPUS.Main.Permission.Administrere) Then
                Dim controller As Object = New OPUS.BusinessLogic.Controllers.SveaFinansController()
                Dim sveaFinansExport As Boolean
                ' The second argument is True under a business license and False under an
                ' organisation license.
                If GlbExportInvoicePerBusinessLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, True)
                ElseIf GlbExportInvoicePerOrganisationLicense Then
                    sveaFinansExport = controller.IsSveaFinansExportEnabled(opusInstance.ActiveBusiness.ActorID, False)
                End If
                If sveaFinansExport Then
                    cmdExport.Enabled = False
                End If
            End If
        End If
    End Sub

    Private Function IsExportedToSvea(ByVal invoiceId As Integer)
        Dim isInvoiceExported = (New OPUS.BusinessLogic.Controllers.SveaFinansController).IsInvoiceExportedToSvea(invoiceId)
        Return isInvoiceExported
    End Function
End Class
