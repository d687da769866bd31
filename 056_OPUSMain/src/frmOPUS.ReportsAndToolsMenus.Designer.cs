#pragma warning disable 1591

namespace OPUS.Main
{
    using OPUS.UI.General;
    using OPUS.UI.Main;
    using System.Drawing;
    using System.Windows.Forms;

    public sealed partial class frmOPUS : OPUS.UI.General.frmBase
    {
        private void InitializeComponentPart2()
        {
            mnuTrygdeKassen.DropDownItems.AddRange(new ToolStripItem[] { mnuStonadBidrag, mnuYrkesskade, mnuSkjemaTandbhdl, mnuSkjemaTandbhdl08, mnuSkjemaTandbhdl09, mnuSkjemaTandbhdl13, mnuSkjemaTandbhdl14, mnuSkjemaTandbhdl15, mnuSkjemaTandbhdl16, mnuSkjemaTandbhdl17, mnuSkjemaTandbhdl18, mnuSkjemaTandbhdl19, mnuSkjemaTandbhdl20, mnuSkjemaTandbhdl21, mnuSkjemaTandbhdl22, mnuRegningTandbhl, mnuRegningKjeveOrt, mnuSamleregningTrygdekontor, mnuSamleregningTrygdekontor08, mnuSamleregningTrygdekontor09, mnuSamleregningTrygdekontor13, mnuSamleregningTrygdekontor14, mnuSamleregningTrygdekontor15, mnuSamleregningTrygdekontor16, mnuSamleregningTrygdekontor17, mnuSamleregningTrygdekontor18, mnuSamleregningTrygdekontor19, mnuSamleregningTrygdekontor20, mnuSamleregningTrygdekontor21, mnuSamleregningTrygdekontor22 });
            mnuTrygdeKassen.Name = "mnuTrygdeKassen";
            mnuTrygdeKassen.Size = new System.Drawing.Size(215, 22);
            mnuTrygdeKassen.Text = "Skjema &trygdekassen";
            mnuTrygdeKassen.Visible = false;
            // 
            // mnuStonadBidrag
            // 
            mnuStonadBidrag.Name = "mnuStonadBidrag";
            mnuStonadBidrag.Size = new System.Drawing.Size(344, 22);
            mnuStonadBidrag.Text = "Søknad om &stønad/bidrag IA 05-22.10";
            mnuStonadBidrag.Click += new System.EventHandler(mnuStonadBidrag_Click);
            // 
            // mnuYrkesskade
            // 
            mnuYrkesskade.Name = "mnuYrkesskade";
            mnuYrkesskade.Size = new System.Drawing.Size(344, 22);
            mnuYrkesskade.Text = "Tannlegeerklæring ved &yrkesskade IA 13-00.08";
            mnuYrkesskade.Click += new System.EventHandler(mnuYrkesskade_Click);
            // 
            // mnuSkjemaTandbhdl
            // 
            mnuSkjemaTandbhdl.Name = "mnuSkjemaTandbhdl";
            mnuSkjemaTandbhdl.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl.Text = "Skjema for tannbehandling IA 05-06.&12";
            mnuSkjemaTandbhdl.Click += new System.EventHandler(mnuSkjemaTandbhdl_Click);
            // 
            // mnuSkjemaTandbhdl08
            // 
            mnuSkjemaTandbhdl08.Name = "mnuSkjemaTandbhdl08";
            mnuSkjemaTandbhdl08.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl08.Text = "Skjema for tannbehandling IA 05-06.&20";
            mnuSkjemaTandbhdl08.Click += new System.EventHandler(mnuSkjemaTandbhdl08_Click);
            // 
            // mnuSkjemaTandbhdl09
            // 
            mnuSkjemaTandbhdl09.Name = "mnuSkjemaTandbhdl09";
            mnuSkjemaTandbhdl09.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl09.Text = "Skjema for tannbehandling IA 05-06.20 (200&9)";
            mnuSkjemaTandbhdl09.Click += new System.EventHandler(mnuSkjemaTandbhdl09_Click);
            // 
            // mnuSkjemaTandbhdl13
            // 
            mnuSkjemaTandbhdl13.Name = "mnuSkjemaTandbhdl13";
            mnuSkjemaTandbhdl13.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl13.Text = "Skjema for tannbehandling IA 05-06.20 (2013)";
            mnuSkjemaTandbhdl13.Click += new System.EventHandler(mnuSkjemaTandbhdl13_Click);
            // 
            // mnuSkjemaTandbhdl14
            // 
            mnuSkjemaTandbhdl14.Name = "mnuSkjemaTandbhdl14";
            mnuSkjemaTandbhdl14.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl14.Text = "Skjema for tannbehandling IA 05-06.20 (2014)";
            mnuSkjemaTandbhdl14.Click += new System.EventHandler(this.mnuSkjemaTandbhdl14_Click);
            // 
            // mnuSkjemaTandbhdl15
            // 
            mnuSkjemaTandbhdl15.Name = "mnuSkjemaTandbhdl15";
            mnuSkjemaTandbhdl15.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl15.Text = "Skjema for tannbehandling IA 05-06.20 (2015)";
            mnuSkjemaTandbhdl15.Click += new System.EventHandler(mnuSkjemaTandbhdl15_Click);
            // 
            // mnuSkjemaTandbhdl16
            // 
            mnuSkjemaTandbhdl16.Name = "mnuSkjemaTandbhdl16";
            mnuSkjemaTandbhdl16.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl16.Text = "Skjema for tannbehandling IA 05-06.20 (2016)";
            mnuSkjemaTandbhdl16.Click += new System.EventHandler(mnuSkjemaTandbhdl16_Click);
            // 
            // mnuSkjemaTandbhdl17
            // 
            mnuSkjemaTandbhdl17.Name = "mnuSkjemaTandbhdl17";
            mnuSkjemaTandbhdl17.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl17.Text = "Skjema for tannbehandling IA 05-06.20 (2017)";
            mnuSkjemaTandbhdl17.Click += new System.EventHandler(mnuSkjemaTandbhdl17_Click);
            // 
            // mnuSkjemaTandbhdl18
            // 
            mnuSkjemaTandbhdl18.Name = "mnuSkjemaTandbhdl18";
            mnuSkjemaTandbhdl18.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl18.Text = "Skjema for tannbehandling IA 05-06.20 (2018)";
            mnuSkjemaTandbhdl18.Click += new System.EventHandler(mnuSkjemaTandbhdl18_Click);
            // 
            // mnuSkjemaTandbhdl19
            // 
            mnuSkjemaTandbhdl19.Name = "mnuSkjemaTandbhdl19";
            mnuSkjemaTandbhdl19.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl19.Text = "Skjema for tannbehandling IA 05-06.20 (2019)";
            mnuSkjemaTandbhdl19.Click += new System.EventHandler(mnuSkjemaTandbhdl19_Click);
            // 
            // mnuSkjemaTandbhdl20
            // 
            mnuSkjemaTandbhdl20.Name = "mnuSkjemaTandbhdl20";
            mnuSkjemaTandbhdl20.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl20.Text = "Skjema for tannbehandling IA 05-06.20 (2020)";
            mnuSkjemaTandbhdl20.Click += new System.EventHandler(mnuSkjemaTandbhdl20_Click);
            // 
            // mnuSkjemaTandbhdl21
            // 
            mnuSkjemaTandbhdl21.Name = "mnuSkjemaTandbhdl21";
            mnuSkjemaTandbhdl21.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl21.Text = "Skjema for tannbehandling IA 05-06.20 (2021)";
            mnuSkjemaTandbhdl21.Click += new System.EventHandler(mnuSkjemaTandbhdl21_Click);
            // 
            // mnuSkjemaTandbhdl22
            // 
            mnuSkjemaTandbhdl22.Name = "mnuSkjemaTandbhdl22";
            mnuSkjemaTandbhdl22.Size = new System.Drawing.Size(344, 22);
            mnuSkjemaTandbhdl22.Text = "Skjema for tannbehandling IA 05-06.20 (2022-2023)";
            mnuSkjemaTandbhdl22.Click += new System.EventHandler(mnuSkjemaTandbhdl22_Click);
            // 
            // mnuRegningTandbhl
            // 
            mnuRegningTandbhl.Name = "mnuRegningTandbhl";
            mnuRegningTandbhl.Size = new System.Drawing.Size(344, 22);
            mnuRegningTandbhl.Text = "Regning &tannbehandling IA 05-06.14";
            mnuRegningTandbhl.Click += new System.EventHandler(mnuRegningTandbhl_Click);
            // 
            // mnuRegningKjeveOrt
            // 
            mnuRegningKjeveOrt.Name = "mnuRegningKjeveOrt";
            mnuRegningKjeveOrt.Size = new System.Drawing.Size(344, 22);
            mnuRegningKjeveOrt.Text = "Regning &kjeveortopedi IA 05-06.16";
            mnuRegningKjeveOrt.Click += new System.EventHandler(mnuRegningKjeveOrt_Click);
            // 
            // mnuSamleregningTrygdekontor
            // 
            mnuSamleregningTrygdekontor.Name = "mnuSamleregningTrygdekontor";
            mnuSamleregningTrygdekontor.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor.Text = "Samleregning trygdekontor IA 05-06.1&8";
            mnuSamleregningTrygdekontor.Click += new System.EventHandler(mnuSamleregningTrygdekontor_Click);
            // 
            // mnuSamleregningTrygdekontor08
            // 
            mnuSamleregningTrygdekontor08.Name = "mnuSamleregningTrygdekontor08";
            mnuSamleregningTrygdekontor08.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor08.Text = "Samleregning trygdekontor IA 05-0&6.22";
            mnuSamleregningTrygdekontor08.Click += new System.EventHandler(mnuSamleregningTrygdekontor08_Click);
            // 
            // mnuSamleregningTrygdekontor09
            // 
            mnuSamleregningTrygdekontor09.Name = "mnuSamleregningTrygdekontor09";
            mnuSamleregningTrygdekontor09.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor09.Text = "Samleregning trygdekontor IA 0&5-06.22 (2009)";
            mnuSamleregningTrygdekontor09.Click += new System.EventHandler(mnuSamleregningTrygdekontor09_Click);
            // 
            // mnuSamleregningTrygdekontor13
            // 
            mnuSamleregningTrygdekontor13.Name = "mnuSamleregningTrygdekontor13";
            mnuSamleregningTrygdekontor13.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor13.Text = "Samleregning trygdekontor IA 05-06.22 (2013)";
            mnuSamleregningTrygdekontor13.Click += new System.EventHandler(mnuSamleregningTrygdekontor13_Click);
            // 
            // mnuSamleregningTrygdekontor14
            // 
            mnuSamleregningTrygdekontor14.Name = "mnuSamleregningTrygdekontor14";
            mnuSamleregningTrygdekontor14.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor14.Text = "Samleregning trygdekontor IA 05-06.22 (2014)";
            mnuSamleregningTrygdekontor14.Click += new System.EventHandler(this.mnuSamleregningTrygdekontor14_Click);
            // 
            // mnuSamleregningTrygdekontor15
            // 
            mnuSamleregningTrygdekontor15.Name = "mnuSamleregningTrygdekontor15";
            mnuSamleregningTrygdekontor15.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor15.Text = "Samleregning trygdekontor IA 05-06.22 (2015)";
            mnuSamleregningTrygdekontor15.Click += new System.EventHandler(mnuSamleregningTrygdekontor15_Click);
            // 
            // mnuSamleregningTrygdekontor16
            // 
            mnuSamleregningTrygdekontor16.Name = "mnuSamleregningTrygdekontor16";
            mnuSamleregningTrygdekontor16.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor16.Text = "Samleregning trygdekontor IA 05-06.22 (2016)";
            mnuSamleregningTrygdekontor16.Click += new System.EventHandler(mnuSamleregningTrygdekontor16_Click);
            // 
            // mnuSamleregningTrygdekontor17
            // 
            mnuSamleregningTrygdekontor17.Name = "mnuSamleregningTrygdekontor17";
            mnuSamleregningTrygdekontor17.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor17.Text = "Samleregning trygdekontor IA 05-06.22 (2017)";
            mnuSamleregningTrygdekontor17.Click += new System.EventHandler(mnuSamleregningTrygdekontor17_Click);
            // 
            // mnuSamleregningTrygdekontor18
            // 
            mnuSamleregningTrygdekontor18.Name = "mnuSamleregningTrygdekontor18";
            mnuSamleregningTrygdekontor18.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor18.Text = "Samleregning trygdekontor IA 05-06.22 (2018)";
            mnuSamleregningTrygdekontor18.Click += new System.EventHandler(mnuSamleregningTrygdekontor18_Click);
            // 
            // mnuSamleregningTrygdekontor19
            // 
            mnuSamleregningTrygdekontor19.Name = "mnuSamleregningTrygdekontor19";
            mnuSamleregningTrygdekontor19.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor19.Text = "Samleregning trygdekontor IA 05-06.22 (2019)";
            mnuSamleregningTrygdekontor19.Click += new System.EventHandler(mnuSamleregningTrygdekontor19_Click);
            // 
            // mnuSamleregningTrygdekontor20
            // 
            mnuSamleregningTrygdekontor20.Name = "mnuSamleregningTrygdekontor20";
            mnuSamleregningTrygdekontor20.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor20.Text = "Samleregning trygdekontor IA 05-06.22 (2020)";
            mnuSamleregningTrygdekontor20.Click += new System.EventHandler(mnuSamleregningTrygdekontor20_Click);
            // 
            // mnuSamleregningTrygdekontor21
            // 
            mnuSamleregningTrygdekontor21.Name = "mnuSamleregningTrygdekontor21";
            mnuSamleregningTrygdekontor21.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor21.Text = "Samleregning trygdekontor IA 05-06.22 (2021)";
            mnuSamleregningTrygdekontor21.Click += new System.EventHandler(mnuSamleregningTrygdekontor21_Click);
            // 
            // mnuSamleregningTrygdekontor22
            // 
            mnuSamleregningTrygdekontor22.Name = "mnuSamleregningTrygdekontor22";
            mnuSamleregningTrygdekontor22.Size = new System.Drawing.Size(344, 22);
            mnuSamleregningTrygdekontor22.Text = "Samleregning trygdekontor IA 05-06.22 (2022-2023)";
            mnuSamleregningTrygdekontor22.Click += new System.EventHandler(mnuSamleregningTrygdekontor22_Click);
            // 
            // mnuNSBClaim
            // 
            mnuNSBClaim.Name = "mnuNSBClaim";
            mnuNSBClaim.Size = new System.Drawing.Size(215, 22);
            mnuNSBClaim.Text = "Refusjonsskjema &NSB";
            mnuNSBClaim.Visible = false;
            mnuNSBClaim.Click += new System.EventHandler(mnuNSBClaim_Click);
            // 
            // mnuLabInstruction
            // 
            mnuLabInstruction.Name = "mnuLabInstruction";
            mnuLabInstruction.Size = new System.Drawing.Size(215, 22);
            mnuLabInstruction.Text = "Lab Instruction";
            mnuLabInstruction.Visible = false;
            // 
            // mnuAppointmentCard
            // 
            mnuAppointmentCard.DropDownItems.AddRange(new ToolStripItem[] { mnuNewPrint, mnuBatchPrint });
            mnuAppointmentCard.Name = "mnuAppointmentCard";
            mnuAppointmentCard.Size = new System.Drawing.Size(215, 22);
            mnuAppointmentCard.Text = "Appointment Card";
            mnuAppointmentCard.Click += new System.EventHandler(mnuAppointmentCard_Click);
            // 
            // mnuNewPrint
            // 
            mnuNewPrint.Name = "mnuNewPrint";
            mnuNewPrint.Size = new System.Drawing.Size(132, 22);
            mnuNewPrint.Text = "New print";
            mnuNewPrint.Click += new System.EventHandler(mnuNewPrint_Click);
            // 
            // mnuBatchPrint
            // 
            mnuBatchPrint.Name = "mnuBatchPrint";
            mnuBatchPrint.Size = new System.Drawing.Size(132, 22);
            mnuBatchPrint.Text = "Batch print";
            mnuBatchPrint.Click += new System.EventHandler(mnuBatchPrint_Click);
            // 
            // mnuEmptyHealthDeclaration
            // 
            mnuEmptyHealthDeclaration.Name = "mnuEmptyHealthDeclaration";
            mnuEmptyHealthDeclaration.Size = new System.Drawing.Size(215, 22);
            mnuEmptyHealthDeclaration.Text = "Empty Health Declaration";
            mnuEmptyHealthDeclaration.Click += new System.EventHandler(mnuEmptyHealthDeclaration_Click);

            //
            // mnuPrintoutLabels:
            //
            this.mnuPrintoutLabels.Name = "mnuPrintoutLabels";
            this.mnuPrintoutLabels.Size = new System.Drawing.Size(215, 22);
            this.mnuPrintoutLabels.Text = "Printout labels";
            this.mnuPrintoutLabels.Click += new System.EventHandler(this.menuPrintoutLabels_Click);
            this.mnuPrintoutLabels.Visible = false;

            //
            // mnuAppointmentBook2
            //
            this.mnuAppointmentBook2.Name = "mnuAppointmentBook2";
            this.mnuAppointmentBook2.Size = new System.Drawing.Size(215, 22);
            this.mnuAppointmentBook2.Text = "Appointment Book";
            //
            // mnuInvoices
            //
            this.mnuInvoices.Name = "mnuInvoices";
            this.mnuInvoices.Size = new System.Drawing.Size(215, 22);
            this.mnuInvoices.Text = "Invoices";
            this.mnuInvoices.Click += new System.EventHandler(this.mnuInvoices_Click);
            //
            // toolStripSeparator7
            //
            this.toolStripSeparator7.Name = "toolStripSeparator7";
            this.toolStripSeparator7.Size = new System.Drawing.Size(212, 6);
            //
            // mnuPrintScreen
            //
            this.mnuPrintScreen.Name = "mnuPrintScreen";
            this.mnuPrintScreen.ShortcutKeys = Keys.S | Keys.Control;
            this.mnuPrintScreen.Size = new System.Drawing.Size(215, 22);
            this.mnuPrintScreen.Text = "Print Screen ";
            this.mnuPrintScreen.Click += new System.EventHandler(this.mnuPrintScreen_Click);
            //
            // toolStripSeparator3
            //
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(212, 6);
            this.toolStripSeparator3.Visible = false;
            //
            // Iceland Sick Forms
            // 
            this.mnuIcelandSickFormsAndCertificates.DropDownItems.AddRange(new ToolStripItem[] {
                          this.mnuIcelandInjuryCertificate,
                          this.mnuIcelandChangeOfApprovedApplication,
                          this.mnuIcelandInquiriesToSjukra,
                          this.mnuIcelandConfirmationOfJawProsthesisSurgery,
                          this.mnuIcelandReimbursementOfDentalCosts,
                          this.mnuIcelandReimbursementOfOrthodonticCosts,
                          this.mnuIcelandParticipationInDentalCosts,
                          this.mnuIcelandRegistrationInCustomerRegister,
                          this.mnuIcelandAdditionalRegistrationInRegister,
                          this.mnuIcelandAgreementBetweenSjukraAndUser});
            this.mnuIcelandSickFormsAndCertificates.Name = "mnuIcelandSickFormsAndCertificates";
            this.mnuIcelandSickFormsAndCertificates.Size = new System.Drawing.Size(215, 22);
            this.mnuIcelandSickFormsAndCertificates.Text = "Iceland Sick Forms";
            this.mnuIcelandSickFormsAndCertificates.Visible = false;
            // 
            // mnuIcelandInjuryCertificate
            // 
            this.mnuIcelandInjuryCertificate.Name = "mnuIcelandInjuryCertificate";
            this.mnuIcelandInjuryCertificate.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandInjuryCertificate.Text = "1 Iceland Injury certificate";
            this.mnuIcelandInjuryCertificate.Click += new System.EventHandler(this.mnuIcelandInjuryCertificate_Click);
            // 
            // mnuIcelandChangeOfApprovedApplication
            // 
            this.mnuIcelandChangeOfApprovedApplication.Name = "mnuIcelandChangeOfApprovedApplication";
            this.mnuIcelandChangeOfApprovedApplication.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandChangeOfApprovedApplication.Text = "2 Iceland Change of approved application";
            this.mnuIcelandChangeOfApprovedApplication.Click += new System.EventHandler(this.mnuIcelandChangeOfApprovedApplication_Click);
            // 
            // mnuIcelandInquiriesToSjukra
            // 
            this.mnuIcelandInquiriesToSjukra.Name = "mnuIcelandInquiriesToSjukra";
            this.mnuIcelandInquiriesToSjukra.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandInquiriesToSjukra.Text = "3 Iceland Inquiries to Sjukra";
            this.mnuIcelandInquiriesToSjukra.Click += new System.EventHandler(this.mnuIcelandInquiriesToSjukra_Click);
            // 
            // mnuIcelandConfirmationOfJawProsthesisSurgery
            // 
            this.mnuIcelandConfirmationOfJawProsthesisSurgery.Name = "mnuIcelandConfirmationOfJawProsthesisSurgery";
            this.mnuIcelandConfirmationOfJawProsthesisSurgery.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandConfirmationOfJawProsthesisSurgery.Text = "4 Iceland Confirmation of jaw prosthesis surgery";
            this.mnuIcelandConfirmationOfJawProsthesisSurgery.Click += new System.EventHandler(this.mnuIcelandConfirmationOfJawProsthesisSurgery_Click);
            // 
            // mnuIcelandReimbursementOfDentalCosts
            // 
            this.mnuIcelandReimbursementOfDentalCosts.Name = "mnuIcelandReimbursementOfDentalCosts";
            this.mnuIcelandReimbursementOfDentalCosts.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandReimbursementOfDentalCosts.Text = "5 Iceland Reimbursement of dental costs";
            this.mnuIcelandReimbursementOfDentalCosts.Click += new System.EventHandler(this.mnuIcelandReimbursementOfDentalCosts_Click);
            // 
            // mnuIcelandReimbursementOfOrthodonticCosts
            // 
            this.mnuIcelandReimbursementOfOrthodonticCosts.Name = "mnuIcelandReimbursementOfOrthodonticCosts";
            this.mnuIcelandReimbursementOfOrthodonticCosts.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandReimbursementOfOrthodonticCosts.Text = "6 Iceland Reimbursement of orthodontic costs";
            this.mnuIcelandReimbursementOfOrthodonticCosts.Click += new System.EventHandler(this.mnuIcelandReimbursementOfOrthodonticCosts_Click);
            // 
            // mnuIcelandParticipationInDentalCosts
            // 
            this.mnuIcelandParticipationInDentalCosts.Name = "mnuIcelandParticipationInDentalCosts";
            this.mnuIcelandParticipationInDentalCosts.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandParticipationInDentalCosts.Text = "7 Iceland Participation in dental costs";
            this.mnuIcelandParticipationInDentalCosts.Click += new System.EventHandler(this.mnuIcelandParticipationInDentalCosts_Click);
            // 
            // mnuIcelandRegistrationInCustomerRegister
            // 
            this.mnuIcelandRegistrationInCustomerRegister.Name = "mnuIcelandRegistrationInCustomerRegister";
            this.mnuIcelandRegistrationInCustomerRegister.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandRegistrationInCustomerRegister.Text = "8 Iceland Registration in customer register";
            this.mnuIcelandRegistrationInCustomerRegister.Click += new System.EventHandler(this.mnuIcelandRegistrationInCustomerRegister_Click);
            // 
            // mnuIcelandAdditionalRegistrationInRegister
            // 
            this.mnuIcelandAdditionalRegistrationInRegister.Name = "mnuIcelandAdditionalRegistrationInRegister";
            this.mnuIcelandAdditionalRegistrationInRegister.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandAdditionalRegistrationInRegister.Text = "9 Iceland Additional registration in customer register";
            this.mnuIcelandAdditionalRegistrationInRegister.Click += new System.EventHandler(this.mnuIcelandAdditionalRegistrationInRegister_Click);
            // 
            // mnuIcelandAgreementBetweenSjukraAndUser
            // 
            this.mnuIcelandAgreementBetweenSjukraAndUser.Name = "mnuIcelandAgreementBetweenSjukraAndUser";
            this.mnuIcelandAgreementBetweenSjukraAndUser.Size = new System.Drawing.Size(350, 22);
            this.mnuIcelandAgreementBetweenSjukraAndUser.Text = "10 Iceland Agreement between Sjukra and user";
            this.mnuIcelandAgreementBetweenSjukraAndUser.Click += new System.EventHandler(this.mnuIcelandAgreementBetweenSjukraAndUser_Click);

            #region menuPatient
            //
            // menuPatient
            //
            this.menuPatient.DropDownItems.AddRange(new ToolStripItem[] {
                            this.mnuStatus,
                            this.mnuRecallData,
                            this.mnuSendSMS1,
                            this.mnuAppointments,
                            this.mnuPatientWaitingList,
                            this.mnuImpressionTrays,
                            this.mnuLastCheckUps,
                            this.mnuNotes,
                            this.mnuHealthDeclaration2,
                            this.mnuDeletedPeriodonticsCharts,
                            this.mnuTextRecord,
                            this.mnuPatientLockDentalRecord,
                            this.toolStripSeparator4});
            this.menuPatient.Name = "menuPatient";
            this.menuPatient.Size = new Size(56, 20);
            this.menuPatient.Text = "Patient";
            this.menuPatient.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            //
            // mnuStatus
            //
            this.mnuStatus.Name = "mnuStatus";
            this.mnuStatus.Size = new System.Drawing.Size(218, 22);
            this.mnuStatus.Text = "Stat&us";
            this.mnuStatus.Visible = false;
            //
            // mnuRecallData
            //
            this.mnuRecallData.Name = "mnuRecallData";
            this.mnuRecallData.Size = new System.Drawing.Size(218, 22);
            this.mnuRecallData.Text = "Recall Data";
            this.mnuRecallData.Click += new System.EventHandler(this._cmdRecall_Click);
            //
            // mnuSendSMS1
            // 
            this.mnuSendSMS1.Name = "mnuSendSMS1";
            this.mnuSendSMS1.ShortcutKeys = Keys.M | Keys.Control;
            this.mnuSendSMS1.Size = new System.Drawing.Size(218, 22);
            this.mnuSendSMS1.Text = "Send SMS";
            this.mnuSendSMS1.Visible = false;
            this.mnuSendSMS1.Click += new System.EventHandler(this.mnuSendSMS1_Click);
            //
            // mnuAppointments
            //
            this.mnuAppointments.Name = "mnuAppointments";
            this.mnuAppointments.Size = new System.Drawing.Size(218, 22);
            this.mnuAppointments.Text = "Appointments";
            this.mnuAppointments.Click += new System.EventHandler(this.mnuAppointments_Click);
            //
            // mnuPatientWaitingList
            //
            this.mnuPatientWaitingList.Name = "mnuPatientWaitingList";
            this.mnuPatientWaitingList.Size = new System.Drawing.Size(218, 22);
            this.mnuPatientWaitingList.Text = "Waiting List";
            this.mnuPatientWaitingList.Click += new System.EventHandler(this.mnuPatientWaitingList_Click);
            //
            // mnuImpressionTrays
            //
            this.mnuImpressionTrays.Name = "mnuImpressionTrays";
            this.mnuImpressionTrays.Size = new System.Drawing.Size(218, 22);
            this.mnuImpressionTrays.Text = "Impression-Trays";
            this.mnuImpressionTrays.Click += new System.EventHandler(this.mnuImpressionTrays_Click);
            //
            // mnuLastCheckUps
            //
            this.mnuLastCheckUps.Name = "mnuLastCheckUps";
            this.mnuLastCheckUps.Size = new System.Drawing.Size(218, 22);
            this.mnuLastCheckUps.Text = "Last Check-ups";
            this.mnuLastCheckUps.Click += new System.EventHandler(this.mnuLastCheckUps_Click);
            //
            // mnuNotes
            //
            this.mnuNotes.Name = "mnuNotes";
            this.mnuNotes.Size = new System.Drawing.Size(218, 22);
            this.mnuNotes.Text = "Notes";
            this.mnuNotes.Click += new System.EventHandler(this.mnuNotes_Click);
            //
            // mnuHealthDeclaration2
            //
            this.mnuHealthDeclaration2.Name = "mnuHealthDeclaration2";
            this.mnuHealthDeclaration2.Size = new System.Drawing.Size(218, 22);
            this.mnuHealthDeclaration2.Text = "Health Declaration";
            this.mnuHealthDeclaration2.Click += new System.EventHandler(this.mnuHealthDeclaration2_Click);
            //
            // mnuDeletedPeriodonticsCharts
            //
            this.mnuDeletedPeriodonticsCharts.Name = "mnuDeletedPeriodonticsCharts";
            this.mnuDeletedPeriodonticsCharts.Size = new System.Drawing.Size(218, 22);
            this.mnuDeletedPeriodonticsCharts.Text = "Deleted periodontics charts";
            this.mnuDeletedPeriodonticsCharts.Click += new System.EventHandler(this.mnuDeletedPeriodonticsCharts_Click);
            //
            // mnuTextRecord
            //
            this.mnuTextRecord.Name = "mnuTextRecord";
            this.mnuTextRecord.ShortcutKeys = Keys.U | Keys.Control;
            this.mnuTextRecord.Size = new System.Drawing.Size(218, 22);
            this.mnuTextRecord.Text = "Text Record";
            this.mnuTextRecord.Click += new System.EventHandler(this.mnuTextRecord_Click);
            //
            // mnuPatientLockDentalRecord
            //
            this.mnuPatientLockDentalRecord.Name = "mnuPatientLockDentalRecord";
            this.mnuPatientLockDentalRecord.Size = new System.Drawing.Size(218, 22);
            this.mnuPatientLockDentalRecord.Text = "Lock Patient Record";
            this.mnuPatientLockDentalRecord.Click += new System.EventHandler(this.mnuPatientLockDentalRecord_Click);
            //
            // toolStripSeparator4
            //
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(215, 6);
            #endregion menuPatient


            #region menuReports
            // 
            // menuReports
            // 
            menuReports.DropDownItems.AddRange(new ToolStripItem[] { mnuArchiveList, menuWatchList, mnuStatistics, toolStripSeparator8, mnuDRStatistic, mnuPatientStatistics, mnuPatientLoyalty, mnuOralHealth, mnuSNOMED, mnuAppointmentStatistics, mnuPivotReports, mnuDeviationStatistics, mnuChildrenDentalCareStatistics, mnuPerioStatistics, toolStripSeparator9, mnuSubscription, mnuChildrensDentalCare, mnuRecieptsInvoices, mnuRefEpi, mnuTannlegevakt, mnuActivityEventLog, mnuAuthorizationAssignment, menuEmailList, menuSMSList, mnuEdifactListeKvittering, hELFOApplikasjonskvitteringerToolStripMenuItem, mnuTannlegevakten, mnuEconomicSchedularStatistics, mnuPatientCategoryStatistics, mnuChildAllowanceReport });
            menuReports.Name = "menuReports";
            menuReports.Size = new Size(59, 20);
            menuReports.Text = "Reports";
            menuReports.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);

