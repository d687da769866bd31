// Print > Iceland Sick Forms, the ten forms of the Icelandic health insurance (Sjukra) that the designer wires
// (mnuIceland*_Click); no file says what they hold beyond their names. Each prints, as the Print menu's other claim forms do for the active patient, a plain form headed by its menu
// text: the patient (name, personal number, address), the active clinic and provider and the date, shown in the print
// preview, from which it is printed. Without an active patient nothing is printed.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Printing;
using System.Windows.Forms;
using OPUS.Data.Main;

namespace OPUS.Main
{
    public sealed partial class frmOPUS
    {
        private void mnuIcelandInjuryCertificate_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandInjuryCertificate.Text);
        }

        private void mnuIcelandChangeOfApprovedApplication_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandChangeOfApprovedApplication.Text);
        }

        private void mnuIcelandInquiriesToSjukra_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandInquiriesToSjukra.Text);
        }

        private void mnuIcelandConfirmationOfJawProsthesisSurgery_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandConfirmationOfJawProsthesisSurgery.Text);
        }

        private void mnuIcelandReimbursementOfDentalCosts_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandReimbursementOfDentalCosts.Text);
        }

        private void mnuIcelandReimbursementOfOrthodonticCosts_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandReimbursementOfOrthodonticCosts.Text);
        }

        private void mnuIcelandParticipationInDentalCosts_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandParticipationInDentalCosts.Text);
        }

        private void mnuIcelandRegistrationInCustomerRegister_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandRegistrationInCustomerRegister.Text);
        }

        private void mnuIcelandAdditionalRegistrationInRegister_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandAdditionalRegistrationInRegister.Text);
        }

        private void mnuIcelandAgreementBetweenSjukraAndUser_Click(object sender, EventArgs e)
        {
            PrintIcelandForm(mnuIcelandAgreementBetweenSjukraAndUser.Text);
        }

        private void PrintIcelandForm(string title)
        {
            try
            {
                this.Refresh();
                if (!_objGlobal.CheckIfCustomerIsSelected(ActorType.Patient))
                    return;
                List<string> lines = IcelandFormLines(title);
                using (PrintDocument document = new PrintDocument())
                using (PrintPreviewDialog preview = new PrintPreviewDialog())
                {
                    document.DocumentName = lines[0];
                    document.PrintPage += (s, e) =>
                    {
                        using (Font heading = new Font(this.Font.FontFamily, 14, FontStyle.Bold))
                        using (Font text = new Font(this.Font.FontFamily, 10))
                        {
                            float y = e.MarginBounds.Top;
                            for (int i = 0; i < lines.Count; i++)
                            {
                                Font font = i == 0 ? heading : text;
                                e.Graphics.DrawString(lines[i], font, Brushes.Black, e.MarginBounds.Left, y);
                                y += font.GetHeight(e.Graphics) * (i == 0 ? 2 : 1.2f);
                            }
                        }
                    };
                    preview.Document = document;
                    preview.ShowDialog(this);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>The form's lines: its title, the patient, the clinic, the provider and the date.</summary>
        private List<string> IcelandFormLines(string title)
        {
            Customer patient = _objGlobal.ActiveCustomer;
            return new List<string>
            {
                title.TrimStart('0', '1', '2', '3', '4', '5', '6', '7', '8', '9', ' ').Replace("&", ""),
                patient.DisplayedName + "  " + patient.DisplayedPersonalNo,
                patient.Address1 + ", " + patient.PostalCode + " " + patient.City,
                _objGlobal.ActiveBusiness.DisplayedName,
                _objGlobal.ActiveEmployee.DisplayedName,
                DateTime.Today.ToShortDateString()
            };
        }
    }
}
