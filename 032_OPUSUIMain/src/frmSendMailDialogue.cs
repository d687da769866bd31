/*
 * Confirmation dialog shown before sending mail. It shows a fixed Norwegian reminder about
 * sensitive personal data and lists the attachments. Send is enabled only once the required check
 * boxes are ticked. With attachments, both check boxes must be ticked. With none, only the mail
 * check box counts, and the list and the attachment check box are disabled. Double-clicking an
 * attachment starts a process on its text so it can be inspected. The caller reads Confirmed after
 * the dialog closes, and it is true only when Send closed it.
 */
using System;
using System.Windows.Forms;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using OPUS.UI.General;
                                 

namespace OPUS.UI.Main
{
    public class frmSendMailDialogue : OPUS.UI.General.frmBase
    {


        /// <summary>
        /// Starts false and is set true only in btnSend_Click just before Close, so closing via
        /// Avbryt or the window's close box leaves it false.
        /// </summary>
        private bool _confirmed;
        /// <summary>
        /// Holds the attachment entries; its count decides which confirmation rule applies.
        /// </summary>
        private ListBox.ObjectCollection attachements;

        #region Designer

        private PictureBox picInformation;
        private System.ComponentModel.IContainer components;
        private OpusButton btnAvbryt;
        private OpusButton btnSend;
        private Label lblInfoText;
        private OpusCheckBox chkConfirmMail;
        private OpusListBox opusListBox1;
        private OpusCheckBox chkConfirmAttachement;
        private Label lblGransk;
        #endregion





        public frmSendMailDialogue()
        {
            InitializeComponent();
            // A newly constructed collection starts empty, so this constructor always takes the
            // no-attachment path in SetInformation.
            attachements = new ListBox.ObjectCollection(opusListBox1);
          SetInformation();
        }
        public frmSendMailDialogue(ListBox.ObjectCollection collectionAttachement)
        {
            InitializeComponent();
            // The caller's collection is kept by reference, and SetInformation adds its items to
            // the list box.
            attachements = collectionAttachement;
            SetInformation(); 
        }




        public bool Confirmed
        {
            get
            {
                return _confirmed;
            }
        }



        /// <summary>
        /// Handles CheckedChanged for both check boxes. With attachments, Send is enabled only when
        /// both boxes are ticked; with none, the mail box alone decides. For example, with 2
        /// attachments, mail ticked and attachment unticked, Send is disabled.
        /// </summary>
        private void chkConfirmMail_CheckedChanged(object sender, EventArgs e)
        {
            if (attachements.Count > 0)
            {
                if (this.chkConfirmMail.Checked == true && this.chkConfirmAttachement.Checked == true)
                {
                    this.btnSend.Enabled = true;
                }
                else
                {
                    this.btnSend.Enabled = false;
                }
            }
            else
            {
                if (attachements.Count <= 0)
                {
                    if (this.chkConfirmMail.Checked == true )
                    {
                        this.btnSend.Enabled = true;
                    }
                    else
                    {
                        this.btnSend.Enabled = false;
                    }
                }
            }
        }


        private void btnAvbryt_Click(object sender, EventArgs e)
        {
            _confirmed = false;
            this.Close();           
        }

        /// <summary>
        /// Rechecks the same rule as the check-box handler before confirming, so a click that does
        /// not satisfy it leaves the dialog open and Confirmed false.
        /// </summary>
        private void btnSend_Click(object sender, EventArgs e)
        {
            if (attachements.Count > 0)
            {
                if (this.chkConfirmMail.Checked == true && this.chkConfirmAttachement.Checked == true)
                {
                    _confirmed = true;
                    this.Close();
                }
            }
            else
            {
                if (attachements.Count <= 0)
                {
                    if (this.chkConfirmMail.Checked == true )
                    {
                        _confirmed = true;
                        this.Close();
                    }
                }

            }
        }


