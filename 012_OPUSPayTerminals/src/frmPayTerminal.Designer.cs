using System.Drawing;
using System.Windows.Forms;

namespace OPUS.PayTerminals
{
    partial class frmPayTerminal
    {
        private System.ComponentModel.IContainer components = null;
        private Label lblInfo;
        private GroupBox grpStatus;
        private RichTextBox txtDisplay;
        private Button cmdOK;
        private Button cmdCancel;
        private Button cmdClose;
        private TextBox txtCtrlNo;
        private Label lblContrNo;

        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.lblInfo = new Label();
            this.grpStatus = new GroupBox();
            this.txtDisplay = new RichTextBox();
            this.cmdOK = new Button();
            this.cmdCancel = new Button();
            this.cmdClose = new Button();
            this.txtCtrlNo = new TextBox();
            this.lblContrNo = new Label();
            this.grpStatus.SuspendLayout();
            this.SuspendLayout();
            // lblInfo
            this.lblInfo.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            this.lblInfo.BackColor = Color.Navy;
            this.lblInfo.ForeColor = Color.White;
            this.lblInfo.Font = new Font("Verdana", 14.25F);
            this.lblInfo.Location = new Point(7, 10);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new Size(283, 30);
            this.lblInfo.TextAlign = ContentAlignment.MiddleLeft;
            // grpStatus
            this.grpStatus.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.grpStatus.Controls.Add(this.txtDisplay);
            this.grpStatus.Location = new Point(7, 48);
            this.grpStatus.Name = "grpStatus";
            this.grpStatus.Size = new Size(282, 371);
            this.grpStatus.TabStop = false;
            this.grpStatus.Text = "Status";
            // txtDisplay
            this.txtDisplay.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.txtDisplay.BackColor = Color.AliceBlue;
            this.txtDisplay.ReadOnly = true;
            this.txtDisplay.Font = new Font("Courier New", 8.25F);
            this.txtDisplay.Location = new Point(5, 17);
            this.txtDisplay.Name = "txtDisplay";
            this.txtDisplay.Size = new Size(272, 348);
            // lblContrNo
            this.lblContrNo.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            this.lblContrNo.Location = new Point(7, 434);
            this.lblContrNo.Name = "lblContrNo";
            this.lblContrNo.Size = new Size(116, 18);
            this.lblContrNo.Text = "Control number:";
            this.lblContrNo.TextAlign = ContentAlignment.MiddleRight;
            // txtCtrlNo
            this.txtCtrlNo.Anchor = AnchorStyles.Bottom | AnchorStyles.Left;
            this.txtCtrlNo.Location = new Point(129, 431);
            this.txtCtrlNo.Name = "txtCtrlNo";
            this.txtCtrlNo.Size = new Size(75, 26);
            // cmdOK
            this.cmdOK.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdOK.Location = new Point(207, 431);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new Size(76, 24);
            this.cmdOK.Text = "OK";
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // cmdCancel
            this.cmdCancel.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdCancel.DialogResult = DialogResult.Cancel;
            this.cmdCancel.Location = new Point(207, 462);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new Size(76, 24);
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // cmdClose
            this.cmdClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdClose.Location = new Point(207, 462);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new Size(76, 24);
            this.cmdClose.Text = "Close";
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // frmPayTerminal
            this.ClientSize = new Size(297, 494);
            this.Controls.Add(this.lblInfo);
            this.Controls.Add(this.grpStatus);
            this.Controls.Add(this.lblContrNo);
            this.Controls.Add(this.txtCtrlNo);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.cmdClose);
            this.FormBorderStyle = FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmPayTerminal";
            this.StartPosition = FormStartPosition.CenterScreen;
            this.Text = "frmPayTerminal";
            this.grpStatus.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
