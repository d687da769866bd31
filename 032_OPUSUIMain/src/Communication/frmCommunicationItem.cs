/*
 * A Windows Forms dialog that hosts a communication editor control, where the user views a
 * document built from a template or an existing item and prints it. Each of the four constructors
 * sets up the editor in its own way: which template or item it shows, whether tags are replaced,
 * and whether the tag tree view is linked, locked or hidden. The Print button goes through
 * cmdPrint_Click, which asks the editor to print and save and then closes the form. The remittance
 * constructor routes Print through CreateLetter first. OnLoad may close the form at once for
 * single letters that have no alternative recipient.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.Main;
using OPUS.UI.Main.Properties;
using OPUS.UI.General;
using OPUS.UI.Components;

namespace OPUS.UI.Main.Communication {
    public class frmCommunicationItem : frmBase {

        /// <summary>
        /// Set only by the search-result constructor. When it is non-null, printing closes the form
        /// whatever Save returns, and the save flag follows the user's answer.
        /// </summary>
        DataSet _dsSearchResult;
        /// <summary>
        /// When true, the user is asked before printing whether the printout should be recorded.
        /// Only the search-result constructor can set it to true.
        /// </summary>
        Boolean _createJournalRecordDialog;
        int _alternativeRecipientID;

        CommunicationCtrlAndTreeConnector _communicationCtrlAndTreeConnector;
        /// <summary>
        /// Set only by the remittance constructor and read by CreateLetter; other constructors
        /// leave the enum's default value here.
        /// </summary>
        ExternalMessageTypesEnum messageType;
        Guid remittanceGuid;

        private System.ComponentModel.IContainer components;
        private OpusButton cmdCancel;
        private ctrlCommunicationEditor ctrlCommunicationEditor1;
        protected OpusButton cmdPrint;
        private OpusTreeView fraTreeViewTags;

        /// <summary>
        /// An absentBookingID of -1 (the default) means no absentee letter data, and journalID is
        /// only passed along with a booking.
        /// </summary>
        public frmCommunicationItem(Guid communicationTemplateGUID, Guid communicationItemGUID, int actorID, int absentBookingID = -1, int journalID = -1) {

            this.InitializeComponent();
            Translate();

            _createJournalRecordDialog = false;
            _alternativeRecipientID = -1;

            if (absentBookingID > -1) {
                this.ctrlCommunicationEditor1.SetAbsenteeLetterData(absentBookingID, journalID);
            }

            this.ctrlCommunicationEditor1._printTest = false;
            this.ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.BROWSE;
            this.ctrlCommunicationEditor1.ReplaceTaggs = true;
            this.ctrlCommunicationEditor1.ActorID = actorID;

            // Set up connection between editor control and tree view:
            this._communicationCtrlAndTreeConnector = new CommunicationCtrlAndTreeConnector();
            this._communicationCtrlAndTreeConnector.SetUpAndManageConnection(this.ctrlCommunicationEditor1, this.fraTreeViewTags);

            if (communicationTemplateGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationTemplateGUID = communicationTemplateGUID;
            }
            // An existing item is shown read-only: the editor is locked, the tag tree is hidden
            // and the form shrinks to 658x630 from its designer size of 986x715.
            if (communicationItemGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationItemGUID = communicationItemGUID;
                this.ctrlCommunicationEditor1.EnableControls(false);

                this.fraTreeViewTags.Visible = false;
                this.Size = new System.Drawing.Size(658, 630);
            }
        }

        /// <summary>
        /// Passes both flags straight to the editor and returns its success result, which
        /// cmdPrint_Click uses to decide whether to close.
        /// </summary>
        private bool Save(bool print, bool save) {
            return this.ctrlCommunicationEditor1.Save(print, save);
        }

        /// <summary>
        /// Tag replacement is off while the search result and template are assigned, and it is
        /// switched on only at the end of this constructor.
        /// </summary>
        public frmCommunicationItem(Guid communicationTemplateGUID, DataSet dsSearchResult, bool createJournalRecordDialog) {
            this.InitializeComponent();
            Translate();

            _createJournalRecordDialog = createJournalRecordDialog;

            this.ctrlCommunicationEditor1._printTest = false;
            this.ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.BROWSE;
            this._dsSearchResult = dsSearchResult;
            this.ctrlCommunicationEditor1.DsSearchResult = dsSearchResult;
            this.ctrlCommunicationEditor1.ReplaceTaggs = false;

            // Set up connection between editor control and tree view:
            this._communicationCtrlAndTreeConnector = new CommunicationCtrlAndTreeConnector();
            this._communicationCtrlAndTreeConnector.SetUpAndManageConnection(this.ctrlCommunicationEditor1, this.fraTreeViewTags);

            if (communicationTemplateGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationTemplateGUID = communicationTemplateGUID;
            }
            this.ctrlCommunicationEditor1.ReplaceTaggs = true;
        }

        /// <summary>
        /// No tree connector is set up here, and _printTest is true, so OnLoad never closes this
        /// form.
        /// </summary>
        public frmCommunicationItem(Guid communicationTemplateGUID) {

            this.InitializeComponent();
            Translate();

            this.ctrlCommunicationEditor1._printTest = true;
            _createJournalRecordDialog = false;
            _alternativeRecipientID = -1;

            this.ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.BROWSE;
            this.ctrlCommunicationEditor1.ReplaceTaggs = true;

            if (communicationTemplateGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationTemplateGUID = communicationTemplateGUID;
            }
        }

        /// <summary>
        /// The Print button is rewired at the end so the remittance message is created before
        /// printing.
        /// </summary>
        public frmCommunicationItem(ExternalMessageTypesEnum messageType, Guid remittanceGuid, Guid communicationTemplateGUID, Guid communicationItemGUID) {

            // This is for the special case when we create a document from the remittance page

            this.InitializeComponent();
            Translate();

            this.messageType = messageType;
            this.remittanceGuid = remittanceGuid;

            this.ctrlCommunicationEditor1.Mode = ctrlCommunicationEditor.CommunicationEditorMode.BROWSE;
            this.ctrlCommunicationEditor1.ReplaceTaggs = false;

            // Set up connection between editor control and tree view:
            this._communicationCtrlAndTreeConnector = new CommunicationCtrlAndTreeConnector();
            this._communicationCtrlAndTreeConnector.SetUpAndManageConnection(this.ctrlCommunicationEditor1, this.fraTreeViewTags);

            if (communicationTemplateGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationTemplateGUID = communicationTemplateGUID;
            }
            if (communicationItemGUID != Guid.Empty) {
                this.ctrlCommunicationEditor1.CommunicationItemGUID = communicationItemGUID;
                this.ctrlCommunicationEditor1.EnableControls(false);

                this.fraTreeViewTags.Visible = false;
                this.Size = new System.Drawing.Size(658, 630);
            }

            // Hook up correct event to the Print button:
            this.cmdPrint.Click -= new System.EventHandler(this.cmdPrint_Click);
            this.cmdPrint.Click += new System.EventHandler(this.CreateLetter);
        }

        protected override void OnLoad(EventArgs e) {

            base.OnLoad(e);

            // For a single-letter template whose AlternativeRecipientID is still 0 and which is
            // not a print test, the form closes as soon as it loads.
            if (this.ctrlCommunicationEditor1.TemplateType == CommunicationTemplateType.LETTERSINGLE) {
                if (!this.ctrlCommunicationEditor1._printTest && this.ctrlCommunicationEditor1.AlternativeRecipientID == 0) {
                    this.Close();
                }
            }
        }

        /// <summary>
        /// The button stays disabled and the wait cursor stays on until Save returns or throws,
        /// which blocks a second click while printing.
        /// </summary>
        private void cmdPrint_Click(object sender, EventArgs e) {

            this.Cursor = System.Windows.Forms.Cursors.WaitCursor;
            this.cmdPrint.Enabled = false;

            bool printRecord;

            try {
                // printRecord becomes true only when the record dialog is enabled and the user
                // answers Yes, for example _createJournalRecordDialog true plus Yes gives
                // Save(true, true).
                printRecord = false;
                if (_createJournalRecordDialog) {
                    if (UserMessage.ShowQuestion(Resources.frmCommunicationItem_msg_RecordPrintout) ==
                         DialogResult.Yes) {
                        printRecord = true;
                    }
                }

                // In search-result mode the form closes even if Save fails. Otherwise it always
                // prints and saves, and it closes only on success, so a failed save leaves the
                // form open for another try.
                if (_dsSearchResult != null) {
                    this.Save(true, printRecord);
                    this.Close();
                } else {
                    if (this.Save(true, true)) {
                        this.Close();
                    }
                }
                this.cmdPrint.Enabled = true;
                this.Cursor = System.Windows.Forms.Cursors.Default;
            } catch (Exception ex) {
                this.cmdPrint.Enabled = true;
                this.Cursor = System.Windows.Forms.Cursors.Default;
                UserMessage.ShowError(ex.Message);
            }
        }

        private void cmdCancel_Click(object sender, EventArgs e) {
            this.Close();
        }


        #region Base class overrides

        /// <summary>
        /// Runs right after InitializeComponent in every constructor and replaces the designer
        /// texts "Close" and "Document" with resource strings.
        /// </summary>
        public override void Translate() {

          this.Text = OPUS.UI.General.Properties.Resources.ResText_CommunicationDocument;
          this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
          this.toolTip.SetToolTip(this.cmdPrint, Resources.frmCommunicationItem_cmdSave_Tooltip);
        }

        #endregion


        /// <summary>
        /// Message types other than the two remittance kinds skip creation and go straight to
        /// printing.
        /// </summary>
        public void CreateLetter(object sender, EventArgs e) {

            switch (messageType) {
                case ExternalMessageTypesEnum.REMITTANCE_LETTER_TO_PATIENT:
                    Facade.Remittance.CreateLetterToPatientMessage(remittanceGuid);
                    break;
                    
                case ExternalMessageTypesEnum.REMITTANCE_ACK:
                    Facade.Remittance.CreateVerificationMessage(remittanceGuid);
                    break;
                    
                default:
                    break;
            }

            cmdPrint_Click(sender, e);
        }

        protected override void Dispose(bool disposing) {
            if (disposing && components != null) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// The tag tree starts disabled at the right-hand edge (x 779). The editor fills the left
        /// side of the form, with the Print and Close buttons anchored bottom-right.
        /// </summary>
        private void InitializeComponent() {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmCommunicationItem));
            this.cmdCancel = new OpusButton();
            this.cmdPrint = new OpusButton();
            this.fraTreeViewTags = new OpusTreeView();
            this.ctrlCommunicationEditor1 = new ctrlCommunicationEditor();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(899, 671);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 32);
            this.cmdCancel.TabIndex = 5;
            this.cmdCancel.Text = "Close";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cmdPrint.ForeColor = System.Drawing.Color.Navy;
            this.cmdPrint.Image = ((System.Drawing.Image)(resources.GetObject("cmdPrint.Image")));
            this.cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrint.Location = new System.Drawing.Point(819, 671);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(75, 32);
            this.cmdPrint.TabIndex = 217;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // fraTreeViewTags
            // 
            this.fraTreeViewTags.Enabled = false;
            this.fraTreeViewTags.Location = new System.Drawing.Point(779, 12);
            this.fraTreeViewTags.Name = "fraTreeViewTags";
            this.fraTreeViewTags.Size = new System.Drawing.Size(195, 514);
            this.fraTreeViewTags.TabIndex = 218;
            // 
            // ctrlCommunicationEditor1
            // 
            this.ctrlCommunicationEditor1._printTest = false;
            this.ctrlCommunicationEditor1.ActorID = 0;
            this.ctrlCommunicationEditor1.AlternativeRecipientID = 0;
            this.ctrlCommunicationEditor1.AlternativeRecipientName = null;
            this.ctrlCommunicationEditor1.BackColor = System.Drawing.Color.Transparent;
            this.ctrlCommunicationEditor1.DsSearchResult = null;
            this.ctrlCommunicationEditor1.Location = new System.Drawing.Point(12, 12);
            this.ctrlCommunicationEditor1.Mode = default(ctrlCommunicationEditor.CommunicationEditorMode);
            this.ctrlCommunicationEditor1.Name = "ctrlCommunicationEditor1";
            this.ctrlCommunicationEditor1.ReplaceTaggs = false;
            this.ctrlCommunicationEditor1.Size = new System.Drawing.Size(750, 710);
            this.ctrlCommunicationEditor1.TabIndex = 13;
            // 
            // frmCommunicationItem
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(986, 715);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.fraTreeViewTags);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.ctrlCommunicationEditor1);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmCommunicationItem";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Document";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.ResumeLayout(false);
        }
    }
}