      private void SetInformation()
      {
          this.Text = "Utilsiktet utlevering";
          // With no attachments, the list and the attachment check box are disabled, since the
          // enable rule ignores that box in this case.
          if (attachements.Count <= 0)
          {
              this.lblGransk.Text = "Ingen vedlegg å undersøke";
              this.opusListBox1.Enabled = false;
              this.chkConfirmAttachement.Enabled = false;

          }
          else
          {
              this.opusListBox1.Items.AddRange(attachements);  
          }
          picInformation.Image = System.Drawing.SystemIcons.Information.ToBitmap();
          lblInfoText.Text = "Dette er en påminnelse for å forhindre utilsiktet utlevering av sensitive personopplysninger fra din virksomhet." + Environment.NewLine + Environment.NewLine+ 
              "Slike opplysninger må behandles fortroling, jfr. Personopplysningsloven, Helseregisterloven og Helsepersonelloven, samt de respektive forskrifter." +
              Environment.NewLine + Environment.NewLine + "Sjekk at:" + Environment.NewLine + "– mottaker er korrekt" + Environment.NewLine +"– innholdet ikke har sensitive personopplysninger";
      }

      private void opusListBox1_DoubleClick(object sender, EventArgs e)
      {
          if (this.opusListBox1.SelectedItem != null)
          {

              try
              {
                  System.Diagnostics.Process process = new System.Diagnostics.Process();
                  // The selected item's ToString text is passed as the file name to start; the
                  // Process object is not kept or waited on.
                  System.Diagnostics.ProcessStartInfo startInfo = new System.Diagnostics.ProcessStartInfo(this.opusListBox1.SelectedItem.ToString());
                  process.StartInfo = startInfo;
                  process.Start();
              }
              catch (Exception)
              {

                  throw;
              }
          }
      }