            // mnuArchiveList
            //
            this.mnuArchiveList.Name = "mnuArchiveList";
            this.mnuArchiveList.ShortcutKeys = Keys.L | Keys.Control;
            this.mnuArchiveList.Size = new System.Drawing.Size(238, 22);
            this.mnuArchiveList.Text = "Archive listing";
            this.mnuArchiveList.Click += new System.EventHandler(this.mnuArchiveList_Click);
            // 
            // menuWatchList
            // 
            menuWatchList.DropDownItems.AddRange(new ToolStripItem[] { mnuWatchListAll, toolStripSeparator1, mnuAbsenteeAppmnts, mnuCancelledAppmnts, mnuWatchListWaitingList, mnuQCS, mnuPlannedTreatment });
            menuWatchList.Name = "menuWatchList";
            menuWatchList.Size = new System.Drawing.Size(238, 22);
            menuWatchList.Text = "Watch list";
            // 
            // mnuWatchListAll
            // 
            mnuWatchListAll.Name = "mnuWatchListAll";
            mnuWatchListAll.Size = new System.Drawing.Size(181, 22);
            mnuWatchListAll.Text = "All";
            mnuWatchListAll.Click += new System.EventHandler(this.mnuWatchListAll_Click);
            // 
            // toolStripSeparator1
            // 
            toolStripSeparator1.Name = "toolStripSeparator1";
            toolStripSeparator1.Size = new System.Drawing.Size(178, 6);
            // 
            // mnuAbsenteeAppmnts
            // 
            mnuAbsenteeAppmnts.Name = "mnuAbsenteeAppmnts";
            mnuAbsenteeAppmnts.Size = new System.Drawing.Size(181, 22);
            mnuAbsenteeAppmnts.Text = "Absentee Appmnts.";
            mnuAbsenteeAppmnts.Click += new System.EventHandler(this.mnuAbsenteeAppmnts_Click);
            // 
            // mnuCancelledAppmnts
            // 
            mnuCancelledAppmnts.Name = "mnuCancelledAppmnts";
            mnuCancelledAppmnts.Size = new System.Drawing.Size(181, 22);
            mnuCancelledAppmnts.Text = "Cancelled Appmnts.";
            mnuCancelledAppmnts.Click += new System.EventHandler(this.mnuCancelledAppmnts_Click);
            // 
            // mnuWatchListWaitingList
            // 
            mnuWatchListWaitingList.Name = "mnuWatchListWaitingList";
            mnuWatchListWaitingList.Size = new System.Drawing.Size(181, 22);
            mnuWatchListWaitingList.Text = "Waiting List";
            mnuWatchListWaitingList.Click += new System.EventHandler(this.mnuWatchListWaitingList_Click);
            // 
            // mnuQCS
            // 
            mnuQCS.Name = "mnuQCS";
            mnuQCS.Size = new System.Drawing.Size(181, 22);
            mnuQCS.Text = "QCS";
            mnuQCS.Click += new System.EventHandler(this.mnuQCS_Click);
            // 
            // mnuPlannedTreatment
            // 
            mnuPlannedTreatment.Name = "mnuPlannedTreatment";
            mnuPlannedTreatment.Size = new System.Drawing.Size(181, 22);
            mnuPlannedTreatment.Text = "Planned treatment";
            mnuPlannedTreatment.Click += new System.EventHandler(mnuPlannedTreatment_Click);
            // 
            // mnuStatistics
            // 
            mnuStatistics.DropDownItems.AddRange(new ToolStripItem[] { mnuWaitingListStatistics });
            mnuStatistics.Name = "mnuStatistics";
            mnuStatistics.Size = new System.Drawing.Size(238, 22);
            mnuStatistics.Text = "Statistics";
            // 
            // mnuWaitingListStatistics
            // 
            mnuWaitingListStatistics.Name = "mnuWaitingListStatistics";
            mnuWaitingListStatistics.Size = new System.Drawing.Size(177, 22);
            mnuWaitingListStatistics.Text = "Absentee/Canceled";
            mnuWaitingListStatistics.Click += new System.EventHandler(this.mnuAbsenteeCanceled_Click);
            // 
            // toolStripSeparator8
            // 
            toolStripSeparator8.Name = "toolStripSeparator8";
            toolStripSeparator8.Size = new System.Drawing.Size(235, 6);
            // 
            // mnuDRStatistic
            // 
            mnuDRStatistic.Name = "mnuDRStatistic";
            mnuDRStatistic.Size = new System.Drawing.Size(238, 22);
            mnuDRStatistic.Text = "Dental Record Statistics";
            mnuDRStatistic.Click += new System.EventHandler(this.mnuDRStatistic_Click);
            // 
            // mnuPatientStatistics
            // 
            mnuPatientStatistics.Name = "mnuPatientStatistics";
            mnuPatientStatistics.Size = new System.Drawing.Size(238, 22);
            mnuPatientStatistics.Text = "Patient Statistics";
            mnuPatientStatistics.Click += new System.EventHandler(this.mnuPatientStatistics_Click);
            // 
            // mnuPatientLoyalty
            // 
            mnuPatientLoyalty.Name = "mnuPatientLoyalty";
            mnuPatientLoyalty.Size = new System.Drawing.Size(238, 22);
            mnuPatientLoyalty.Text = "Patient Loyalty";
            mnuPatientLoyalty.Click += new System.EventHandler(this.mnuPatientLoyalty_Click);
            // 
            // mnuOralHealth
            // 
            mnuOralHealth.Name = "mnuOralHealth";
            mnuOralHealth.Size = new System.Drawing.Size(238, 22);
            mnuOralHealth.Text = "Oral Health";
            mnuOralHealth.Visible = false;
            mnuOralHealth.Click += new System.EventHandler(this.mnuOralHealth_Click);
            // 
            // mnuSNOMED
            // 
            mnuSNOMED.Name = "mnuSNOMED";
            mnuSNOMED.Size = new System.Drawing.Size(238, 22);
            mnuSNOMED.Text = "SNOMED";
            mnuSNOMED.Visible = false;
            mnuSNOMED.Click += new System.EventHandler(this.mnuSNOMED_Click);
            //
            // mnuAppointmentStatistics
            //
            this.mnuAppointmentStatistics.Name = "mnuAppointmentStatistics";
            this.mnuAppointmentStatistics.Size = new System.Drawing.Size(238, 22);
            this.mnuAppointmentStatistics.Text = "Appointment statistics";
            this.mnuAppointmentStatistics.Click += new System.EventHandler(this.mnuAppointmentStatistics_Click);
            // 
            // mnuPivotReports
            // 
            mnuPivotReports.Name = "mnuPivotReports";
            mnuPivotReports.Size = new System.Drawing.Size(238, 22);
            mnuPivotReports.Text = "Pivot reports";
            mnuPivotReports.Click += new System.EventHandler(pivotReportsToolStripMenuItem_Click);
            // 
            // mnuDeviationStatistics
            // 
            mnuDeviationStatistics.Name = "mnuDeviationStatistics";
            mnuDeviationStatistics.Size = new System.Drawing.Size(238, 22);
            mnuDeviationStatistics.Text = "mnuDeviationStatistics";
            mnuDeviationStatistics.Click += new System.EventHandler(mnuDeviationStatistics_Click);
            // 
            // mnuChildrenDentalCareStatistics
            // 
            mnuChildrenDentalCareStatistics.Name = "mnuChildrenDentalCareStatistics";
            mnuChildrenDentalCareStatistics.Size = new System.Drawing.Size(238, 22);
            mnuChildrenDentalCareStatistics.Text = "Pedodontistatistik";
            mnuChildrenDentalCareStatistics.Visible = false;
            mnuChildrenDentalCareStatistics.Click += new System.EventHandler(mnuChildrenDentalCareStatistics_Click);
            // 
            // mnuPerioStatistics
            // 
            mnuPerioStatistics.Name = "mnuPerioStatistics";
            mnuPerioStatistics.Size = new System.Drawing.Size(238, 22);
            mnuPerioStatistics.Text = "Periostatistics";
            mnuPerioStatistics.Click += new System.EventHandler(mnuPerioStatistics_Click);
            // 
            // toolStripSeparator9
            // 
            toolStripSeparator9.Name = "toolStripSeparator9";
            toolStripSeparator9.Size = new System.Drawing.Size(235, 6);
            // 
            // mnuSubscription
            // 
            mnuSubscription.Name = "mnuSubscription";
            mnuSubscription.Size = new System.Drawing.Size(238, 22);
            mnuSubscription.Text = "Subscription";
            mnuSubscription.Visible = false;
            mnuSubscription.Click += new System.EventHandler(mnuSubscription_Click);
            // 
            // mnuChildrensDentalCare
            // 
            mnuChildrensDentalCare.Name = "mnuChildrensDentalCare";
            mnuChildrensDentalCare.Size = new System.Drawing.Size(238, 22);
            mnuChildrensDentalCare.Text = "Childrens Dental Care";
            mnuChildrensDentalCare.Visible = false;
            mnuChildrensDentalCare.Click += new System.EventHandler(mnuChildrensDentalCare_Click);
            // 
            // mnuRecieptsInvoices
            // 
            mnuRecieptsInvoices.Name = "mnuRecieptsInvoices";
            mnuRecieptsInvoices.Size = new System.Drawing.Size(238, 22);
            mnuRecieptsInvoices.Text = "Receipts/Invoices";
            mnuRecieptsInvoices.Click += new System.EventHandler(mnuRecieptsInvoices_Click);
            // 
            // mnuRefEpi
            // 
            mnuRefEpi.Name = "mnuRefEpi";
            mnuRefEpi.Size = new System.Drawing.Size(238, 22);
            mnuRefEpi.Text = "Referrals/Epicrises";
            mnuRefEpi.Click += new System.EventHandler(mnuRefEpi_Click);
            // 
            // mnuTannlegevakt
            // 
            mnuTannlegevakt.Name = "mnuTannlegevakt";
            mnuTannlegevakt.Size = new System.Drawing.Size(238, 22);
            mnuTannlegevakt.Text = "Tannlegevakt";
            mnuTannlegevakt.Visible = false;
            mnuTannlegevakt.Click += new System.EventHandler(mnuTannlegevakt_Click);
            // 
            // mnuActivityEventLog
            //
            this.mnuActivityEventLog.Name = "mnuActivityEventLog";
            this.mnuActivityEventLog.Size = new System.Drawing.Size(238, 22);
            this.mnuActivityEventLog.Text = "Activity Event Log";
            this.mnuActivityEventLog.Click += new System.EventHandler(this.mnuActivityEventLog_Click);
            // 
            // mnuAuthorizationAssignment
            // 
            this.mnuAuthorizationAssignment.Name = "mnuAuthorizationAssignment";
            this.mnuAuthorizationAssignment.Size = new System.Drawing.Size(238, 22);
            this.mnuAuthorizationAssignment.Text = "Authorization assignment";
            this.mnuAuthorizationAssignment.Click += new System.EventHandler(this.mnuAuthorizationAssignment_Click);
            //
            // menuEmailList
            //
            this.menuEmailList.DropDownItems.AddRange(new ToolStripItem[] { this.mnuEmailSent });
            this.menuEmailList.Name = "menuEmailList";
            this.menuEmailList.Size = new System.Drawing.Size(238, 22);
            this.menuEmailList.Text = "E-mail list";
            // 
            // mnuEmailSent
            //
            this.mnuEmailSent.Name = "mnuEmailSent";
            this.mnuEmailSent.Size = new System.Drawing.Size(97, 22);
            this.mnuEmailSent.Text = "Sent";
            this.mnuEmailSent.Click += new System.EventHandler(this.mnuEmailSent_Click);
            //
            // menuSMSList
            //
            this.menuSMSList.DropDownItems.AddRange(new ToolStripItem[] { mnuSent, mnuRecieved });
            this.menuSMSList.Name = "menuSMSList";
            this.menuSMSList.Size = new System.Drawing.Size(238, 22);
            this.menuSMSList.Text = "SMS list";
            this.menuSMSList.Visible = false;
            // 
            // mnuSent
            // 
            mnuSent.Name = "mnuSent";
            mnuSent.Size = new System.Drawing.Size(121, 22);
            mnuSent.Text = "Sent";
            mnuSent.Click += new System.EventHandler(this.mnuSent_Click);
            // 
            // mnuRecieved
            // 
            mnuRecieved.Name = "mnuRecieved";
            mnuRecieved.Size = new System.Drawing.Size(121, 22);
            mnuRecieved.Text = "Recieved";
            mnuRecieved.Click += new System.EventHandler(this.mnuRecieved_Click);

