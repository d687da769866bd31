using System;
using Infragistics.Win.UltraWinEditors;
using OPUS.UI.General;

namespace OPUS.UI.Scheduler
{
    public class frmRecallToolBox : frmBase
    {
        public System.EventHandler ShortDateFormatSelected;
        public System.EventHandler LongDateFormatSelected;
        public System.EventHandler TextSelectionModeSelected;
        public System.EventHandler VisualSelectionModeSelected;
        public System.EventHandler ToggleModeSelected;
        public System.EventHandler Ok;
        public System.EventHandler Cancel;

        private Infragistics.Win.Misc.UltraLabel ultraLabel1;
        private Infragistics.Win.Misc.UltraLabel ultraLabel2;
        private Infragistics.Win.Misc.UltraButton ultraButton1;
        private OpusGroupBox opusGroupBox1;
        private OpusGroupBox opusGroupBox2;
        private Infragistics.Win.Misc.UltraButton ultraButton2;
        internal Infragistics.Win.UltraWinEditors.UltraOptionSet dateFormatOptionSet;
        internal Infragistics.Win.UltraWinEditors.UltraOptionSet inputSelectorOptionSet;
        private OpusLabel opusLabel1;
        private OpusLabel opusLabel2;
        internal OpusTextBox opusTextBox1;
        internal OpusTextBox opusTextBox2;
        /// <summary> 
        /// Required designer variable.
        /// </summary> 
        private System.ComponentModel.IContainer components = null; 
        
        public frmRecallToolBox()
		{
			//
			// Required for Windows Form Designer support
			//
			InitializeComponent();
			// all text strings from resource
			Translate();

            opusTextBox1.SelectAll();
            opusTextBox2.SelectAll();

		}

    
        /// <summary> 
        /// Clean up any resources being used.
        /// </summary> 
        protected override void Dispose( bool disposing )
        {
            if( disposing )
            {
                if(components != null)
                {
                    components.Dispose();
                }
            }
            base.Dispose( disposing );
        }

