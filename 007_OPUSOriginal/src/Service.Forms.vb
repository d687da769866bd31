' Left out: members moved unchanged out of Service.vb; each waits for the first error named here (re-checked s7-T against today's build, with the forms of s4-s7 in: Notatblokk, Utestående, frmOmsetn/frmOmsetn2, frmPaymentView, frmHenvList, frmRptTHD, frmTannlanradex, frmCfgAccLink, frmDigitalNorrador, frmUtskriftFakturor, frmAbonn, FKassen ... build, and the members that open them stand in Service.vb/Service.Screens.vb).
' Still waiting: GetSETVRForm for FKassen.cmdDebiter_Click (stands nowhere); GetChildDentalCareForm for frmAbonn.HentDataBarn (stands nowhere); both OpenInitialBalance for Balanse.Lagre (Balanse stands nowhere); the IA prints for Norsk's left-out SkrivNoSamleregning/08/09 (PrintIA050618, PrintIA050622, PrintIA050622_09/_10), SkrivNoTrygdRegnAnnen (PrintIA050614) and SkrivNoTrygdSkjema/08 (PrintIA050612, PrintIA050620); RollBackTVR2008 for RollBackTVR (left out). s7-T: GetTurnOverSurveyForm, GetOutstandingSurvey and GetClaimFK_FK65Plus_Patient build and stand in Service.vb (their 022 members in IClassicService.Screens.cs).
' s8-economy2: both OpenInitialBalance came back (Balanse.Lagre written; Service.vb).
' Re-checked s8-economy: GetSETVRForm (FKassen's debit) and GetChildDentalCareForm (frmAbonn.HentDataBarn written) came back (Service.vb; their 022 members in IClassicService.Screens.cs). Still waiting: both OpenInitialBalance for Balanse.Lagre (what an initial balance saves no caller tells); the IA prints for Norsk's left-out SkrivNo*; RollBackTVR2008 for RollBackTVR.
' Re-checked s9-norsk: RollBackTVR2008 waits: BC30451 'RollBackTVR' is not declared (JOURNAL1.3.Gaps.vb: the FK reversal's OKToRollBackTVR ... stand nowhere); its 022 member waits in IClassicService.Forms.cs (018's DentalClaimUI calls it).
Imports Microsoft.VisualBasic.Compatibility

Partial Class Service


    ' s7-c: GetPaymentSurveyForm and GetTurnOverSurveyForm2 stand in Service.Screens.vb again (frmPaymentView and frmOmsetn2 build).
    ' s7-c: frmOmsetn and Utestående build now, but not their constructors (frmOmsetn.Waiting.vb: Entity.BILLING, Permission.SEARCH_MASTER_LICENSE, SettingType.SYSTEM and its SetPermissions' rights stand nowhere; Utest_ende.Waiting.vb: SetPermissions' Entity.Order, Permission.ItemApprove/ItemApprove_Link), and frmOmsetn's data load HentData stands nowhere: GetTurnOverSurveyForm, GetOutstandingSurvey and GetClaimFK_FK65Plus_Patient wait for those. (s7-T: they build now and stand in Service.vb.)
    ' s8-norsk: the IA prints PrintIA050612/050614/050618/050620/050622/050622_09/050622_10 stand in Service.vb again (Norsk's prints build).

    ''' <summary>
    ''' Wrapper over RollBackTVR, with the arguments passed in the same order.
    ''' </summary>
    Function RollBackTVR2008(ByVal recordID As Long, ByVal seClaimMessageID As Long, ByVal RID As Integer, ByVal insuranceSystem As Integer, ByVal sendReverseClaim As Boolean) As Boolean Implements BusinessLogic.Interfaces.IClassicService.RollBackTVR2008
        Return RollBackTVR(recordID, seClaimMessageID, RID, insuranceSystem, sendReverseClaim)
    End Function



End Class