            //
            // mnuEdifactelisteKvittering
            //
            this.mnuEdifactListeKvittering.Name = "mnuEdifactListeKvittering";
            this.mnuEdifactListeKvittering.Size = new System.Drawing.Size(238, 22);
            this.mnuEdifactListeKvittering.Text = "Edifact liste kvittering";
            this.mnuEdifactListeKvittering.Visible = false;

            //
            // hELFOApplikasjonskvitteringerToolStripMenuItem
            //
            this.hELFOApplikasjonskvitteringerToolStripMenuItem.Name = "hELFOApplikasjonskvitteringerToolStripMenuItem";
            this.hELFOApplikasjonskvitteringerToolStripMenuItem.Size = new System.Drawing.Size(238, 22);
            this.hELFOApplikasjonskvitteringerToolStripMenuItem.Text = "HELFO applikasjonskvitteringer";
            this.hELFOApplikasjonskvitteringerToolStripMenuItem.Visible = false;
            this.hELFOApplikasjonskvitteringerToolStripMenuItem.Click += new System.EventHandler(hELFOApplikasjonskvitteringerToolStripMenuItem_Click);

            //
            // mnuTannlegevakten
            //
            this.mnuTannlegevakten.Name = "mnuTannlegevakten";
            this.mnuTannlegevakten.Size = new System.Drawing.Size(238, 22);
            this.mnuTannlegevakten.Text = "Tannlegevakten";
            this.mnuTannlegevakten.Visible = false;
            this.mnuTannlegevakten.Click += new System.EventHandler(mnuTannlegevakten_Click);

