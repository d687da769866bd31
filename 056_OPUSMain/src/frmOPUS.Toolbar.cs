// The buttons of the main window's tool bar: the designer makes them and Translate gives each the tool tip of the menu
// item whose job it does (Registration card, Health declaration, Dental record, Appointment book, Select patient, Today,
// Appointments, Cash and Card payment, Invoice payment). They are wired here to those items' handlers; _cmdCash_Click,
// _cmdCard_Click and _cmdPayment_Click, which the designer's lines name, do what the Accounting menu's payment handlers do. Tools > Word processor (and the economy button's handler)
// starts the word processor of the workstation (a host program); OPUS_msgNoWordProcessor tells when there is none.
using System;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void WireToolBar()
        {
            this._cmdPatient.Click += new EventHandler(this.mnuRegCard_Click);
            this._cmdHealth.Click += new EventHandler(this.mnuHealthDeclaration1_Click);
            this._cmdRecord.Click += new EventHandler(this.mnuDentalRecord1_Click);
            this._cmdAppointmentBook.Click += new EventHandler(this.mnuAppointmentBook1_Click);
            this._cmdArchive.Click += new EventHandler(this.mnuSelectPatient_Click);
            this._cmdTodays.Click += new EventHandler(this.mnuToday_Click);
            this._cmdAppointments.Click += new EventHandler(this._cmdAppointments_Click);
        }

        private void _cmdCash_Click(object sender, EventArgs e)
        {
            try
            {
                OpenCash();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void _cmdCard_Click(object sender, EventArgs e)
        {
            try
            {
                OpenCard();
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void _cmdPayment_Click(object sender, EventArgs e)
        {
            try
            {
                OpenInvoicePayment("", null, "");
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        private void OpenWordProcessor()
        {
            try
            {
                this.Refresh();
                System.Diagnostics.Process.Start("winword.exe");
            }
            catch (System.ComponentModel.Win32Exception)
            {
                UI.General.UserMessage.ShowInformation(Properties.Resources.OPUS_msgNoWordProcessor);
            }
        }
    }
}