        #region Windows Forms Designer generated code
        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if (components != null) 
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.picInformation = new System.Windows.Forms.PictureBox();
            this.btnAvbryt = new OPUS.UI.General.OpusButton();
            this.btnSend = new OPUS.UI.General.OpusButton();
            this.lblInfoText = new System.Windows.Forms.Label();
            this.chkConfirmMail = new OPUS.UI.General.OpusCheckBox();
            this.opusListBox1 = new OPUS.UI.General.OpusListBox();
            this.chkConfirmAttachement = new OPUS.UI.General.OpusCheckBox();
            this.lblGransk = new System.Windows.Forms.Label();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.picInformation)).BeginInit();
            this.SuspendLayout();
            // 
            // picInformation
            // 
            this.picInformation.BackColor = System.Drawing.Color.Transparent;
            this.picInformation.Location = new System.Drawing.Point(12, 12);
            this.picInformation.Name = "picInformation";
            this.picInformation.Size = new System.Drawing.Size(64, 64);
            this.picInformation.TabIndex = 0;
            this.picInformation.TabStop = false;
            // 
            // btnAvbryt
            // 
            this.btnAvbryt.BackColor = System.Drawing.Color.Transparent;
            this.btnAvbryt.DockingControl = null;
            this.btnAvbryt.Location = new System.Drawing.Point(297, 333);
            this.btnAvbryt.Name = "btnAvbryt";
            this.btnAvbryt.Size = new System.Drawing.Size(75, 23);
            this.btnAvbryt.TabIndex = 2;
            this.btnAvbryt.Text = "Avbryt";
            this.btnAvbryt.UseVisualStyleBackColor = false;
            this.btnAvbryt.Click += new System.EventHandler(this.btnAvbryt_Click);
            // 
            // btnSend
            // 
            this.btnSend.BackColor = System.Drawing.Color.Transparent;
            this.btnSend.DockingControl = null;
            this.btnSend.Enabled = false;
            this.btnSend.Location = new System.Drawing.Point(207, 333);
            this.btnSend.Name = "btnSend";
            this.btnSend.Size = new System.Drawing.Size(75, 23);
            this.btnSend.TabIndex = 3;
            this.btnSend.Text = "Send";
            this.btnSend.UseVisualStyleBackColor = false;
            this.btnSend.Click += new System.EventHandler(this.btnSend_Click);
            // 
            // lblInfoText
            // 
            this.lblInfoText.BackColor = System.Drawing.Color.Transparent;
            this.lblInfoText.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblInfoText.Location = new System.Drawing.Point(82, 12);
            this.lblInfoText.Name = "lblInfoText";
            this.lblInfoText.Size = new System.Drawing.Size(486, 131);
            this.lblInfoText.TabIndex = 1;
            // 
            // chkConfirmMail
            // 
            this.chkConfirmMail.AutoSize = true;
            this.chkConfirmMail.DockingControl = null;
            this.chkConfirmMail.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkConfirmMail.Location = new System.Drawing.Point(85, 146);
            this.chkConfirmMail.Name = "chkConfirmMail";
            this.chkConfirmMail.Size = new System.Drawing.Size(326, 17);
            this.chkConfirmMail.TabIndex = 4;
            this.chkConfirmMail.Text = "Jeg bekrefter at inneholdet er uten sensitive personopplysninger";
            this.chkConfirmMail.UseVisualStyleBackColor = true;
            this.chkConfirmMail.CheckedChanged += new System.EventHandler(this.chkConfirmMail_CheckedChanged);
            // 
            // opusListBox1
            // 
            this.opusListBox1.FormattingEnabled = true;
            this.opusListBox1.Location = new System.Drawing.Point(85, 199);
            this.opusListBox1.Name = "opusListBox1";
            this.opusListBox1.Size = new System.Drawing.Size(483, 69);
            this.opusListBox1.TabIndex = 5;
            this.opusListBox1.DoubleClick += new System.EventHandler(this.opusListBox1_DoubleClick);
            // 
            // chkConfirmAttachement
            // 
            this.chkConfirmAttachement.AutoSize = true;
            this.chkConfirmAttachement.DockingControl = null;
            this.chkConfirmAttachement.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkConfirmAttachement.Location = new System.Drawing.Point(85, 283);
            this.chkConfirmAttachement.Margin = new System.Windows.Forms.Padding(0);
            this.chkConfirmAttachement.Name = "chkConfirmAttachement";
            this.chkConfirmAttachement.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkConfirmAttachement.Size = new System.Drawing.Size(354, 17);
            this.chkConfirmAttachement.TabIndex = 6;
            this.chkConfirmAttachement.Text = "Jeg bekrefter at vedlegg ikke inneholder sensitive personopplysninger";
            this.chkConfirmAttachement.TextAlign = System.Drawing.ContentAlignment.TopLeft;
            this.chkConfirmAttachement.UseVisualStyleBackColor = true;
            this.chkConfirmAttachement.CheckedChanged += new System.EventHandler(this.chkConfirmMail_CheckedChanged);
            // 
            // lblGransk
            // 
            this.lblGransk.AutoSize = true;
            this.lblGransk.BackColor = System.Drawing.Color.Transparent;
            this.lblGransk.Location = new System.Drawing.Point(85, 181);
            this.lblGransk.Name = "lblGransk";
            this.lblGransk.Size = new System.Drawing.Size(286, 13);
            this.lblGransk.TabIndex = 7;
            this.lblGransk.Text = "Dobbeltsjekk vedlegg (dobbeltklikke et vedlegg for å åpne)";
            // 
            // frmSendMailDialogue
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(577, 360);
            this.Controls.Add(this.lblGransk);
            this.Controls.Add(this.chkConfirmAttachement);
            this.Controls.Add(this.opusListBox1);
            this.Controls.Add(this.chkConfirmMail);
            this.Controls.Add(this.btnSend);
            this.Controls.Add(this.btnAvbryt);
            this.Controls.Add(this.lblInfoText);
            this.Controls.Add(this.picInformation);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmSendMailDialogue";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen;
            this.Text = "frmSendMailDialogue";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.picInformation)).EndInit();
            this.ResumeLayout(false);
            this.PerformLayout();

		}
		#endregion
	}
}