        #region Windows Form Designer generated code
        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary> 
        private void InitializeComponent()
        {
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            Infragistics.Win.ValueListItem valueListItem1 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.ValueListItem valueListItem2 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.Appearance appearance2 = new Infragistics.Win.Appearance();
            Infragistics.Win.ValueListItem valueListItem3 = new Infragistics.Win.ValueListItem();
            Infragistics.Win.ValueListItem valueListItem4 = new Infragistics.Win.ValueListItem();
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(frmRecallToolBox));
            this.ultraLabel1 = new Infragistics.Win.Misc.UltraLabel();
            this.dateFormatOptionSet = new Infragistics.Win.UltraWinEditors.UltraOptionSet();
            this.ultraLabel2 = new Infragistics.Win.Misc.UltraLabel();
            this.inputSelectorOptionSet = new Infragistics.Win.UltraWinEditors.UltraOptionSet();
            this.ultraButton1 = new Infragistics.Win.Misc.UltraButton();
            this.opusGroupBox1 = new OpusGroupBox();
            this.opusGroupBox2 = new OpusGroupBox();
            this.opusLabel1 = new OpusLabel();
            this.opusTextBox2 = new OpusTextBox();
            this.opusTextBox1 = new OpusTextBox();
            this.opusLabel2 = new OpusLabel();
            this.ultraButton2 = new Infragistics.Win.Misc.UltraButton();
            ((System.ComponentModel.ISupportInitialize)(this.dateFormatOptionSet)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.inputSelectorOptionSet)).BeginInit();
            this.opusGroupBox1.SuspendLayout();
            this.opusGroupBox2.SuspendLayout();
            this.SuspendLayout();
            // 
            // ultraLabel1
            // 
            this.ultraLabel1.BackColor = System.Drawing.Color.Transparent;
            this.ultraLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.ultraLabel1.Location = new System.Drawing.Point(472, 152);
            this.ultraLabel1.Name = "ultraLabel1";
            this.ultraLabel1.Size = new System.Drawing.Size(64, 16);
            this.ultraLabel1.TabIndex = 0;
            this.ultraLabel1.Text = "Dateformat:";
            // 
            // dateFormatOptionSet
            // 
            this.dateFormatOptionSet.BackColor = System.Drawing.Color.Transparent;
            this.dateFormatOptionSet.BorderStyle = Infragistics.Win.UIElementBorderStyle.None;
            this.dateFormatOptionSet.ItemAppearance = appearance1;
            valueListItem1.DataValue = "MM/DD";
            valueListItem1.DisplayText = "Måned/YY";
            valueListItem2.DataValue = "MM/DD/YY";
            valueListItem2.DisplayText = "MM/DD/YY";
            this.dateFormatOptionSet.Items.AddRange(new Infragistics.Win.ValueListItem[] {
            valueListItem1,
            valueListItem2});
            this.dateFormatOptionSet.Location = new System.Drawing.Point(8, 24);
            this.dateFormatOptionSet.Name = "dateFormatOptionSet";
            this.dateFormatOptionSet.Size = new System.Drawing.Size(104, 32);
            this.dateFormatOptionSet.SupportThemes = false;
            this.dateFormatOptionSet.TabIndex = 1;
            this.dateFormatOptionSet.ValueChanged += new System.EventHandler(this.ultraOptionSet1_ValueChanged);
            // 
            // ultraLabel2
            // 
            this.ultraLabel2.BackColor = System.Drawing.Color.Transparent;
            this.ultraLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.ultraLabel2.Location = new System.Drawing.Point(440, 152);
            this.ultraLabel2.Name = "ultraLabel2";
            this.ultraLabel2.Size = new System.Drawing.Size(136, 16);
            this.ultraLabel2.TabIndex = 2;
            this.ultraLabel2.Text = "Timeslot selection mode:";
            // 
            // inputSelectorOptionSet
            // 
            this.inputSelectorOptionSet.BackColor = System.Drawing.Color.Transparent;
            this.inputSelectorOptionSet.BorderStyle = Infragistics.Win.UIElementBorderStyle.None;
            this.inputSelectorOptionSet.ItemAppearance = appearance2;
            valueListItem3.DataValue = "Visual";
            valueListItem3.DisplayText = "Visuell";
            valueListItem4.DataValue = "Text";
            valueListItem4.DisplayText = "Tekst input";
            this.inputSelectorOptionSet.Items.AddRange(new Infragistics.Win.ValueListItem[] {
            valueListItem3,
            valueListItem4});
            this.inputSelectorOptionSet.Location = new System.Drawing.Point(8, 24);
            this.inputSelectorOptionSet.Name = "inputSelectorOptionSet";
            this.inputSelectorOptionSet.SupportThemes = false;
            this.inputSelectorOptionSet.TabIndex = 3;
            this.inputSelectorOptionSet.ValueChanged += new System.EventHandler(this.ultraOptionSet2_ValueChanged);
            // 
            // ultraButton1
            // 
            this.ultraButton1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.ultraButton1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.ultraButton1.Location = new System.Drawing.Point(49, 224);
            this.ultraButton1.Name = "ultraButton1";
            this.ultraButton1.Size = new System.Drawing.Size(72, 25);
            this.ultraButton1.TabIndex = 4;
            this.ultraButton1.Text = "Ok";
            this.ultraButton1.Click += new System.EventHandler(this.ultraButton1_Click);
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Controls.Add(this.dateFormatOptionSet);
            this.opusGroupBox1.Location = new System.Drawing.Point(8, 16);
            this.opusGroupBox1.Name = "opusGroupBox1";
            this.opusGroupBox1.Size = new System.Drawing.Size(185, 64);
            this.opusGroupBox1.TabIndex = 5;
            this.opusGroupBox1.TabStop = false;
            this.opusGroupBox1.Text = "Dateformat :";
            // 
            // opusGroupBox2
            // 
            this.opusGroupBox2.Controls.Add(this.inputSelectorOptionSet);
            this.opusGroupBox2.Controls.Add(this.opusLabel1);
            this.opusGroupBox2.Controls.Add(this.opusTextBox2);
            this.opusGroupBox2.Controls.Add(this.opusTextBox1);
            this.opusGroupBox2.Controls.Add(this.opusLabel2);
            this.opusGroupBox2.Location = new System.Drawing.Point(8, 96);
            this.opusGroupBox2.Name = "opusGroupBox2";
            this.opusGroupBox2.Size = new System.Drawing.Size(185, 119);
            this.opusGroupBox2.TabIndex = 6;
            this.opusGroupBox2.TabStop = false;
            this.opusGroupBox2.Text = "Timeselector mode";
            // 
            // opusLabel1
            // 
            this.opusLabel1.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel1.Location = new System.Drawing.Point(0, 69);
            this.opusLabel1.Name = "opusLabel1";
            this.opusLabel1.Size = new System.Drawing.Size(120, 21);
            this.opusLabel1.TabIndex = 0;
            this.opusLabel1.Text = "Starttime (hhmm):";
            // 
            // opusTextBox2
            // 
            this.errorProvider.SetAllowEmpty(this.opusTextBox2, true);
            this.errorProvider.SetFieldType(this.opusTextBox2, OPUS.UI.General.FieldType.TimeField);
            this.opusTextBox2.Location = new System.Drawing.Point(133, 92);
            this.errorProvider.SetMaxSize(this.opusTextBox2, 0);
            this.errorProvider.SetMinSize(this.opusTextBox2, 0);
            this.opusTextBox2.Name = "opusTextBox2";
            this.opusTextBox2.Size = new System.Drawing.Size(40, 20);
            this.opusTextBox2.TabIndex = 3;
            this.opusTextBox2.Text = "";
            // 
            // opusTextBox1
            // 
            this.errorProvider.SetAllowEmpty(this.opusTextBox1, true);
            this.errorProvider.SetFieldType(this.opusTextBox1, OPUS.UI.General.FieldType.TimeField);
            this.opusTextBox1.Location = new System.Drawing.Point(133, 64);
            this.errorProvider.SetMaxSize(this.opusTextBox1, 0);
            this.errorProvider.SetMinSize(this.opusTextBox1, 0);
            this.opusTextBox1.Name = "opusTextBox1";
            this.opusTextBox1.Size = new System.Drawing.Size(40, 20);
            this.opusTextBox1.TabIndex = 2;
            this.opusTextBox1.Text = "";
            // 
            // opusLabel2
            // 
            this.opusLabel2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.opusLabel2.Location = new System.Drawing.Point(0, 97);
            this.opusLabel2.Name = "opusLabel2";
            this.opusLabel2.Size = new System.Drawing.Size(120, 21);
            this.opusLabel2.TabIndex = 1;
            this.opusLabel2.Text = "Endtime (hhmm):";
            // 
            // ultraButton2
            // 
            this.ultraButton2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.ultraButton2.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.ultraButton2.Location = new System.Drawing.Point(121, 224);
            this.ultraButton2.Name = "ultraButton2";
            this.ultraButton2.Size = new System.Drawing.Size(71, 25);
            this.ultraButton2.TabIndex = 7;
            this.ultraButton2.Text = "Cancel";
            this.ultraButton2.Click += new System.EventHandler(this.ultraButton2_Click);
            // 
            // frmRecallToolBox
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(200, 256);
            this.Controls.Add(this.ultraButton2);
            this.Controls.Add(this.opusGroupBox2);
            this.Controls.Add(this.opusGroupBox1);
            this.Controls.Add(this.ultraButton1);
            this.Controls.Add(this.ultraLabel2);
            this.Controls.Add(this.ultraLabel1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmRecallToolBox";
            this.ShowInTaskbar = false;
            this.Text = "Recall settings";
            ((System.ComponentModel.ISupportInitialize)(this.dateFormatOptionSet)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.inputSelectorOptionSet)).EndInit();
            this.opusGroupBox1.ResumeLayout(false);
            this.opusGroupBox2.ResumeLayout(false);
            this.ResumeLayout(false);

        }
        #endregion

        private void ultraOptionSet1_ValueChanged(object sender, System.EventArgs e)
        {
            UltraOptionSet senderOptionSet = (UltraOptionSet)sender;

            switch(senderOptionSet.Value.ToString())
            {
                case "MM/DD":
                    ShortDateFormatSelected(sender, e);
                    break;
                case "MM/DD/YY":
                    LongDateFormatSelected(sender, e);
                    break;
                default:
                    break;
            }
        }

        private void ultraOptionSet2_ValueChanged(object sender, System.EventArgs e)
        {
            UltraOptionSet senderOptionSet = (UltraOptionSet)sender;

            switch(senderOptionSet.Value.ToString())
            {
                case "Text":
                    opusTextBox1.Enabled = false; 
                    opusTextBox2.Enabled = false;
                    TextSelectionModeSelected(sender, e);
                    break;
                case "Visual":
                    opusTextBox1.Enabled = true; 
                    opusTextBox2.Enabled = true;
                    VisualSelectionModeSelected(sender, e);
                    break;
                default:
                    break;
            }
        }

        private void ultraButton1_Click(object sender, System.EventArgs e)
        {
            try
            {
                Ok(this, e);
                this.Close();
            }
            catch(Exception E1)
            {
                this.HandleError(E1); 
            } 
        }

        private void ultraButton2_Click(object sender, System.EventArgs e)
        {
            try
            {
                Cancel(this, e);
            }
            catch(Exception E1)
            {
                this.HandleError(E1); 
            }
        }

        private void opusTextBox_Enter(object sender, System.EventArgs e)
        {
            ((OpusTextBox)sender).SelectAll();
        }

        private void Translate()
        {
            try
            {
                this.ultraLabel1.Text = OPUS.UI.Scheduler.Properties.Resources.ResText_DateFormat + ":";
                this.ultraButton1.Text = GetString("cmdOK_Text", "Ok", false);
                this.opusGroupBox1.Text = OPUS.UI.Scheduler.Properties.Resources.ResText_DateFormat + ":";
                this.opusGroupBox2.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallToolBox_opusGroupBox2_Text;
                this.opusLabel1.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallToolBox_opusLabel1_Text + ":";
                this.opusLabel2.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallToolBox_opusLabel2_Text + ":";
                this.ultraButton2.Text = GetString("cmdCancel_Text", "Cancel", false);
                this.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallToolBox_Text;
                this.ultraButton2.Text = OPUS.UI.Scheduler.Properties.Resources.frmRecallToolBox_ultraButton2_Text;
            }
            catch
            {}
        }
    }
}
