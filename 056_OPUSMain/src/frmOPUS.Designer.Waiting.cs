// Designer statements that wire menu/button handlers which are not in the build yet (the handler is in a left-out
// *.Waiting.cs piece, or was never written because the screen it opens is in a part that is not in the build).
// Moved unchanged out of InitializeComponent/InitializeComponentPart2/Part4 (and frmOPUS.Written.cs); each goes back to its place as its
// handler joins. Grouped by the designer file and its line.
namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        // frmOPUS.2.Designer.cs
        private void WaitingHandlers_frmOPUS_2_Designer_cs()
        {
            // line 923 (after the lines above were moved)
            this.mnuPersDataActPrOut.Click += new System.EventHandler(this.mnuPersDataActPrOut_Click);
            // line 746
            this.mnuReconciliation.Click += new System.EventHandler(this.mnuReconciliation_Click);
            // line 760
            this.mnuInitialBalance.Click += new System.EventHandler(this.menuInitialBalance_Click);
            // line 780
            this.mnuInitialComp2008.Click += new System.EventHandler(this.mnuInitialComp2008_Click);
            // line 786
            this.mnuInitialComp2.Click += new System.EventHandler(this.mnuInitialComp2_Click);
            // line 792
            this.mnuInitialComp1.Click += new System.EventHandler(this.mnuInitialComp1_Click);
            // line 798
            this.mnuPartialInvoice.Click += new System.EventHandler(this.mnuPartialInvoice_Click);
            // line 811
            this.mnuTreatmentPeriodTVR2008.Click += new System.EventHandler(this.mnuTreatmentPeriodTVR2008_Click);
            // line 817
            this.mnuTreatmentPeriod.Click += new System.EventHandler(this.mnuTreatmentPeriod_Click);
            // line 823
            this.mnuTreatmentPeriod2.Click += new System.EventHandler(this.mnuTreatmentPeriod2_Click);
            // line 918
            this.mnuEreceptNorwayStartPatient.Click += new System.EventHandler(this.mnuEreceptNorwayStartPatient_Click);
            // line 924
            this.mnuEreceptNorwayStartInbox.Click += new System.EventHandler(this.mnuEreceptNorwayStartInbox_Click);
            // line 969
            this.mnuDentalRecord2.Click += new System.EventHandler(this.mnuDentalRecord2_Click);
        }

        // frmOPUS.3.Designer.cs
        private void WaitingHandlers_frmOPUS_3_Designer_cs()
        {
            // line 236
            mnuNSBClaim.Click += new System.EventHandler(mnuNSBClaim_Click);
            // line 739
            this.mnuAuthorizationAssignment.Click += new System.EventHandler(this.mnuAuthorizationAssignment_Click);
            // line 971
            this.mnuDentiGroup1.Click += new System.EventHandler(mnuDentiGroup1_Click);
            // line 985
            this.mnuServiceFunctions.Click += new System.EventHandler(mnuServiceFunctions_Click);
            // line 1033
            this.mnuPredefinedRecordTexts.Click += new System.EventHandler(mnuPredefinedRecordTexts_Click);
            // line 1047
            this.mnuPredefinedMacros.Click += new System.EventHandler(mnuEditMacros_Click);
        }

        // frmOPUS.4.Designer.cs
        private void WaitingHandlers_frmOPUS_4_Designer_cs()
        {
            // line 593
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmOPUS_KeyUp);
        }

        // frmOPUS.Written.cs
        private void WaitingHandlers_frmOPUS_Written_cs()
        {
            // line 50 (after the lines above were moved)
            _objGlobal.DelOpenCertificate = OpusGlobal_OpenCertificate;
            // line 49 (after the lines above were moved)
            _objGlobal.DelOpenCertificateList = OpusGlobal_OpenCertificateList;
            // line 47 (after the lines above were moved)
            _objGlobal.DelOpenSeTVR2008Conditions = OpusGlobal_OpenSeTVR2008Conditions;
        }

    }
}
