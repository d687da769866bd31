namespace DagsAvslut
{
    public partial class frmMessageMaintenance
    {
        /// <summary>
        /// Required designer variable.
        /// </summary>
        private System.ComponentModel.IContainer components = null;

        /// <summary>
        /// Clean up any resources being used.
        /// </summary>
        /// <param name="disposing">true if managed resources should be disposed; otherwise, false.</param>
        protected override void Dispose(bool disposing)
        {
            if (disposing && (components != null))
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region Windows Form Designer generated code

        /// <summary>
        /// Required method for Designer support - do not modify
        /// the contents of this method with the code editor.
        /// </summary>
        private void InitializeComponent()
        {
            this.lblTerminalType = new System.Windows.Forms.Label();
            this.SuspendLayout();
            // 
            // lblTerminalType
            // 
            this.lblTerminalType.AutoSize = true;
            this.lblTerminalType.Location = new System.Drawing.Point(12, 9);
            this.lblTerminalType.Name = "lblTerminalType";
            this.lblTerminalType.Size = new System.Drawing.Size(305, 13);
            this.lblTerminalType.TabIndex = 1;
            this.lblTerminalType.Text = "Förbereder dagsavslut och kontrollerar terminalens inställningar...";
            // 
            // frmMessageMaintenance
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(330, 31);
            this.Controls.Add(this.lblTerminalType);
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmMessageMaintenance";
            this.ShowIcon = false;
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Belrirex meddelande";
            this.ResumeLayout(false);
            this.PerformLayout();

        }

        #endregion

        private System.Windows.Forms.Label lblTerminalType;


    }
}
