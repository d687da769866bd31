/*
 * Sets the text, color and font of an invoice button. Cash actors keep the default text and the
 * button's current font. Other actors trigger an opt-in lookup for the business: when opt-in is
 * enabled the text becomes "Mobil bet", and only the button named pbOK switches between bold and
 * regular 8-point Arial.
 */
using OPUS.Data.Main;
using OPUS.UI.General;
using System;
using System.Drawing;
using System.Windows.Forms;

namespace OPUS.UI.Main.Helper
{

    public class OptinHelper
    {
        public void SetInvoiceButton(int businessID, ActorType actorType, OpusButton button, string defaultText)
        {
            String invoiceButtonText = defaultText;
            // The fore color is reset to black on every call, whatever the actor type.
            Color textForeColor = Color.Black;

            // Cash actors skip the controller lookup entirely, so no database check runs for them.
            if (actorType != ActorType.Cash)
            {
                bool optinIsEnabled = new OPUS.BusinessLogic.Controllers.OptinController().IsOptinEnabledInBELSAVEL(businessID);
                //Write text "Mobil bet" if Optin is enabled
                if (optinIsEnabled)
                {
                    invoiceButtonText = "Mobil bet";
                }

                //Set font type for invoice button
                if (button.Name == "pbOK")
                {
                    if (optinIsEnabled)
                    {
                        button.Font = new Font("Arial", 8.0F, FontStyle.Bold);
                    }
                    else
                    {
                        button.Font = new Font("Arial", 8.0F, FontStyle.Regular);
                    }
                }
            }

            button.Text = invoiceButtonText;
            button.ForeColor = textForeColor;
        }
    }
}