            //
            // mnuEconomicSchedularStatistics
            //
            this.mnuEconomicSchedularStatistics.Name = "mnuEconomicSchedularStatistics";
            this.mnuEconomicSchedularStatistics.Size = new System.Drawing.Size(238, 22);
            this.mnuEconomicSchedularStatistics.Text = "Ekonomisk tidboksstatistik";
            this.mnuEconomicSchedularStatistics.Click += new System.EventHandler(this.mnuEconomicSchedularStatistics_Click);

            //
            // mnuPatientCategoryStatistics
            //
            this.mnuPatientCategoryStatistics.Name = "mnuPatientCategoryStatistics";
            this.mnuPatientCategoryStatistics.Size = new System.Drawing.Size(238, 22);
            this.mnuPatientCategoryStatistics.Text = "Patientkategoristatistik";
            this.mnuPatientCategoryStatistics.Click += new System.EventHandler(this.mnuPatientCategoryStatistics_Click);

            //
            // mnuChildAllowanceReport
            //
            this.mnuChildAllowanceReport.Name = "mnuChildAllowanceReport";
            this.mnuChildAllowanceReport.Size = new System.Drawing.Size(238, 22);
            this.mnuChildAllowanceReport.Text = "Child allowance report";
            this.mnuChildAllowanceReport.Click += new System.EventHandler(this.mnuChildAllowanceReport_Click);
            #endregion menuReports

