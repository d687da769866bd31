/*
 * Builds a printable report for one dialogue message and the chain of dialogues it answers. The
 * constructor casts the message to a Dialogue, follows its parent references to fill a list that
 * becomes the data source, and then overwrites fixed label texts. When the report starts, the
 * header boxes are filled from that one dialogue. The detail band repeats once per ancestor in the
 * list, bound by field name in the layout. The footer's format handler writes the page number.
 */
using System;
using System.Collections.Generic;

using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

using OPUS.BusinessLogic;
using System.Windows.Forms;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;
using System.Resources;



namespace Rallavik.UI.Wpf.Reports
{
    /// <summary>
    /// Summary description for rpt_Dialogue.
    /// </summary>
    public partial class rpt_Dialogue : DataDynamics.ActiveReports.ActiveReport
    {

        private OPUS.BusinessLogic.Entities.Dialogue dialogue { get; set; }

        //---------------------------------------------------------
        private List<OPUS.BusinessLogic.Entities.Dialogue> items = new List<OPUS.BusinessLogic.Entities.Dialogue>();
        //---------------------------------------------------------

        public rpt_Dialogue(OPUS.BusinessLogic.Entities.ExternalMessage dialogue)
        {

            //---------------------------------------------------------
            InitializeComponent();
            // The as-cast yields null for any other message type, and LoadDialogueHistory reads
            // this field at once, so callers must pass a Dialogue.
            this.dialogue = dialogue as OPUS.BusinessLogic.Entities.Dialogue;
            // Dialogue history load
            LoadDialogueHistory();
            // Set datasource 
            this.DataSource = items;
            //---------------------------------------------------------
            Translate();
        }
        //------------------------------------------------------------------------
        private void rpt_Dialogue_ReportStart(object sender, System.EventArgs e)
        {
            
            //---------------------------------------------------------
            PageSettings.Margins.Right = 0;
            // Page 1
            this.txtPatientName.Text = dialogue.PatientName;
            this.txtPatientSSN.Text = dialogue.PatientDispalyedPersonalNr;
            // Sender person
            this.txtSenderOrgName.Text = dialogue.Sender.InstName;
            // Keeps a long organisation name on one line inside its box instead of wrapping into
            // the org number row just below it.
            this.txtSenderOrgName.MultiLine = false;
            this.txtSenderOrgNr.Text = dialogue.Sender.InstOrgNo;
            this.txtSenderTreaterName.Text = dialogue.Sender.PersonName;
            this.txtSenderTreaterHERID.Text = dialogue.Sender.PersonHerId;
            // Receiver
            this.txtReceiverOrgName.Text = dialogue.ReceiverInstName;
            this.txtReceiverOrgNr.Text = dialogue.ReceiverInstNumber;
            this.txtReceiverTreaterName.Text = dialogue.ReceiverTreaterName;
            this.txtReceiverTreaterHERID.Text = dialogue.ReceiverTreaterId;
            this.txtDialogueType.Text = dialogue.MessageTypeStringRepresentation;
            // Uses the same current-culture ToString as the history rows' bound expression, so
            // header and history dates read alike.
            this.txtMessageDate.Text = dialogue.MessageDate.ToString();
            this.txtDetailHeader.Text = dialogue.Header;
            // Only questions and responses fill the type description and main text; any other type
            // leaves both boxes at their layout value of null.
            switch (dialogue.MessageType)
            {
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_QUESTION:
                    this.txtDialolgueTypeDesc.Text = dialogue.TypeForespDN;
                    this.txtDetailMainContent.Text = dialogue.Sporsmal;
                    break;
                case OPUS.BusinessLogic.Enums.ExternalMessageTypesEnum.DIALOGUE_RESPONSE:
                    this.txtDialolgueTypeDesc.Text = dialogue.TemaKodetDN;
                    this.txtDetailMainContent.Text = dialogue.MainContent;
                    break;
                default:
                    break;
            }
        }
        //---------------------------------------------------------
        private void LoadDialogueHistory()
        {
            DialogueController dlc = new DialogueController();
            bool next = false;
            Dialogue dlTemp = null;
            // A dialogue with no parent reference gets an empty list, so the detail band prints no
            // history rows.
            if (dialogue.RefToParentGUID.HasValue)
            {

                Guid guid = dialogue.RefToParentGUID.Value;
                next = true;
                while (next)
                {
                    // Walks upward one parent per pass: for C answering B answering A, a report on
                    // C lists B then A, newest first. The walk ends when a parent has no reference
                    // of its own or GetDialogue returns null.
                    dlTemp = dlc.GetDialogue(guid);
                    //---------------------------------------------------------
                    if (dlTemp != null)
                    {
                        // Each ancestor goes through FromXmlToString before it is stored, so the
                        // detail bindings read it after that call.
                        dlTemp.FromXmlToString(dlTemp);
                        items.Add(dlTemp);
                        next = (dlTemp.RefToParentGUID.HasValue) ? true : false;
                        if (next)
                        {

                            guid = dlTemp.RefToParentGUID.Value;

                        }
                    }
                    else
                    {
                        next = false;
                    }
                }
            }
        } // end of 'LoadDialogueHistory' method
        //---------------------------------------------------------
        private void Translate()
        {
            this.txtSenderHeader.Text = "Avsender";
            this.txtOrgNameDesc.Text = "Organisasjon";
            this.txtTreaterNameDesc.Text = "Behandlere";
            this.txtOrgIDDesc.Text = "Org.nr";
            this.txtTreaterHERIDDesc.Text = "Beh.HER-ID";


            this.txtReceiverHeading.Text = "Mottaker";
            this.txtReceiverOrgNameDesc.Text = "Organisasjon";
            this.txtReceiverOrgNRDesc.Text = "Org.nr";
            this.txtReceiverTreaterNameDesc.Text = "Behandlere";
            this.txtReceiverTreaterHERIDDesc.Text = "Beh.HER-ID";
            // An empty string blanks the copy-to heading, which otherwise shows its layout text.
            this.txtKopiHeading.Text = "";




            this.txtPatientHeader.Text = "Pasient";
            // The history band's headers get the same texts below, so both sections show matching
            // labels.
            this.txtDialogueTypeHeader.Text = "Dialoguetyp";
            this.txtMessageDateHeader.Text = "Dato";


            this.txtDialogueTypeHistoryHeader.Text = "Dialoguetyp";
            this.txtMessageDateHistoryHeader.Text = "Dato";
            this.txtFromHistory.Text = "Fra";
            this.txtPagedec.Text = "Side";

        }

        private void reportFooter1_Format(object sender, EventArgs e)
        {
            // The report footer is formatted once, after all detail rows, so this shows the number
            // of the page it lands on.
            txtPage.Text = PageNumber.ToString();
        }

    }
}
