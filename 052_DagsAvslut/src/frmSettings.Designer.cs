namespace DagsAvslut
{
	public partial class frmSettings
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
			this.cboTerminalType = new System.Windows.Forms.ComboBox();
			this.btnSave = new System.Windows.Forms.Button();
			this.btnCancel = new System.Windows.Forms.Button();
			this.grpBelrirex = new System.Windows.Forms.GroupBox();
			this.cboBelrirexTerminal = new System.Windows.Forms.ComboBox();
			this.txtBelrirexIPAddressOrComPort = new System.Windows.Forms.TextBox();
			this.lblBelrirexIPAddressOrComPort = new System.Windows.Forms.Label();
			this.tableBelrirex = new System.Windows.Forms.TableLayoutPanel();
			this.grpBelrirexMode = new System.Windows.Forms.GroupBox();
			this.rbBelrirexMulti = new System.Windows.Forms.RadioButton();
			this.rbBelrirexSimple = new System.Windows.Forms.RadioButton();
			this.tableVerifone = new System.Windows.Forms.TableLayoutPanel();
			this.grpVerifoneMode = new System.Windows.Forms.GroupBox();
			this.rbVerifoneMulti = new System.Windows.Forms.RadioButton();
			this.rbVerifoneSimple = new System.Windows.Forms.RadioButton();
			this.grpVerifone = new System.Windows.Forms.GroupBox();
			this.txtVerifoneIPAddress = new System.Windows.Forms.TextBox();
			this.lblVerifoneIPAddress = new System.Windows.Forms.Label();
			this.grpBelrirex.SuspendLayout();
			this.tableBelrirex.SuspendLayout();
			this.grpBelrirexMode.SuspendLayout();
			this.tableVerifone.SuspendLayout();
			this.grpVerifoneMode.SuspendLayout();
			this.grpVerifone.SuspendLayout();
			this.SuspendLayout();
			// 
			// lblTerminalType
			// 
			this.lblTerminalType.AutoSize = true;
			this.lblTerminalType.Location = new System.Drawing.Point(11, 22);
			this.lblTerminalType.Name = "lblTerminalType";
			this.lblTerminalType.Size = new System.Drawing.Size(64, 13);
			this.lblTerminalType.TabIndex = 0;
			this.lblTerminalType.Text = "Terminaltyp:";
			// 
			// cboTerminalType
			// 
			this.cboTerminalType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboTerminalType.FormattingEnabled = true;
			this.cboTerminalType.Location = new System.Drawing.Point(103, 19);
			this.cboTerminalType.Name = "cboTerminalType";
			this.cboTerminalType.Size = new System.Drawing.Size(137, 21);
			this.cboTerminalType.TabIndex = 1;
			this.cboTerminalType.SelectedIndexChanged += new System.EventHandler(this.cboTerminalType_SelectedIndexChanged);
			// 
			// btnSave
			// 
			this.btnSave.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK;
			this.btnSave.Location = new System.Drawing.Point(344, 263);
			this.btnSave.Name = "btnSave";
			this.btnSave.Size = new System.Drawing.Size(75, 23);
			this.btnSave.TabIndex = 9;
			this.btnSave.Text = "OK";
			this.btnSave.UseVisualStyleBackColor = true;
			this.btnSave.Click += new System.EventHandler(this.btnSave_Click);
			// 
			// btnCancel
			// 
			this.btnCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
			this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.btnCancel.Location = new System.Drawing.Point(438, 263);
			this.btnCancel.Name = "btnCancel";
			this.btnCancel.Size = new System.Drawing.Size(75, 23);
			this.btnCancel.TabIndex = 10;
			this.btnCancel.Text = "Avbryt";
			this.btnCancel.UseVisualStyleBackColor = true;
			// 
			// grpBelrirex
			// 
			this.grpBelrirex.Controls.Add(this.cboBelrirexTerminal);
			this.grpBelrirex.Controls.Add(this.txtBelrirexIPAddressOrComPort);
			this.grpBelrirex.Controls.Add(this.lblBelrirexIPAddressOrComPort);
			this.grpBelrirex.Location = new System.Drawing.Point(253, 3);
			this.grpBelrirex.Name = "grpBelrirex";
			this.grpBelrirex.Size = new System.Drawing.Size(243, 94);
			this.grpBelrirex.TabIndex = 7;
			this.grpBelrirex.TabStop = false;
			this.grpBelrirex.Text = "Belrirex inställningar";
			// 
			// cboBelrirexTerminal
			// 
			this.cboBelrirexTerminal.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
			this.cboBelrirexTerminal.FormattingEnabled = true;
			this.cboBelrirexTerminal.Location = new System.Drawing.Point(14, 19);
			this.cboBelrirexTerminal.Name = "cboBelrirexTerminal";
			this.cboBelrirexTerminal.Size = new System.Drawing.Size(220, 21);
			this.cboBelrirexTerminal.TabIndex = 6;
			this.cboBelrirexTerminal.SelectedIndexChanged += new System.EventHandler(this.cboBelrirexTerminal_SelectedIndexChanged);
			// 
			// txtBelrirexIPAddressOrComPort
			// 
			this.txtBelrirexIPAddressOrComPort.Location = new System.Drawing.Point(14, 64);
			this.txtBelrirexIPAddressOrComPort.Name = "txtBelrirexIPAddressOrComPort";
			this.txtBelrirexIPAddressOrComPort.Size = new System.Drawing.Size(220, 20);
			this.txtBelrirexIPAddressOrComPort.TabIndex = 7;
			// 
			// lblBelrirexIPAddressOrComPort
			// 
			this.lblBelrirexIPAddressOrComPort.AutoSize = true;
			this.lblBelrirexIPAddressOrComPort.Location = new System.Drawing.Point(14, 48);
			this.lblBelrirexIPAddressOrComPort.Name = "lblBelrirexIPAddressOrComPort";
			this.lblBelrirexIPAddressOrComPort.Size = new System.Drawing.Size(54, 13);
			this.lblBelrirexIPAddressOrComPort.TabIndex = 2;
			this.lblBelrirexIPAddressOrComPort.Text = "IP-adress:";
			// 
			// tableBelrirex
			// 
			this.tableBelrirex.ColumnCount = 2;
			this.tableBelrirex.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250F));
			this.tableBelrirex.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableBelrirex.Controls.Add(this.grpBelrirex, 1, 0);
			this.tableBelrirex.Controls.Add(this.grpBelrirexMode, 0, 0);
			this.tableBelrirex.Location = new System.Drawing.Point(14, 46);
			this.tableBelrirex.Name = "tableBelrirex";
			this.tableBelrirex.RowCount = 1;
			this.tableBelrirex.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F));
			this.tableBelrirex.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F));
			this.tableBelrirex.Size = new System.Drawing.Size(503, 100);
			this.tableBelrirex.TabIndex = 12;
			// 
			// grpBelrirexMode
			// 
			this.grpBelrirexMode.Controls.Add(this.rbBelrirexMulti);
			this.grpBelrirexMode.Controls.Add(this.rbBelrirexSimple);
			this.grpBelrirexMode.Location = new System.Drawing.Point(3, 3);
			this.grpBelrirexMode.Name = "grpBelrirexMode";
			this.grpBelrirexMode.Size = new System.Drawing.Size(243, 63);
			this.grpBelrirexMode.TabIndex = 8;
			this.grpBelrirexMode.TabStop = false;
			this.grpBelrirexMode.Text = "Enkel eller multi";
			// 
			// rbBelrirexMulti
			// 
			this.rbBelrirexMulti.AutoSize = true;
			this.rbBelrirexMulti.Location = new System.Drawing.Point(95, 41);
			this.rbBelrirexMulti.Name = "rbBelrirexMulti";
			this.rbBelrirexMulti.Size = new System.Drawing.Size(47, 17);
			this.rbBelrirexMulti.TabIndex = 6;
			this.rbBelrirexMulti.TabStop = true;
			this.rbBelrirexMulti.Text = "Multi";
			this.rbBelrirexMulti.UseVisualStyleBackColor = true;
			// 
			// rbBelrirexSimple
			// 
			this.rbBelrirexSimple.AutoSize = true;
			this.rbBelrirexSimple.Location = new System.Drawing.Point(95, 18);
			this.rbBelrirexSimple.Name = "rbBelrirexSimple";
			this.rbBelrirexSimple.Size = new System.Drawing.Size(52, 17);
			this.rbBelrirexSimple.TabIndex = 5;
			this.rbBelrirexSimple.TabStop = true;
			this.rbBelrirexSimple.Text = "Enkel";
			this.rbBelrirexSimple.UseVisualStyleBackColor = true;
			// 
			// tableVerifone
			// 
			this.tableVerifone.ColumnCount = 2;
			this.tableVerifone.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 250F));
			this.tableVerifone.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
			this.tableVerifone.Controls.Add(this.grpVerifoneMode, 0, 0);
			this.tableVerifone.Controls.Add(this.grpVerifone, 1, 0);
			this.tableVerifone.Location = new System.Drawing.Point(14, 152);
			this.tableVerifone.Name = "tableVerifone";
			this.tableVerifone.RowCount = 1;
			this.tableVerifone.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F));
			this.tableVerifone.RowStyles.Add(new System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 100F));
			this.tableVerifone.Size = new System.Drawing.Size(503, 100);
			this.tableVerifone.TabIndex = 13;
			// 
			// grpVerifoneMode
			// 
			this.grpVerifoneMode.Controls.Add(this.rbVerifoneMulti);
			this.grpVerifoneMode.Controls.Add(this.rbVerifoneSimple);
			this.grpVerifoneMode.Location = new System.Drawing.Point(3, 3);
			this.grpVerifoneMode.Name = "grpVerifoneMode";
			this.grpVerifoneMode.Size = new System.Drawing.Size(243, 63);
			this.grpVerifoneMode.TabIndex = 16;
			this.grpVerifoneMode.TabStop = false;
			this.grpVerifoneMode.Text = "Enkel eller multi";
			// 
			// rbVerifoneMulti
			// 
			this.rbVerifoneMulti.AutoSize = true;
			this.rbVerifoneMulti.Location = new System.Drawing.Point(95, 41);
			this.rbVerifoneMulti.Name = "rbVerifoneMulti";
			this.rbVerifoneMulti.Size = new System.Drawing.Size(47, 17);
			this.rbVerifoneMulti.TabIndex = 6;
			this.rbVerifoneMulti.TabStop = true;
			this.rbVerifoneMulti.Text = "Multi";
			this.rbVerifoneMulti.UseVisualStyleBackColor = true;
			// 
			// rbVerifoneSimple
			// 
			this.rbVerifoneSimple.AutoSize = true;
			this.rbVerifoneSimple.Location = new System.Drawing.Point(95, 18);
			this.rbVerifoneSimple.Name = "rbVerifoneSimple";
			this.rbVerifoneSimple.Size = new System.Drawing.Size(52, 17);
			this.rbVerifoneSimple.TabIndex = 5;
			this.rbVerifoneSimple.TabStop = true;
			this.rbVerifoneSimple.Text = "Enkel";
			this.rbVerifoneSimple.UseVisualStyleBackColor = true;
			// 
			// grpVerifone
			// 
			this.grpVerifone.Controls.Add(this.txtVerifoneIPAddress);
			this.grpVerifone.Controls.Add(this.lblVerifoneIPAddress);
			this.grpVerifone.Location = new System.Drawing.Point(253, 3);
			this.grpVerifone.Name = "grpVerifone";
			this.grpVerifone.Size = new System.Drawing.Size(243, 63);
			this.grpVerifone.TabIndex = 17;
			this.grpVerifone.TabStop = false;
			this.grpVerifone.Text = "Verifone inställningar";
			// 
			// txtVerifoneIPAddress
			// 
			this.txtVerifoneIPAddress.Location = new System.Drawing.Point(14, 35);
			this.txtVerifoneIPAddress.Name = "txtVerifoneIPAddress";
			this.txtVerifoneIPAddress.Size = new System.Drawing.Size(220, 20);
			this.txtVerifoneIPAddress.TabIndex = 7;
			// 
			// lblVerifoneIPAddress
			// 
			this.lblVerifoneIPAddress.AutoSize = true;
			this.lblVerifoneIPAddress.Location = new System.Drawing.Point(14, 19);
			this.lblVerifoneIPAddress.Name = "lblVerifoneIPAddress";
			this.lblVerifoneIPAddress.Size = new System.Drawing.Size(54, 13);
			this.lblVerifoneIPAddress.TabIndex = 2;
			this.lblVerifoneIPAddress.Text = "IP-adress:";
			// 
			// frmSettings
			// 
			this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.ClientSize = new System.Drawing.Size(525, 298);
			this.Controls.Add(this.tableVerifone);
			this.Controls.Add(this.tableBelrirex);
			this.Controls.Add(this.btnCancel);
			this.Controls.Add(this.btnSave);
			this.Controls.Add(this.cboTerminalType);
			this.Controls.Add(this.lblTerminalType);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSettings";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "Dagsavslut Inställningar";
			this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmSettings_FormClosing);
			this.grpBelrirex.ResumeLayout(false);
			this.grpBelrirex.PerformLayout();
			this.tableBelrirex.ResumeLayout(false);
			this.grpBelrirexMode.ResumeLayout(false);
			this.grpBelrirexMode.PerformLayout();
			this.tableVerifone.ResumeLayout(false);
			this.grpVerifoneMode.ResumeLayout(false);
			this.grpVerifoneMode.PerformLayout();
			this.grpVerifone.ResumeLayout(false);
			this.grpVerifone.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();

		}

		#endregion

		private System.Windows.Forms.Label lblTerminalType;
		private System.Windows.Forms.ComboBox cboTerminalType;
		private System.Windows.Forms.Button btnSave;
		private System.Windows.Forms.Button btnCancel;
		private System.Windows.Forms.GroupBox grpBelrirex;
		private System.Windows.Forms.TextBox txtBelrirexIPAddressOrComPort;
		private System.Windows.Forms.Label lblBelrirexIPAddressOrComPort;
		private System.Windows.Forms.ComboBox cboBelrirexTerminal;
		private System.Windows.Forms.TableLayoutPanel tableBelrirex;
		private System.Windows.Forms.GroupBox grpBelrirexMode;
		private System.Windows.Forms.RadioButton rbBelrirexMulti;
		private System.Windows.Forms.RadioButton rbBelrirexSimple;
		private System.Windows.Forms.TableLayoutPanel tableVerifone;
		private System.Windows.Forms.GroupBox grpVerifoneMode;
		private System.Windows.Forms.RadioButton rbVerifoneMulti;
		private System.Windows.Forms.RadioButton rbVerifoneSimple;
		private System.Windows.Forms.GroupBox grpVerifone;
		private System.Windows.Forms.TextBox txtVerifoneIPAddress;
		private System.Windows.Forms.Label lblVerifoneIPAddress;
	}
}