            #region menuTools
            // 
            // menuTools
            // 
            this.mnuTools.DropDownItems.AddRange(new ToolStripItem[] { this.mnuAutomaticRecall, this.mnuSendSMS2, this.mnuWordProcessor, this.mnuOpusMessenger, this.mnuAccountingSoftware, this.menuCorrection, this.mnuDigitalImaging, this.mnuCtakt, this.mnuDenTool, this.mnuDentiGroup2, this.mnuAnnouncement, this.menuImport, this.menuExport, this.mnuDatabaseConnections, this.mnuServiceFunctions, mnuAuthoritySystem, toolStripSeparator10, this.menuOptAllEmployees, this.menuOptActiveEmployee, this.menuThisWorkstation, this.menuOptActiveOffice, this.menuOptActiveEnterprise});
            this.mnuTools.Name = "mnuTools";
            this.mnuTools.Size = new System.Drawing.Size(48, 20);
            this.mnuTools.Text = "Tools";
            this.mnuTools.DropDownOpening += new System.EventHandler(this.menuCommon_DropDownOpening);
            // 
            // mnuAutomaticRecall
            // 
            this.mnuAutomaticRecall.Name = "mnuAutomaticRecall";
            this.mnuAutomaticRecall.Size = new Size(214, 22);
            this.mnuAutomaticRecall.Text = "Automatic Recall";
            this.mnuAutomaticRecall.Click += new System.EventHandler(this.mnuAutomaticRecall_Click);
            //
            // mnuSendSMS2
            //
            this.mnuSendSMS2.Name = "mnuSendSMS2";
            this.mnuSendSMS2.Size = new Size(214, 22);
            this.mnuSendSMS2.Text = "Send SMS";
            this.mnuSendSMS2.Visible = false;
            this.mnuSendSMS2.Click += new System.EventHandler(this.mnuSendSMS2_Click);
            //
            // mnuWordProcessor
            //
            this.mnuWordProcessor.Name = "mnuWordProcessor";
            this.mnuWordProcessor.Size = new Size(214, 22);
            this.mnuWordProcessor.Text = "Word Processor";
            this.mnuWordProcessor.Click += new System.EventHandler(this.mnuWordProcessor_Click);
            //
            // mnuOpusMessenger
            //
            this.mnuOpusMessenger.Name = "mnuOpusMessenger";
            this.mnuOpusMessenger.Size = new Size(214, 22);
            this.mnuOpusMessenger.Text = "OPUS Messenger";
            this.mnuOpusMessenger.Visible = false;
            this.mnuOpusMessenger.Click += new System.EventHandler(this.mnuOpusMessenger_Click);
            //
            // mnuAccountingSoftware
            //
            this.mnuAccountingSoftware.Name = "mnuAccountingSoftware";
            this.mnuAccountingSoftware.Size = new Size(214, 22);
            this.mnuAccountingSoftware.Text = "Accounting Software";
            this.mnuAccountingSoftware.Click += new System.EventHandler(mnuAccountingSoftware_Click);
            //
            // menuCorrection
            //
            this.menuCorrection.DropDownItems.AddRange(new ToolStripItem[] { mnuPatient });
            this.menuCorrection.Name = "menuCorrection";
            this.menuCorrection.Size = new Size(214, 22);
            this.menuCorrection.Text = "Correction";
            //
            // mnuPatient
            //
            this.mnuPatient.Name = "mnuPatient";
            this.mnuPatient.Size = new Size(111, 22);
            this.mnuPatient.Text = "Patient";
            this.mnuPatient.Click += new System.EventHandler(mnuPatient_Click);
            //
            // mnuDigitalImaging
            //
            this.mnuDigitalImaging.Name = "mnuDigitalImaging";
            this.mnuDigitalImaging.Size = new Size(214, 22);
            this.mnuDigitalImaging.Text = "Digital I&maging";
            this.mnuDigitalImaging.Click += new System.EventHandler(mnuDigitalImaging_Click);
            //
            // mnuCtakt
            //
            this.mnuCtakt.Name = "mnuCtakt";
            this.mnuCtakt.Size = new Size(214, 22);
            this.mnuCtakt.Text = "&C-takt";
            this.mnuCtakt.Visible = false;
            this.mnuCtakt.Click += new System.EventHandler(mnuCtakt_Click);
            //
            // mnuDenTool
            //
            this.mnuDenTool.Name = "mnuDenTool";
            this.mnuDenTool.Size = new Size(214, 22);
            this.mnuDenTool.Text = "DenT&ool";
            this.mnuDenTool.Visible = false;
            this.mnuDenTool.Click += new System.EventHandler(mnuDenTool_Click);
            //
            // mnuDentiGroup2
            //
            this.mnuDentiGroup2.Name = "mnuDentiGroup2";
            this.mnuDentiGroup2.Size = new Size(214, 22);
            this.mnuDentiGroup2.Text = "DentiGro&up";
            this.mnuDentiGroup2.Visible = false;
            this.mnuDentiGroup2.Click += new System.EventHandler(mnuDentiGroup2_Click);
            //
            // mnuAnnouncement
            //
            this.mnuAnnouncement.Name = "mnuAnnouncement";
            this.mnuAnnouncement.Size = new Size(214, 22);
            this.mnuAnnouncement.Text = "Announcement";
            this.mnuAnnouncement.Visible = false;
            this.mnuAnnouncement.Click += new System.EventHandler(mnuAnnouncement_Click);
            //
            // menuImport
            //
            this.menuImport.DropDownItems.AddRange(new ToolStripItem[] { mnuPatientData1, this.mnuPopulationRegister });
            this.menuImport.Name = "menuImport";
            this.menuImport.Size = new Size(214, 22);
            this.menuImport.Text = "Import";
            //
            // mnuPatientData1
            //
            this.mnuPatientData1.Name = "mnuPatientData1";
            this.mnuPatientData1.Size = new Size(174, 22);
            this.mnuPatientData1.Text = "Patient data";
            this.mnuPatientData1.Click += new System.EventHandler(mnuPatientData1_Click);
            //
            //mnuPopulationRegister
            //
            this.mnuPopulationRegister.Enabled = false;
            this.mnuPopulationRegister.Name = "mnuPopulationRegister";
            this.mnuPopulationRegister.Size = new Size(174, 22);
            this.mnuPopulationRegister.Text = "Population register";
            this.mnuPopulationRegister.Visible = false;
            this.mnuPopulationRegister.Click += new System.EventHandler(mnuPopulationRegister_Click);
            //
            // menuExport
            //
            this.menuExport.DropDownItems.AddRange(new ToolStripItem[] { mnuPatientData2, mnuDentiGroup1 });
            this.menuExport.Name = "menuExport";
            this.menuExport.Size = new Size(214, 22);
            this.menuExport.Text = "Export";
            //
            // mnuPatientData2
            //
            this.mnuPatientData2.Name = "mnuPatientData2";
            this.mnuPatientData2.Size = new Size(137, 22);
            this.mnuPatientData2.Text = "Patient data";
            this.mnuPatientData2.Click += new System.EventHandler(mnuPatientData2_Click);
            //
            // mnuDentiGroup1
            //
            this.mnuDentiGroup1.Name = "mnuDentiGroup1";
            this.mnuDentiGroup1.Size = new Size(137, 22);
            this.mnuDentiGroup1.Text = "DentiGroup";
            this.mnuDentiGroup1.Visible = false;
            this.mnuDentiGroup1.Click += new System.EventHandler(mnuDentiGroup1_Click);
            //
            // mnuDatabaseConnections
            //
            this.mnuDatabaseConnections.Name = "mnuDatabaseConnections";
            this.mnuDatabaseConnections.Size = new Size(214, 22);
            this.mnuDatabaseConnections.Text = "Database Connections";
            this.mnuDatabaseConnections.Click += new System.EventHandler(mnuDatabaseConnections_Click);
            //
            // mnuServiceFunctions
            //
            this.mnuServiceFunctions.Name = "mnuServiceFunctions";
            this.mnuServiceFunctions.Size = new Size(214, 22);
            this.mnuServiceFunctions.Text = "Service functions...";
            this.mnuServiceFunctions.Click += new System.EventHandler(mnuServiceFunctions_Click);
            //
            // mnuAuthoritySystem
            //
            this.mnuAuthoritySystem.DropDownItems.AddRange(new ToolStripItem[] { mnuUserManager, mnuUserGroupManager, userPKILoginListToolStripMenuItem });
            this.mnuAuthoritySystem.Name = "mnuAuthoritySystem";
            this.mnuAuthoritySystem.Size = new Size(214, 22);
            this.mnuAuthoritySystem.Text = "Authoritysystem";
            //
            // mnuUserManager
            //
            this.mnuUserManager.Name = "mnuUserManager";
            this.mnuUserManager.Size = new Size(171, 22);
            this.mnuUserManager.Text = "Users";
            this.mnuUserManager.Click += new System.EventHandler(mnuUserManager_Click);
            //
            // mnuUserGroupManager
            //
            this.mnuUserGroupManager.Name = "mnuUserGroupManager";
            this.mnuUserGroupManager.Size = new Size(171, 22);
            this.mnuUserGroupManager.Text = "User Groups";
            this.mnuUserGroupManager.Click += new System.EventHandler(mnuUserGroupManager_Click);
            // 
            // userPKILoginListToolStripMenuItem
            // 
            this.userPKILoginListToolStripMenuItem.Name = "userPKILoginListToolStripMenuItem";
            this.userPKILoginListToolStripMenuItem.Size = new System.Drawing.Size(171, 22);
            this.userPKILoginListToolStripMenuItem.Text = "User PKI Login List";
            this.userPKILoginListToolStripMenuItem.Click += new System.EventHandler(this.userPKILoginListToolStripMenuItem_Click);
            //
            // toolStripSeparator10
            //
            this.toolStripSeparator10.Name = "toolStripSeparator10";
            this.toolStripSeparator10.Size = new System.Drawing.Size(211, 6);

