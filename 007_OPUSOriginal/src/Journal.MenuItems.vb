#If Not XLBase Then
Option Strict Off
Option Explicit On
Imports ADODB
Imports OPUS.Journal
Partial Public Class Journal
	Inherits OPUS.UI.General.frmBase
    ''' <summary>
    ''' Copied from the referral dialog after it closes, whatever button closed it.
    ''' </summary>
    Private addFilesToRemittance As Boolean

	
	'UPGRADE_WARNING: Event mnuTkOppgjør.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTkOppgjør_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkOppgjor.Popup
		' Each Popup handler in this form forwards to its Click handler. Opening a menu therefore
		' sets the same state as choosing its item.
		mnuTkOppgjør_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuTkOppgjør_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkOppgjor.Click
		
		' GLBLong is a shared result code read after the menu closes. The same number is reused by
		' unrelated menus, such as 1 here and in mSlett and mPlanlagtJrUtskr. Its meaning depends
		' on which menu was shown.
		GLBLong = 1
	End Sub
	
	'UPGRADE_WARNING: Event mnuTkRegning.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTkRegning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkRegning.Popup
		mnuTkRegning_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuTkRegning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkRegning.Click
		GLBLong = 2
	End Sub
	
	'UPGRADE_WARNING: Event mnuTkSoknad.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTkSoknad_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkSoknad.Popup
		mnuTkSoknad_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuTkSoknad_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkSoknad.Click
		GLBLong = 3
	End Sub
	
	'UPGRADE_WARNING: Event mnuTkDelOppgjør.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTkDelOppgjør_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkDelOppgjor.Popup
		mnuTkDelOppgjør_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuTkDelOppgjør_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkDelOppgjor.Click
		GLBLong = 4
	End Sub
	
	'UPGRADE_WARNING: Event mnuTkDelRegning.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTkDelRegning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkDelregning.Popup
		mnuTkDelRegning_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuTkDelRegning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTkDelregning.Click
		GLBLong = 5
	End Sub
	
	'UPGRADE_WARNING: Event mnuTraumeskjema.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuTraumeskjema_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTraumeskjema.Popup
        mnuTraumeskjema_Click(eventSender, eventArgs)
    End Sub
	
	Friend Sub mnuTraumeskjema_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuTraumeskjema.Click
		' Takes the kode of the current journal row, so objJr.rs must be on a row. A Null kode
		' cannot convert to GLBLong and throws, because this method has no handler.
		GLBLong = objJr.rs.Fields("kode").Value
	End Sub
	'UPGRADE_WARNING: Event mnuVisHistorik.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mnuVisHistorik_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVisHistorik.Popup
		mnuVisHistorik_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mnuVisHistorik_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuVisHistorik.Click
		GLBLong = 15
	End Sub
	
	'UPGRADE_WARNING: Event mnuShowXML.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event MotEpikrise.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event MotHenvisning.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	

    'UPGRADE_WARNING: Event mPatientDiv.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Friend Sub mPatientDiv_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientDiv.Popup
		mPatientDiv_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mPatientDiv_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPatientDiv.Click
		GLBLong = 2
	End Sub
	
	'UPGRADE_WARNING: Event mPerioReg.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	


    'UPGRADE_WARNING: Event mPlanlagtJrUtskr.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
    Friend Sub mPlanlagtJrUtskr_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPlanlagtJrUtskr.Popup
		mPlanlagtJrUtskr_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mPlanlagtJrUtskr_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPlanlagtJrUtskr.Click
		GLBLong = 1
	End Sub
	
	'UPGRADE_WARNING: Event mRediger.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event mSlett.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mSlett_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSlett.Popup
		mSlett_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mSlett_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSlett.Click
		GLBLong = 1
	End Sub
	
	'UPGRADE_WARNING: Event mIkkeInnkGrKap.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mIkkeInnkGrKap_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeInnkGrKap.Popup
		mIkkeInnkGrKap_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mIkkeInnkGrKap_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeInnkGrKap.Click
		GLBLong = 1
	End Sub
	
	'UPGRADE_WARNING: Event mIkkeInnkIflPlan.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mIkkeInnkIflPlan_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeInnkIflPlan.Popup
		mIkkeInnkIflPlan_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mIkkeInnkIflPlan_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mIkkeInnkIflPlan.Click
		GLBLong = 2
	End Sub
	
	'UPGRADE_WARNING: Event mSlettSpes.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mSlettSpes_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSlettSpes.Popup
		mSlettSpes_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mSlettSpes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSlettSpes.Click
		GLBLong = 1
	End Sub
	
	'UPGRADE_WARNING: Event mSluttet.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mSluttet_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSluttet.Popup
		mSluttet_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mSluttet_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSluttet.Click
		GLBLong = 6
	End Sub
	
	'UPGRADE_WARNING: Event mSpesFakt.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mSpesFakt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSpesFakt.Popup
		mSpesFakt_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mSpesFakt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSpesFakt.Click
		GLBLong = 2
	End Sub
	
	'UPGRADE_WARNING: Event mSpesUfakt.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mSpesUfakt_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSpesUfakt.Popup
		mSpesUfakt_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mSpesUfakt_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mSpesUfakt.Click
		GLBLong = 3
	End Sub
	
	'UPGRADE_WARNING: Event mTeknikerseddel.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	'UPGRADE_WARNING: Event mTEndo.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event mTGen.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event mTPerio.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event mTraume.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	

	'UPGRADE_WARNING: Event mUtskrift.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskrift_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskrift.Popup
		mUtskrift_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskrift_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskrift.Click
		' Plain print sets only GLBLong. GLBCardReceiptType keeps whatever an earlier card-receipt
		' choice left in it.
		GLBLong = 9
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftKortbetBeggeEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftKortbetBeggeEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetBeggeEks.Popup
		mUtskriftKortbetBeggeEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftKortbetBeggeEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetBeggeEks.Click
		' The receipt type is set before GLBLong. Print code 9 has three card variants: both
		' receipts, shop only and customer only.
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatBothReceipts
		GLBLong = 9
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftKortbetKlinikkEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftKortbetKlinikkEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetKlinikkEks.Popup
		mUtskriftKortbetKlinikkEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftKortbetKlinikkEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetKlinikkEks.Click
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatOnlyShopReceipt
		GLBLong = 9
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftKortbetKundeEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftKortbetKundeEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetKundeEks.Popup
		mUtskriftKortbetKundeEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftKortbetKundeEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftKortbetKundeEks.Click
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatOnlyCustomerReceipt
		GLBLong = 9
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftSpes.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftSpes_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpes.Popup
		mUtskriftSpes_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftSpes_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpes.Click
		' As with code 9, plain print leaves GLBCardReceiptType unchanged.
		GLBLong = 10
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftSpesKortbetBeggeEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftSpesKortbetBeggeEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetBeggeEks.Popup
		mUtskriftSpesKortbetBeggeEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftSpesKortbetBeggeEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetBeggeEks.Click
		' Print code 10 has the same three card-receipt variants as code 9.
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatBothReceipts
		GLBLong = 10
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftSpesKortbetKlinikkEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftSpesKortbetKlinikkEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetKlinikkEks.Popup
		mUtskriftSpesKortbetKlinikkEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftSpesKortbetKlinikkEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetKlinikkEks.Click
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatOnlyShopReceipt
		GLBLong = 10
	End Sub
	
	'UPGRADE_WARNING: Event mUtskriftSpesKortbetKundeEks.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub mUtskriftSpesKortbetKundeEks_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetKundeEks.Popup
		mUtskriftSpesKortbetKundeEks_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub mUtskriftSpesKortbetKundeEks_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mUtskriftSpesKortBetKundeEks.Click
		GLBCardReceiptType = modCAT.SpectraReceiptType.CatOnlyCustomerReceipt
		GLBLong = 10
	End Sub
	
	'UPGRADE_WARNING: Event mVivJrTxt.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	

	
	
	
	
	
	
	
	'UPGRADE_WARNING: Event SlettM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	Friend Sub SlettM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SlettM.Popup
		SlettM_Click(eventSender, eventArgs)
	End Sub
	
	Friend Sub SlettM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles SlettM.Click
		GLBLong = 2
	End Sub
	
	
	'UPGRADE_WARNING: Event TAmalgamM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event TannfargetM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event TBroleddM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	'UPGRADE_WARNING: Event TBropilarM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	
	
	
	'UPGRADE_WARNING: Event TEndodoM.Popup may fire when form is initialized. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="88B12AE1-6DE0-48A0-86F1-60C0686C026A"'
	
	

	Friend Sub mRediger_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mRediger.Click
		Try
            ' The business's own BLID is used only when company-specific report texts are enabled.
            ' Otherwise 0 is passed.
            Dim BLId As Integer = If(OPUS.Global.OpusGlobal.Instance.ActiveBusiness.UseCompanySpecificReportTexts, OPUS.Global.OpusGlobal.Instance.ActiveBusiness.BLID, 0)
            ' A form shown with ShowDialog is hidden, not disposed, when it closes. The Using
            ' block disposes it.
            Using f = New frm_rptTekster(BLId)
                f.ShowDialog()
            End Using

        Catch ex As Exception
            HandleError(ex)
        End Try

	End Sub

	Friend Sub mRediger_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mRediger.Popup
		mRediger_Click(eventSender, eventArgs)
	End Sub


    Private Sub OpenPerioEpicrisis(ByVal refTBID As Integer)
        Dim immediateAnamnesis = False
        StartPerio(True, refTBID, Nothing, immediateAnamnesis, True, False, Nothing)
    End Sub

	Friend Sub mPerioReg_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPerioReg.Popup
		mPerioReg_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mPerioReg_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mPerioReg.Click
        ' ModifierKeys is compared for equality. Only Ctrl alone or Shift alone changes the
        ' status, and Ctrl+Shift does neither.
        If System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Control Then
            ' The status change runs before the record is opened, so the form opens on the changed
            ' status.
            SetStatusPerio((DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), clsPerio.EnumStatusType.opStatusRollback)
        ElseIf System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Shift Then
            SetStatusPerio((DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value)), clsPerio.EnumStatusType.opStatusNormal)
        End If
        ' Unlike the calls above, RefTBID is not passed through IkkeNullTall. A Null value fails
        ' the conversion to the Integer parameter.
        OpenPerioEpicrisis(objJr.rs.Fields("RefTBID").Value)
    End Sub

    ''' <summary>
    ''' Signs every unsigned entry of the current patient that the logged-in worker owns, after a
    ''' write-access check and a yes/no confirmation. Entries owned by other workers, or whose
    ''' status is outside U, D, F and T, are left unsigned.
    ''' </summary>
    Private Sub SignAllLines(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
        Dim sWhere As String
        Dim myRows As Integer
        ' Holds a row count. A count above 32767 makes CShort throw, which goes to HandleError and
        ' signs nothing.
        Dim lAntJRLN As Short
        Try

            'Check if write access
            If Not (UpgradeSupport.CheckPassword(UpgradeSupport.OPUS_PW_Type.cPW_Worker, -1, "-1", -1, "-1") = True) Then
                Exit Sub
            End If


            ' This filter must stay identical to the WHERE clause of the UPDATE below. Otherwise
            ' the number shown in the question would not match the rows that actually get signed.
            lAntJRLN = CShort(modODBC.sqlGetNumber("SELECT Count(*) FROM Journal WHERE Journal.SignDato IS Null AND " & "(Journal.Status IN ('U','D','F','T'))  AND Journal.BID = " & UpgradeSupport.pubWID & " AND PID = " & UpgradeSupport.objPas.ActorID, True, Nothing))
            ' With zero unsigned entries, no question is shown and nothing is written.
            If lAntJRLN > 0 Then

                'Check if user want to sign all journalnotes
                If UI.General.UserMessage.ShowQuestion(String.Format(LoadResString("Journal_SignAllLines"), lAntJRLN, UpgradeSupport.objWkr.WkrFullName)) = DialogResult.Yes Then
                    ' Stamps the signing date with the current time and records the current worker
                    ' as signer. The filter repeats the count query: same statuses, same worker,
                    ' same patient.
                    sWhere = "UPDATE Journal SET Journal.SignDato = " & DataKonv.sqlDato(Now, False, "") _
                    & " , Journal.SBID = " & UpgradeSupport.pubWID _
                    & " WHERE Journal.SignDato IS Null AND " & "(Journal.Status IN ('U','D','F','T')) AND " & "Journal.BID = " & UpgradeSupport.pubWID & " AND PID = " & UpgradeSupport.objPas.ActorID
                    myRows = 0
                    ' The outcome of the update is kept on JOURNAL1.GLBJrOppdatert.
                    JOURNAL1.GLBJrOppdatert = modODBC.sqlExecute(sWhere, myRows, True)
                    ' Runs only after the user answered yes and the update has been executed.
                    Call VelgFraBase(True, False)
                End If
            End If


        Catch ex As Exception
            ' An exception from the count, the update or the reload ends up here and is not
            ' rethrown.
            HandleError(ex)
        End Try

    End Sub

	''' <summary>
	''' This menu has no Popup handler, so only a click posts the request. The printout is opened by
	''' whoever handles the OpenView queue, not by this form.
	''' </summary>
	Friend Sub mnuImplant_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuImplant.Click
		Dim e As New OPUS.BusinessLogic.EventArg.OpenView.OpenDynamicPrintoutEventArgs
		e.Printout = BusinessLogic.EventArg.OpenView.DynamicPrintouts.CreateImplantPrintout
		BusinessLogic.Coordinators.MessageBroker.Instance.PostMessage(Me, e, BusinessLogic.Coordinators.MessageQueues.OpenView)
	End Sub

	''' <summary>
	''' Same path as the implant printout. Only the requested printout differs.
	''' </summary>
	Friend Sub mnuAdverseReport_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuAdverseReport.Click
		Dim e As New OPUS.BusinessLogic.EventArg.OpenView.OpenDynamicPrintoutEventArgs
		e.Printout = BusinessLogic.EventArg.OpenView.DynamicPrintouts.CreateNewAdverseReport
		BusinessLogic.Coordinators.MessageBroker.Instance.PostMessage(Me, e, BusinessLogic.Coordinators.MessageQueues.OpenView)
	End Sub

	Friend Sub mTeknikerseddel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTeknikerseddel.Click
		Call InitNyJrLn(32100, 0, True, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub mTEndo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTEndo.Click
		Call InitNyJrLn(30101, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub mTGen_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTGen.Click
		Call InitNyJrLn(30100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub mTPerio_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTPerio.Click
		Call InitNyJrLn(30102, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

    Public Sub OpenTraumaEpicrisis()
        Call InitNyJrLn(22805, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

	Private Sub OralM_Click()
		Call InitNyJrLn(12500, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub PerioM_Click() 'UPGRADE_NOTE: PerioM became PerioM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(12300, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub PorsM_Click() 'UPGRADE_NOTE: PorsM became PorsM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(26100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub ProfyM_Click() 'UPGRADE_NOTE: ProfyM became ProfyM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(25000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub ProteseM_Click() 'UPGRADE_NOTE: ProteseM became ProteseM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(26200, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub RetinertM_Click() 'UPGRADE_NOTE: RetinertM became RetinertM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10400, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub RotrestM_Click() 'UPGRADE_NOTE: RotrestM became RotrestM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10600, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub STannM_Click() 'UPGRADE_NOTE: STannM became STannM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(10100, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub TAmalgamM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAmalgamM.Click
        Call InitNyJrLn(20000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub TannfargetM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TannfargetM.Click
        Call InitNyJrLn(20100, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

	Friend Sub TBroleddM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBroleddM.Click
        Call InitNyJrLn(20700, 0, False, 0, Nothing, 0, 1, Nothing)
    End Sub

	Friend Sub TBropilarM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBropilarM.Click
        Call InitNyJrLn(20600, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub TeknikerM_Click() 'UPGRADE_NOTE: TeknikerM became TeknikerM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(27500, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Private Sub TekstM_Click() 'UPGRADE_NOTE: TekstM became TekstM_Renamed. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="A9E4979A-37FA-4718-9994-97DD76ED70A7"'
		Call InitNyJrLn(21000, 0, False, 0, Nothing, 0, 1, Nothing)
	End Sub

	Friend Sub TEndodoM_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TEndodoM.Click
        ' This is the only journal-line menu here that passes 1 as the second argument. The others
        ' pass 0.
        Call InitNyJrLn(20900, 1, False, 0, Nothing, 0, 1, Nothing)
    End Sub

	Friend Sub MotHenvisning_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Click
        OpenReceivedReferal()
    End Sub

	Friend Sub MotEpikrise_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotEpikrise.Popup
		MotEpikrise_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTeknikerseddel_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTeknikerseddel.Popup
		mTeknikerseddel_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTEndo_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTEndo.Popup
		mTEndo_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTGen_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTGen.Popup
		mTGen_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTPerio_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTPerio.Popup
		mTPerio_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTraume_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTraume.Click
        OpenTraumaEpicrisis()
    End Sub

	Friend Sub TAmalgamM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TAmalgamM.Popup
		TAmalgamM_Click(eventSender, eventArgs)
	End Sub

	Friend Sub TannfargetM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TannfargetM.Popup
		TannfargetM_Click(eventSender, eventArgs)
	End Sub

	Friend Sub TBroleddM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBroleddM.Popup
		TBroleddM_Click(eventSender, eventArgs)
	End Sub

	Friend Sub TBropilarM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TBropilarM.Popup
		Call TBropilarM_Click(eventSender, eventArgs)
	End Sub

	Friend Sub TEndodoM_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles TEndodoM.Popup
		TEndodoM_Click(eventSender, eventArgs)
	End Sub

	Friend Sub MotHenvisning_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotHenvisning.Popup
		MotHenvisning_Click(eventSender, eventArgs)
	End Sub

	Friend Sub mTraume_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mTraume.Popup
		mTraume_Click(eventSender, eventArgs)
	End Sub

    ''' <summary>
    ''' Registers a received referral. Users without Add permission on ReceivedReferral get an
    ''' information message, and GLBLong is reset without opening the dialog.
    ''' </summary>
    Public Sub OpenReceivedReferal()
        Dim f As frmMottaHenvisning
        Dim Res As System.Windows.Forms.DialogResult
        Dim d As Date?
        If Not PermissionProvider.HasAccess(OPUS.Global.OpusGlobal.Instance.Permission, Main.Entity.ReceivedReferral, Main.Permission.Add) Then
            UI.General.UserMessage.ShowInformation(Me, LoadResString("NoPermissionReferenceRegistration"))
            GLBLong = 0
            Exit Sub
        End If

        GLBString = ""
        f = New frmMottaHenvisning()
        f.FrmType = frmMottaHenvisning.FormType.Referall
        If (objWkr.KjOrt AndAlso objPas.KjOrt) Then
            'Set referal date to today
            f.dtpHenvisningsDato.Value = Today
            f.dtpHenvisningsDato.Value = Nothing
        End If
        Res = f.ShowDialog()
        ' Taken before the OK check, so a cancelled dialog also overwrites the previous value.
        Me.addFilesToRemittance = f.addFilesToRemittance
        Refresh()
        If Res = System.Windows.Forms.DialogResult.OK And GLBString <> "" Then
            ' The referral date is optional. When the picker is empty, d stays Nothing and is
            ' passed on as such.
            If (f.dtpHenvisningsDato.Value Is Nothing) = False Then
                d = CType(f.dtpHenvisningsDato.Value, Date)
            End If
            ' The new line is created only on OK with a non-empty GLBString.
            Call InitNyJrLn(22150, 0, True, Nothing, System.Guid.Empty, Nothing, 1, d)
        End If
        f.Dispose()
        ' Reset after the dialog, whether or not a line was added.
        GLBLong = 0
    End Sub

	''' <summary>
	''' Registers a received epicrisis. A new journal line is added only when the dialog returns OK
	''' and has left a non-empty GLBString.
	''' </summary>
	Friend Sub MotEpikrise_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MotEpikrise.Click
        Try
            Dim Res As System.Windows.Forms.DialogResult
            ' Cleared first, so a value left behind by an earlier dialog cannot trigger a new
            ' line.
            GLBString = ""
            Dim f As New frmMottaHenvisning()
            f.FrmType = frmMottaHenvisning.FormType.Epicrise
            Res = f.ShowDialog()
            ' Repaints the journal after the modal dialog closes and before the new line is added.
            Refresh()
            If Res = System.Windows.Forms.DialogResult.OK And GLBString <> "" Then
                Call InitNyJrLn(22850, 0, False, 0, Nothing, 0, 1, Nothing)
            End If
            ' Reset on every path that does not throw, whether or not a line was added.
            GLBLong = 0

        Catch ex As Exception
            HandleError(ex)
        End Try
	End Sub

	''' <summary>
	''' Shows the stored XML reply linked to the current row through its RefTBID. The form opens
	''' with Show, not ShowDialog, so it stays open while the journal is used.
	''' </summary>
	Friend Sub mnuShowXML_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowXML.Click
		Dim ds As DataSet
		Dim strXML As String

		' The FK answer by its ID stands under its latest name (_V8: the same query, the same table name).
		ds = OPUS.Global.OpusGlobal.Instance.DentalWebService.GetSeFKResponseMessageByID_V8(DataKonv.IkkeNullTall(objJr.rs.Fields("RefTBID").Value))
		Dim f As frmWWWXML = New frmWWWXML
		' Only the first row of SeFKPatientActor is read. An empty table throws here, and nothing
		' in this method catches it.
		Dim dataAsBinary As Byte() = CType(ds.Tables("SeFKPatientActor").Rows(0).Item("XMLMessage"), Byte())
		' Encoding.Default is the machine's ANSI code page. The bytes are decoded with it, not
		' with any encoding the XML itself declares.
		strXML = System.Text.Encoding.Default.GetString(dataAsBinary)
		f.strXML = strXML
		f.Show()
	End Sub

	Friend Sub mnuShowXML_Popup(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles mnuShowXML.Popup
		mnuShowXML_Click(eventSender, eventArgs)
	End Sub
End Class
#End If