            //
            // menuOptAllEmployees
            //
            this.menuOptAllEmployees.DropDownItems.AddRange(new ToolStripItem[] { mnuPredefinedRecordTexts, mnuEditTemplates, mnuPredefinedMacros, mnuPricelist, mnuListOfPriceLists, menuOptAllEmployeesAppointmentbook, mnuNhnforkeregSettings, mnuTreatmentList, mnuHourlyRates, mnuSocialSecurityClaimRate, mnuDentalRecordSettings, mnuPatientCategories, mnuDiscountGroups, mnuPatientMedicines, mnuPrescriptionLists, mnuReportTexts, mnuHealthID, galbemexSamhandlingLinkToolStripMenuItem, mnuSchools, mnuRegisterCardFK, mnuRegisterCardFK65, mnuActivityAuditing, mnuAllProvInfo, mnuBusinessPassword, mnuMaterials, mnuDBManager, mnuLicense, mnuExternalServicesDatabase, mnuArrivalRegister, mnuDistrict, mnuSectraPacs, mnuSFM });
            this.menuOptAllEmployees.Name = "menuOptAllEmployees";
            this.menuOptAllEmployees.Size = new Size(214, 22);
            this.menuOptAllEmployees.Text = "Options - All providers";
            //
            // mnuPredefinedRecordTexts
            //
            this.mnuPredefinedRecordTexts.Name = "mnuPredefinedRecordTexts";
            this.mnuPredefinedRecordTexts.Size = new Size(239, 22);
            this.mnuPredefinedRecordTexts.Text = "Predefined Record Texts";
            this.mnuPredefinedRecordTexts.Click += new System.EventHandler(mnuPredefinedRecordTexts_Click);
            //
            // mnuEditTemplates
            //
            this.mnuEditTemplates.Name = "mnuEditTemplates";
            this.mnuEditTemplates.Size = new Size(239, 22);
            this.mnuEditTemplates.Text = "Edit Templates";
            this.mnuEditTemplates.Click += new System.EventHandler(mnuEditTemplates_Click);
            //
            // mnuPredefinedMacros
            //
            this.mnuPredefinedMacros.Name = "mnuPredefinedMacros";
            this.mnuPredefinedMacros.Size = new Size(239, 22);
            this.mnuPredefinedMacros.Text = "Predefined Macros";
            this.mnuPredefinedMacros.Click += new System.EventHandler(mnuEditMacros_Click);
            //
            // mnuPricelist
            //
            this.mnuPricelist.Name = "mnuPricelist";
            this.mnuPricelist.Size = new Size(239, 22);
            this.mnuPricelist.Text = "Pricelist";
            this.mnuPricelist.Click += new System.EventHandler(mnuPricelist_Click);
            //
            // mnuListOfPriceLists
            //
            this.mnuListOfPriceLists.Name = "mnuListOfPriceLists";
            this.mnuListOfPriceLists.Size = new Size(239, 22);
            this.mnuListOfPriceLists.Text = "List of pricelists";
            this.mnuListOfPriceLists.Click += new System.EventHandler(this.MenuListOfPriceLists_Click);
            //
            // menuOptAllEmployeesAppointmentbook
            //
            this.menuOptAllEmployeesAppointmentbook.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuPlannerAll,this.mnuResources,this.mnuPreblock,this.mnuPredefinedBookings,this.mnuAppointmentBookTexts, this.recallSettingsToolStripMenuItem, this.mnuBookingModelList, this.mnuPreblockModelList, this.mnuBookingCategory});
            this.menuOptAllEmployeesAppointmentbook.Name = "menuOptAllEmployeesAppointmentbook";
            this.menuOptAllEmployeesAppointmentbook.Size = new Size(239, 22);
            this.menuOptAllEmployeesAppointmentbook.Text = "Appointmentbook";
            //
            // mnuPlannerAll
            //
            this.mnuPlannerAll.Name = "mnuPlannerAll";
            this.mnuPlannerAll.Size = new Size(251, 22);
            this.mnuPlannerAll.Text = "Manage appointment book views";
            this.mnuPlannerAll.Click += new System.EventHandler(mnuPlannerAll_Click);
            //
            // mnuResources
            //
            this.mnuResources.Name = "mnuResources";
            this.mnuResources.Size = new Size(251, 22);
            this.mnuResources.Text = "Resources";
            this.mnuResources.Click += new System.EventHandler(mnuResources_Click);
            //
            // mnuPreblock
            //
            this.mnuPreblock.Name = "mnuPreblock";
            this.mnuPreblock.Size = new Size(251, 22);
            this.mnuPreblock.Text = "Preblock";
            this.mnuPreblock.Click += new System.EventHandler(mnuPreblock_Click);
            //
            // mnuPredefinedBookings
            //
            this.mnuPredefinedBookings.Name = "mnuPredefinedBookings";
            this.mnuPredefinedBookings.Size = new Size(251, 22);
            this.mnuPredefinedBookings.Text = "Predefined Bookings";
            this.mnuPredefinedBookings.Click += new System.EventHandler(mnuPredefinedBookings_Click);
            //
            // mnuAppointmentBookTexts
            //
            this.mnuAppointmentBookTexts.Name = "mnuAppointmentBookTexts";
            this.mnuAppointmentBookTexts.Size = new Size(251, 22);
            this.mnuAppointmentBookTexts.Text = "Appointment Book Texts";
            this.mnuAppointmentBookTexts.Click += new System.EventHandler(mnuAppointmentBookTexts_Click);
            //
            // recallSettingsToolStripMenuItem
            //
            this.recallSettingsToolStripMenuItem.Name = "recallSettingsToolStripMenuItem";
            this.recallSettingsToolStripMenuItem.Size = new Size(251, 22);
            this.recallSettingsToolStripMenuItem.Text = "Recall Settings";
            this.recallSettingsToolStripMenuItem.Click += new System.EventHandler(recallSettingsToolStripMenuItem_Click);
            //
            // mnuBookingModelList
            //
            this.mnuBookingModelList.Name = "mnuBookingModelList";
            this.mnuBookingModelList.Size = new Size(251, 22);
            this.mnuBookingModelList.Text = "Predefined bookings list";
            this.mnuBookingModelList.Click += new System.EventHandler(mnuBookingModelList_Click);
            //
            // mnuPreblockModelList
            //
            this.mnuPreblockModelList.Name = "mnuPreblockModelList";
            this.mnuPreblockModelList.Size = new Size(251, 22);
            this.mnuPreblockModelList.Text = "PreblockList";
            this.mnuPreblockModelList.Click += new System.EventHandler(mnuPreblockModelList_Click);
            //
            // mnuBookingCategory
            //
            this.mnuBookingCategory.Name = "mnuBookingCategory";
            this.mnuBookingCategory.Size = new Size(251, 22);
            this.mnuBookingCategory.Text = "Bookingcategories";
            this.mnuBookingCategory.Click += new System.EventHandler(mnuBookingCategory_Click);
            //
            // mnuNhnforkeregSettings
            //
            this.mnuNhnforkeregSettings.Name = "mnuNhnforkeregSettings";
            this.mnuNhnforkeregSettings.Size = new Size(239, 22);
            this.mnuNhnforkeregSettings.Text = "NhnfolkeregisterSettings";
            this.mnuNhnforkeregSettings.Visible = false;
            this.mnuNhnforkeregSettings.Click += new System.EventHandler(mnuNhnforkeregSettings_Click);
            //
            // mnuTreatmentList
            //
            this.mnuTreatmentList.Name = "mnuTreatmentList";
            this.mnuTreatmentList.Size = new Size(239, 22);
            this.mnuTreatmentList.Text = "Treatment list";
            this.mnuTreatmentList.Click += new System.EventHandler(mnuTreatmentList_Click);
            //
            // mnuHourlyRates
            //
            this.mnuHourlyRates.Name = "mnuHourlyRates";
            this.mnuHourlyRates.Size = new Size(239, 22);
            this.mnuHourlyRates.Text = "Hourly Rates";
            this.mnuHourlyRates.Click += new System.EventHandler(mnuHourlyRates_Click);
            //
            // mnuSocialSecurityClaimRate
            //
            this.mnuSocialSecurityClaimRate.Name = "mnuSocialSecurityClaimRate";
            this.mnuSocialSecurityClaimRate.Size = new Size(239, 22);
            this.mnuSocialSecurityClaimRate.Text = "Social Security Claim Rates";
            this.mnuSocialSecurityClaimRate.Visible = false;
            this.mnuSocialSecurityClaimRate.Click += new System.EventHandler(mnuSocialSecurityClaimRate_Click);
            //
            // mnuDentalRecordSettings
            //
            this.mnuDentalRecordSettings.Name = "mnuDentalRecordSettings";
            this.mnuDentalRecordSettings.Size = new Size(239, 22);
            this.mnuDentalRecordSettings.Text = "Dental record settings";
            this.mnuDentalRecordSettings.Visible = false;
            this.mnuDentalRecordSettings.Click += new System.EventHandler(mnuDentalRecordSettings_Click);
            //
            // mnuPatientCategories
            //
            this.mnuPatientCategories.Name = "mnuPatientCategories";
            this.mnuPatientCategories.Size = new Size(239, 22);
            this.mnuPatientCategories.Text = "Patient categories";
            this.mnuPatientCategories.Click += new System.EventHandler(mnuPatientCategories_Click);
            //
            // mnuDiscountGroups
            //
            this.mnuDiscountGroups.Name = "mnuDiscountGroups";
            this.mnuDiscountGroups.Size = new Size(239, 22);
            this.mnuDiscountGroups.Text = "Discount groups";
            this.mnuDiscountGroups.Click += new System.EventHandler(mnuDiscountGroups_Click);
            //
            // mnuPatientMedicines
            //
            this.mnuPatientMedicines.Name = "mnuPatientMedicines";
            this.mnuPatientMedicines.Size = new Size(239, 22);
            this.mnuPatientMedicines.Text = "Patient medicines";
            this.mnuPatientMedicines.Click += new System.EventHandler(mnuPatientMedicines_Click);
            //
            // mnuPrescriptionLists
            //
            this.mnuPrescriptionLists.Name = "mnuPrescriptionLists";
            this.mnuPrescriptionLists.Size = new Size(239, 22);
            this.mnuPrescriptionLists.Text = "Prescription lists";
            this.mnuPrescriptionLists.Click += new System.EventHandler(mnuPrescriptionLists_Click);
            //
            // mnuReportTexts
            //
            this.mnuReportTexts.Name = "mnuReportTexts";
            this.mnuReportTexts.Size = new Size(239, 22);
            this.mnuReportTexts.Text = "Printout texts";
            this.mnuReportTexts.Click += new System.EventHandler(mnuReportTexts_Click);
            //
            // mnuHealthID
            //
            this.mnuHealthID.Name = "mnuHealthID";
            this.mnuHealthID.Size = new Size(239, 22);
            this.mnuHealthID.Text = "HealthID";
            this.mnuHealthID.Visible = false;
            this.mnuHealthID.Click += new System.EventHandler(mnuHealthID_Click);
            //
            // galbemexSamhandlingLinkToolStripMenuItem
            //
            this.galbemexSamhandlingLinkToolStripMenuItem.Name = "galbemexSamhandlingLinkToolStripMenuItem";
            this.galbemexSamhandlingLinkToolStripMenuItem.Size = new Size(239, 22);
            this.galbemexSamhandlingLinkToolStripMenuItem.Text = "HELFO Edi innstillinger";
            this.galbemexSamhandlingLinkToolStripMenuItem.Visible = false;
            this.galbemexSamhandlingLinkToolStripMenuItem.Click += new System.EventHandler(this.galbemexSamhandlingLinkToolStripMenuItem_Click);
            //
            // mnuSchools
            //
            this.mnuSchools.Name = "mnuSchools";
            this.mnuSchools.Size = new Size(239, 22);
            this.mnuSchools.Text = "Schools";
            this.mnuSchools.Visible = false;
            this.mnuSchools.Click += new System.EventHandler(mnuSchools_Click);
            //
            // mnuRegisterCardFK
            //
            this.mnuRegisterCardFK.Name = "mnuRegisterCardFK";
            this.mnuRegisterCardFK.Size = new Size(239, 22);
            this.mnuRegisterCardFK.Text = "Register Card 'Förs. kassan'";
            this.mnuRegisterCardFK.Visible = false;
            this.mnuRegisterCardFK.Click += new System.EventHandler(mnuRegisterCardFK_Click);
            //
            // mnuRegisterCardFK65
            //
            this.mnuRegisterCardFK65.Name = "mnuRegisterCardFK65";
            this.mnuRegisterCardFK65.Size = new Size(239, 22);
            this.mnuRegisterCardFK65.Text = "Register Card 'Förs. kassan 65+'";
            this.mnuRegisterCardFK65.Visible = false;
            this.mnuRegisterCardFK65.Click += new System.EventHandler(mnuRegisterCardFK65_Click);
            //
            // mnuActivityAuditing
            //
            this.mnuActivityAuditing.Name = "mnuActivityAuditing";
            this.mnuActivityAuditing.Size = new Size(239, 22);
            this.mnuActivityAuditing.Text = "Activity Auditing";
            this.mnuActivityAuditing.Visible = false;
            this.mnuActivityAuditing.Click += new System.EventHandler(mnuActivityAuditing_Click);
            //
            // mnuAllProvInfo
            //
            this.mnuAllProvInfo.Name = "mnuAllProvInfo";
            this.mnuAllProvInfo.Size = new Size(239, 22);
            this.mnuAllProvInfo.Text = "Personal information";
            this.mnuAllProvInfo.Click += new System.EventHandler(mnuAllEmployeesInfo_Click);
            //
            // mnuBusinessPassword
            //
            this.mnuBusinessPassword.Name = "mnuBusinessPassword";
            this.mnuBusinessPassword.Size = new Size(239, 22);
            this.mnuBusinessPassword.Text = "Change business password";
            this.mnuBusinessPassword.Click += new System.EventHandler(mnuBusinessPassword_Click);
            //
            // mnuMaterials
            //
            this.mnuMaterials.Name = "mnuMaterials";
            this.mnuMaterials.Size = new Size(239, 22);
            this.mnuMaterials.Text = "Materials/Bonding/Liner";
            this.mnuMaterials.Click += new System.EventHandler(this.materialsBondingLinerToolStripMenuItem_Click);
            //
            // mnuDBManager
            //
            this.mnuDBManager.Name = "mnuDBManager";
            this.mnuDBManager.Size = new Size(239, 22);
            this.mnuDBManager.Text = "DBManager";
            this.mnuDBManager.Visible = false;
            this.mnuDBManager.Click += new System.EventHandler(this.mnuDBManager_Click);
            //
            // mnuLicense
            //
            this.mnuLicense.Name = "mnuLicense";
            this.mnuLicense.Size = new Size(239, 22);
            this.mnuLicense.Text = "Import License";
            this.mnuLicense.Visible = false;
            this.mnuLicense.Click += new System.EventHandler(this.mnuLicense_Click);
            //
            // mnuExternalServicesDatabase
            //
            this.mnuExternalServicesDatabase.Name = "mnuExternalServicesDatabase";
            this.mnuExternalServicesDatabase.Size = new Size(239, 22);
            this.mnuExternalServicesDatabase.Text = "External Services";
            this.mnuExternalServicesDatabase.Click += new System.EventHandler(mnuExternalServicesDatabase_Click);
            //
            // mnuArrivalRegister
            //
            this.mnuArrivalRegister.Name = "mnuArrivalRegister";
            this.mnuArrivalRegister.Size = new Size(239, 22);
            this.mnuArrivalRegister.Text = "Arrival Register";
            this.mnuArrivalRegister.Visible = false;
            this.mnuArrivalRegister.Click += new System.EventHandler(mnuArrivalRegister_Click);
            //
            // mnuDistrikt
            //
            this.mnuDistrict.Name = "mnuDistrict";
            this.mnuDistrict.Size = new Size(239, 22);
            this.mnuDistrict.Text = "District";
            this.mnuDistrict.Click += new System.EventHandler(this.mnuDistrict_Click);
            //
            // mnuSectraPacs
            //
            this.mnuSectraPacs.DropDownItems.AddRange(new ToolStripItem[] { mnuAccessionNumber, mnuRadiographicExamType, mnuRadiographicLocation });
            this.mnuSectraPacs.Name = "mnuSectraPacs";
            this.mnuSectraPacs.Size = new Size(239, 22);
            this.mnuSectraPacs.Text = "Sectra Pacs";
            //
            // mnuAccessionNumber
            //
            this.mnuAccessionNumber.Name = "mnuAccessionNumber";
            this.mnuAccessionNumber.Size = new Size(238, 22);
            this.mnuAccessionNumber.Text = "Accession number";
            this.mnuAccessionNumber.Click += new System.EventHandler(mnuAccessionNumber_Click);
            //
            // mnuRadiographicExamType
            //
            this.mnuRadiographicExamType.Name = "mnuRadiographicExamType";
            this.mnuRadiographicExamType.Size = new Size(238, 22);
            this.mnuRadiographicExamType.Text = "Radiographic examination type";
            this.mnuRadiographicExamType.Click += new System.EventHandler(mnuRadiographicExamType_Click);
            //
            // mnuRadiographicLocation
            //
            this.mnuRadiographicLocation.Name = "mnuRadiographicLocation";
            this.mnuRadiographicLocation.Size = new Size(238, 22);
            this.mnuRadiographicLocation.Text = "Radiographic location";
            this.mnuRadiographicLocation.Click += new System.EventHandler(mnuRadiographicLocation_Click);
            //
            // SFM
            //
            this.mnuSFM.DropDownItems.AddRange(new ToolStripItem[] {
            this.mnuSFMEnterprisePortal, this.mnuSFMHealthcarePortal, this.toolStripSeparator14, this.mnuSfmSync, this.toolStripSeparator15, this.mnuSfmResetPin });
            this.mnuSFM.Name = "mnuSFM";
            this.mnuSFM.Size = new System.Drawing.Size(239, 22);
            this.mnuSFM.Text = "SFM";
            this.mnuSFM.Visible = false;
            // 
            // mnuSFMEnterprisePortal
            // 
            this.mnuSFMEnterprisePortal.Name = "mnuSFMEnterprisePortal";
            this.mnuSFMEnterprisePortal.Size = new System.Drawing.Size(165, 22);
            this.mnuSFMEnterprisePortal.Text = "Enterprise portal";
            this.mnuSFMEnterprisePortal.Click += new System.EventHandler(this.mnuSFMEnterprisePortal_Click);
            // 
            // mnuSFMHealthcarePortal
            // 
            this.mnuSFMHealthcarePortal.Name = "mnuSFMHealthcarePortal";
            this.mnuSFMHealthcarePortal.Size = new System.Drawing.Size(165, 22);
            this.mnuSFMHealthcarePortal.Text = "Healthcare portal";
            this.mnuSFMHealthcarePortal.Click += new System.EventHandler(this.mnuSFMHealthcarePortal_Click);
            //
            // toolStripSeparator14
            //
            this.toolStripSeparator14.Name = "toolStripSeparator14";
            this.toolStripSeparator14.Size = new System.Drawing.Size(162, 6);
            //
            // SfmSync
            //
            this.mnuSfmSync.Name = "mnuSfmSync";
            this.mnuSfmSync.Size = new System.Drawing.Size(165, 22);
            this.mnuSfmSync.Text = "Sync to SFM";
            this.mnuSfmSync.Click += new System.EventHandler(this.mnuSfmSync_Click);
            this.mnuSfmSync.Visible = false;
            //
            // toolStripSeparator15
            //
            this.toolStripSeparator15.Name = "toolStripSeparator15";
            this.toolStripSeparator15.Size = new System.Drawing.Size(162, 6);
            this.toolStripSeparator15.Visible = false;
            //
            // SfmResetPin
            //
            this.mnuSfmResetPin.Name = "mnuSfmResetPin";
            this.mnuSfmResetPin.Size = new System.Drawing.Size(165, 22);
            this.mnuSfmResetPin.Text = "Reset PIN";
            this.mnuSfmResetPin.Click += new System.EventHandler(this.mnuSfmResetPin_Click);

            #endregion menuTools
        }
    }
}
#pragma warning restore 1591
