using System;
using System.Drawing;
using System.ComponentModel;
using System.Windows.Forms;
using System.Resources;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.PayTerminals;
using OPUS.UI.DBManager;

namespace OPUS.UI.Main
{
  internal partial class frmBusiness : frmMainActor
  {
    #region
    /// <summary>
    /// Sets up economy panel controls; sender ID is masked, min and max size 16.
    /// </summary>
    private void InitializeComponentPart2()
    {
      System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBusiness));

      this.lblSenderID.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.lblSenderID.Location = new System.Drawing.Point(9, 71);
      this.lblSenderID.Name = "lblSenderID";
      this.lblSenderID.RightToLeft = System.Windows.Forms.RightToLeft.No;
      this.lblSenderID.Size = new System.Drawing.Size(75, 16);
      this.lblSenderID.TabIndex = 29;
      this.lblSenderID.Text = "Sender ID:";

      this.txtSenderID.AcceptsReturn = true;
      this.errorProvider.SetAllowEmpty(this.txtSenderID, true);
      this.txtSenderID.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
      this.txtSenderID.BackColor = System.Drawing.SystemColors.Window;
      this.txtSenderID.Cursor = System.Windows.Forms.Cursors.IBeam;
      this.errorProvider.SetFieldType(this.txtSenderID, FieldType.Free);
      this.txtSenderID.Font = new System.Drawing.Font("Arial", 8F);
      this.txtSenderID.ForeColor = System.Drawing.SystemColors.WindowText;
      this.txtSenderID.Location = new System.Drawing.Point(84, 67);
      this.txtSenderID.MaxLength = 0;
      this.errorProvider.SetMaxSize(this.txtSenderID, 16);
      this.errorProvider.SetMinSize(this.txtSenderID, 16);
      this.txtSenderID.Name = "txtSenderID";
      this.txtSenderID.RightToLeft = System.Windows.Forms.RightToLeft.No;
      this.txtSenderID.Size = new System.Drawing.Size(197, 20);
      this.txtSenderID.TabIndex = 1;
      this.txtSenderID.UseSystemPasswordChar = true;

      this.lblSMSInfo.BorderColor = System.Drawing.Color.Black;
      this.lblSMSInfo.BorderWidth = 1;
      this.lblSMSInfo.Cursor = System.Windows.Forms.Cursors.Default;
      this.lblSMSInfo.Font = new System.Drawing.Font("Arial", 8F);
      this.lblSMSInfo.ForeColor = System.Drawing.SystemColors.ControlText;
      this.lblSMSInfo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
      this.lblSMSInfo.Location = new System.Drawing.Point(6, 18);
      this.lblSMSInfo.Name = "lblSMSInfo";
      this.lblSMSInfo.RightToLeft = System.Windows.Forms.RightToLeft.No;
      this.lblSMSInfo.Size = new System.Drawing.Size(270, 16);
      this.lblSMSInfo.TabIndex = 30;
      this.lblSMSInfo.Text = "To order go to General Wireless’ web site";
      //
      // cmdEnterprise
      //
      this.cmdEnterprise.DockingControl = null;
      this.cmdEnterprise.Font = new System.Drawing.Font("Arial", 9.75F, ((System.Drawing.FontStyle)((System.Drawing.FontStyle.Bold))), System.Drawing.GraphicsUnit.Point, 0);
      this.cmdEnterprise.Location = new System.Drawing.Point(222, 16);
      this.cmdEnterprise.Name = "cmdEnterprise";
      this.cmdEnterprise.Size = new System.Drawing.Size(25, 20);
      this.cmdEnterprise.TabIndex = 303;
      this.cmdEnterprise.Text = "...";
      this.cmdEnterprise.Click += new System.EventHandler(this.cmdEnterprise_Click);
      //
      // cboEnterprise
      //
      this.errorProvider.SetAllowEmpty(this.cboEnterprise, true);
      this.cboEnterprise.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboEnterprise, OPUS.UI.General.FieldType.Varchar);
      this.cboEnterprise.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboEnterprise.IntegralHeight = false;
      this.cboEnterprise.ItemHeight = 13;
      this.cboEnterprise.Location = new System.Drawing.Point(6, 16);
      this.errorProvider.SetMaxSize(this.cboEnterprise, 0);
      this.errorProvider.SetMinSize(this.cboEnterprise, 0);
      this.cboEnterprise.Name = "cboEnterprise";
      this.cboEnterprise.Size = new System.Drawing.Size(210, 21);
      this.cboEnterprise.TabIndex = 302;
      this.cboEnterprise.SelectedIndexChanged += new System.EventHandler(cboEnterprise_SelectedIndexChanged);
      //
      // cmdPanelEconomy
      //
      this.cmdPanelEconomy.BackColor = System.Drawing.Color.Ivory;
      this.cmdPanelEconomy.DockingControl = null;
      this.cmdPanelEconomy.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.cmdPanelEconomy.Location = new System.Drawing.Point(417, 60);
      this.cmdPanelEconomy.Name = "cmdPanelEconomy";
      this.cmdPanelEconomy.Size = new System.Drawing.Size(75, 23);
      this.cmdPanelEconomy.TabIndex = 302;
      this.cmdPanelEconomy.Text = "Economy";
      this.cmdPanelEconomy.UseVisualStyleBackColor = false;
      this.cmdPanelEconomy.Click += new System.EventHandler(this.cmdPanel3_Click);
      //
      // cmdPanel2
      //
      this.cmdPanel2.BackColor = System.Drawing.Color.Transparent;
      this.cmdPanel2.DockingControl = null;
      this.cmdPanel2.FlatStyle = System.Windows.Forms.FlatStyle.Flat;
      this.cmdPanel2.Location = new System.Drawing.Point(491, 60);
      this.cmdPanel2.Name = "cmdPanel2";
      this.cmdPanel2.Size = new System.Drawing.Size(75, 23);
      this.cmdPanel2.TabIndex = 303;
      this.cmdPanel2.Text = "Other";
      this.cmdPanel2.UseVisualStyleBackColor = false;
      this.cmdPanel2.Click += new System.EventHandler(this.cmdPanel2_Click);

      //
      // panelEconomy
      //
      this.panelEconomy.BackColor = System.Drawing.Color.Transparent;
      this.panelEconomy.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
      this.panelEconomy.Controls.Add(this.tableLayoutPanelEconomy);
      this.panelEconomy.Location = new System.Drawing.Point(417, 82);
      this.panelEconomy.Name = "panelEconomy";
      this.panelEconomy.Size = new System.Drawing.Size(603, 641);
      this.panelEconomy.TabIndex = 205;
      //
      // tableLayoutPanelEconomy
      //
      this.tableLayoutPanelEconomy.ColumnCount = 2;
      this.tableLayoutPanelEconomy.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100F));
      this.tableLayoutPanelEconomy.ColumnStyles.Add(new System.Windows.Forms.ColumnStyle());
      this.tableLayoutPanelEconomy.Controls.Add(this.grpDimension, 0, 8);
      this.tableLayoutPanelEconomy.Controls.Add(this.grpExport, 0, 7);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox2, 0, 0);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox4, 0, 6);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBoxPayTerminal, 0, 5);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox7, 0, 2);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox3, 1, 0);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox6, 0, 4);
      this.tableLayoutPanelEconomy.Controls.Add(this.groupBox5, 0, 1);
      this.tableLayoutPanelEconomy.Controls.Add(this.gbAccountType, 0, 3);
      this.tableLayoutPanelEconomy.Controls.Add(this.pnlMiscFunctions, 1, 1);
      this.tableLayoutPanelEconomy.Dock = System.Windows.Forms.DockStyle.Fill;
      this.tableLayoutPanelEconomy.Location = new System.Drawing.Point(0, 0);
      this.tableLayoutPanelEconomy.Margin = new System.Windows.Forms.Padding(0);
      this.tableLayoutPanelEconomy.Name = "tableLayoutPanelEconomy";
      this.tableLayoutPanelEconomy.RowCount = 9;
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.RowStyles.Add(new System.Windows.Forms.RowStyle());
      this.tableLayoutPanelEconomy.Size = new System.Drawing.Size(601, 639);
      this.tableLayoutPanelEconomy.TabIndex = 68;
      //
      // grpDimension
      //
      this.tableLayoutPanelEconomy.SetColumnSpan(this.grpDimension, 2);
      this.grpDimension.Controls.Add(this.lblDimensionCostCenter);
      this.grpDimension.Controls.Add(this.txtBellarenCostCenter);
      this.grpDimension.Controls.Add(this.lblBellarenCostCenter);
      this.grpDimension.Controls.Add(this.cboDimensionCostCenter);
      this.grpDimension.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.grpDimension.Location = new System.Drawing.Point(3, 645);
      this.grpDimension.Name = "grpDimension";
      this.grpDimension.Size = new System.Drawing.Size(595, 40);
      this.grpDimension.TabIndex = 1003;
      this.grpDimension.TabStop = false;
      this.grpDimension.Visible = false;
      //
      // lblDimensionCostCenter
      //
      this.lblDimensionCostCenter.AutoSize = true;
      this.lblDimensionCostCenter.BorderColor = System.Drawing.Color.Black;
      this.lblDimensionCostCenter.BorderWidth = 1;
      this.lblDimensionCostCenter.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.lblDimensionCostCenter.Location = new System.Drawing.Point(303, 18);
      this.lblDimensionCostCenter.Name = "lblDimensionCostCenter";
      this.lblDimensionCostCenter.Size = new System.Drawing.Size(112, 13);
      this.lblDimensionCostCenter.TabIndex = 219;
      this.lblDimensionCostCenter.Text = "Dimension cost center";
      //
      // txtBellarenCostCenter
      //
      this.errorProvider.SetAllowEmpty(this.txtBellarenCostCenter, true);
      this.errorProvider.SetFieldType(this.txtBellarenCostCenter, OPUS.UI.General.FieldType.Varchar);
      this.txtBellarenCostCenter.Location = new System.Drawing.Point(104, 14);
      this.txtBellarenCostCenter.MaxLength = 20;
      this.errorProvider.SetMaxSize(this.txtBellarenCostCenter, 0);
      this.errorProvider.SetMinSize(this.txtBellarenCostCenter, 0);
      this.txtBellarenCostCenter.Name = "txtBellarenCostCenter";
      this.txtBellarenCostCenter.Size = new System.Drawing.Size(153, 20);
      this.txtBellarenCostCenter.TabIndex = 1004;
      //
      // lblBellarenCostCenter
      //
      this.lblBellarenCostCenter.AutoSize = true;
      this.lblBellarenCostCenter.BorderColor = System.Drawing.Color.Black;
      this.lblBellarenCostCenter.BorderWidth = 1;
      this.lblBellarenCostCenter.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
      this.lblBellarenCostCenter.Location = new System.Drawing.Point(7, 18);
      this.lblBellarenCostCenter.Name = "lblBellarenCostCenter";
      this.lblBellarenCostCenter.Size = new System.Drawing.Size(61, 13);
      this.lblBellarenCostCenter.TabIndex = 219;
      this.lblBellarenCostCenter.Text = "Cost center";
      //
      // cboDimensionCostCenter
      //
      this.errorProvider.SetAllowEmpty(this.cboDimensionCostCenter, true);
      this.cboDimensionCostCenter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboDimensionCostCenter, OPUS.UI.General.FieldType.Varchar);
      this.cboDimensionCostCenter.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboDimensionCostCenter.IntegralHeight = false;
      this.cboDimensionCostCenter.ItemHeight = 13;
      this.cboDimensionCostCenter.Location = new System.Drawing.Point(483, 14);
      this.errorProvider.SetMaxSize(this.cboDimensionCostCenter, 0);
      this.errorProvider.SetMinSize(this.cboDimensionCostCenter, 0);
      this.cboDimensionCostCenter.Name = "cboDimensionCostCenter";
      this.cboDimensionCostCenter.Size = new System.Drawing.Size(95, 21);
      this.cboDimensionCostCenter.TabIndex = 1005;
      //
      // grpExport
      //
      this.tableLayoutPanelEconomy.SetColumnSpan(this.grpExport, 2);
      this.grpExport.Controls.Add(this.cmdSelectFolder);
      this.grpExport.Controls.Add(this.txtExportFilePath);
      this.grpExport.Controls.Add(this.gbExportRules);
      this.grpExport.Controls.Add(this.cboExportFileType);
      this.grpExport.Controls.Add(this.lblExportFileType);
      this.grpExport.Controls.Add(this.lblExportFilePath);
      this.grpExport.Location = new System.Drawing.Point(3, 555);
      this.grpExport.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
      this.grpExport.Name = "grpExport";
      this.grpExport.Size = new System.Drawing.Size(595, 87);
      this.grpExport.TabIndex = 67;
      this.grpExport.TabStop = false;
      //
      // cmdSelectFolder
      //
      this.cmdSelectFolder.DockingControl = null;
      this.cmdSelectFolder.Location = new System.Drawing.Point(264, 15);
      this.cmdSelectFolder.Name = "cmdSelectFolder";
      this.cmdSelectFolder.Size = new System.Drawing.Size(21, 19);
      this.cmdSelectFolder.TabIndex = 1007;
      this.cmdSelectFolder.Text = "...";
      this.cmdSelectFolder.UseVisualStyleBackColor = true;
      this.cmdSelectFolder.Click += new System.EventHandler(this.cmdSelectFolder_Click);
      //
      // txtExportFilePath
      //
      this.errorProvider.SetAllowEmpty(this.txtExportFilePath, true);
      this.errorProvider.SetFieldType(this.txtExportFilePath, OPUS.UI.General.FieldType.Varchar);
      this.txtExportFilePath.Location = new System.Drawing.Point(104, 14);
      this.errorProvider.SetMaxSize(this.txtExportFilePath, 0);
      this.errorProvider.SetMinSize(this.txtExportFilePath, 0);
      this.txtExportFilePath.Name = "txtExportFilePath";
      this.txtExportFilePath.ReadOnly = true;
      this.txtExportFilePath.Size = new System.Drawing.Size(154, 20);
      this.txtExportFilePath.TabIndex = 1004;
      //
      // gbExportRules
      //
      this.gbExportRules.Controls.Add(this.chkRollbackFeesForCredicare);
      this.gbExportRules.Controls.Add(this.cboInvoiceExportStatus);
      this.gbExportRules.Controls.Add(this.dtpExportInvoiceDate);
      this.gbExportRules.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.gbExportRules.Location = new System.Drawing.Point(291, 6);
      this.gbExportRules.Name = "gbExportRules";
      this.gbExportRules.Size = new System.Drawing.Size(298, 75);
      this.gbExportRules.TabIndex = 1002;
      this.gbExportRules.TabStop = false;
      this.gbExportRules.Text = "ExportRules";
      //
      // chkRollbackFeesForCredicare
      //
      this.chkRollbackFeesForCredicare.AutoSize = true;
      this.chkRollbackFeesForCredicare.DockingControl = null;
      this.chkRollbackFeesForCredicare.Location = new System.Drawing.Point(15, 58);
      this.chkRollbackFeesForCredicare.Name = "chkRollbackFeesForCredicare";
      this.chkRollbackFeesForCredicare.Size = new System.Drawing.Size(151, 17);
      this.chkRollbackFeesForCredicare.TabIndex = 1007;
      this.chkRollbackFeesForCredicare.Text = "RollbackFeesForCredicare";
      this.chkRollbackFeesForCredicare.UseVisualStyleBackColor = true;
      this.chkRollbackFeesForCredicare.Visible = false;
      //
      // cboInvoiceExportStatus
      //
      this.errorProvider.SetAllowEmpty(this.cboInvoiceExportStatus, true);
      this.cboInvoiceExportStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboInvoiceExportStatus, OPUS.UI.General.FieldType.Varchar);
      this.cboInvoiceExportStatus.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboInvoiceExportStatus.IntegralHeight = false;
      this.cboInvoiceExportStatus.ItemHeight = 13;
      this.cboInvoiceExportStatus.Location = new System.Drawing.Point(15, 15);
      this.errorProvider.SetMaxSize(this.cboInvoiceExportStatus, 0);
      this.errorProvider.SetMinSize(this.cboInvoiceExportStatus, 0);
      this.cboInvoiceExportStatus.Name = "cboInvoiceExportStatus";
      this.cboInvoiceExportStatus.Size = new System.Drawing.Size(272, 21);
      this.cboInvoiceExportStatus.TabIndex = 303;
      this.cboInvoiceExportStatus.SelectedIndexChanged += new System.EventHandler(cboInvoiceExportStatus_SelectedIndexChanged);
      //
      // dtpExportInvoiceDate
      //
      this.dtpExportInvoiceDate.CalendarDimensions = new System.Drawing.Size(3, 2);
      this.dtpExportInvoiceDate.Location = new System.Drawing.Point(190, 38);
      this.dtpExportInvoiceDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
      this.dtpExportInvoiceDate.MinDate = new System.DateTime(2016, 1, 1, 0, 0, 0, 0);
      this.dtpExportInvoiceDate.Name = "dtpExportInvoiceDate";
      this.dtpExportInvoiceDate.Size = new System.Drawing.Size(97, 20);
      this.dtpExportInvoiceDate.TabIndex = 1;
      this.dtpExportInvoiceDate.Value = new System.DateTime(2016, 1, 1, 0, 0, 0, 0);
      this.dtpExportInvoiceDate.Visible = false;
      //
      // cboExportFileType
      //
      this.errorProvider.SetAllowEmpty(this.cboExportFileType, true);
      this.cboExportFileType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboExportFileType, OPUS.UI.General.FieldType.Varchar);
      this.cboExportFileType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
      this.cboExportFileType.IntegralHeight = false;
      this.cboExportFileType.ItemHeight = 13;
      this.cboExportFileType.Location = new System.Drawing.Point(104, 38);
      this.errorProvider.SetMaxSize(this.cboExportFileType, 0);
      this.errorProvider.SetMinSize(this.cboExportFileType, 0);
      this.cboExportFileType.Name = "cboExportFileType";
      this.cboExportFileType.Size = new System.Drawing.Size(153, 21);
      this.cboExportFileType.TabIndex = 303;
      this.cboExportFileType.SelectedIndexChanged += new System.EventHandler(cboExportFileType_SelectedIndexChanged);
      //
      // lblExportFileType
      //
      this.lblExportFileType.BorderColor = System.Drawing.Color.Black;
      this.lblExportFileType.BorderWidth = 1;
      this.lblExportFileType.Location = new System.Drawing.Point(7, 41);
      this.lblExportFileType.Name = "lblExportFileType";
      this.lblExportFileType.Size = new System.Drawing.Size(137, 14);
      this.lblExportFileType.TabIndex = 67;
      this.lblExportFileType.Text = "ExportFileType";
      //
      // lblExportFilePath
      //
      this.lblExportFilePath.BorderColor = System.Drawing.Color.Black;
      this.lblExportFilePath.BorderWidth = 1;
      this.lblExportFilePath.Location = new System.Drawing.Point(7, 18);
      this.lblExportFilePath.Name = "lblExportFilePath";
      this.lblExportFilePath.Size = new System.Drawing.Size(137, 14);
      this.lblExportFilePath.TabIndex = 66;
      this.lblExportFilePath.Text = "SearchPath";
      //
      // groupBox2
      //
      this.groupBox2.Controls.Add(this.txtDaysToDeptRecovery_E);
      this.groupBox2.Controls.Add(this.txtDaysToDue_E);
      this.groupBox2.Controls.Add(this.txtDaysDueToReminder1_E);
      this.groupBox2.Controls.Add(this.txtDaysBeforeInterest_E);
      this.groupBox2.Controls.Add(this.txtDaysReminder_E);
      this.groupBox2.Controls.Add(this.txtDaysDueToReminder2_E);
      this.groupBox2.Controls.Add(this.txtDaysToDue);
      this.groupBox2.Controls.Add(this.txtDaysDueToReminder1);
      this.groupBox2.Controls.Add(this.txtDaysDueToReminder2);
      this.groupBox2.Controls.Add(this.txtDaysToDeptRecovery);
      this.groupBox2.Controls.Add(this.txtDaysReminder);
      this.groupBox2.Controls.Add(this.txtDaysBeforeInterest);
      this.groupBox2.Controls.Add(this.lblDaysToDue);
      this.groupBox2.Controls.Add(this.lblDaysDueToReminder1);
      this.groupBox2.Controls.Add(this.lblDaysDueToReminder2);
      this.groupBox2.Controls.Add(this.lblDaysToDeptRecovery);
      this.groupBox2.Controls.Add(this.lblDaysBeforeInterest);
      this.groupBox2.Controls.Add(this.lblDaysReminder);
      this.groupBox2.Location = new System.Drawing.Point(3, 0);
      this.groupBox2.Margin = new System.Windows.Forms.Padding(3, 0, 3, 0);
      this.groupBox2.Name = "groupBox2";
      this.groupBox2.Size = new System.Drawing.Size(321, 154);
      this.groupBox2.TabIndex = 6;
      this.groupBox2.TabStop = false;

      this.errorProvider.SetAllowEmpty(this.txtDaysToDeptRecovery_E, true);
      this.txtDaysToDeptRecovery_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysToDeptRecovery_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysToDeptRecovery_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysToDeptRecovery_E.Location = new System.Drawing.Point(291, 106);
      this.errorProvider.SetMaxSize(this.txtDaysToDeptRecovery_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysToDeptRecovery_E, 0);
      this.txtDaysToDeptRecovery_E.Name = "txtDaysToDeptRecovery_E";
      this.txtDaysToDeptRecovery_E.ReadOnly = true;
      this.txtDaysToDeptRecovery_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysToDeptRecovery_E.TabIndex = 1000;

      this.errorProvider.SetAllowEmpty(this.txtDaysToDue_E, true);
      this.txtDaysToDue_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysToDue_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysToDue_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysToDue_E.Location = new System.Drawing.Point(291, 13);
      this.errorProvider.SetMaxSize(this.txtDaysToDue_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysToDue_E, 0);
      this.txtDaysToDue_E.Name = "txtDaysToDue_E";
      this.txtDaysToDue_E.ReadOnly = true;
      this.txtDaysToDue_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysToDue_E.TabIndex = 1000;

      this.errorProvider.SetAllowEmpty(this.txtDaysDueToReminder1_E, true);
      this.txtDaysDueToReminder1_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysDueToReminder1_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysDueToReminder1_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysDueToReminder1_E.Location = new System.Drawing.Point(291, 60);
      this.errorProvider.SetMaxSize(this.txtDaysDueToReminder1_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysDueToReminder1_E, 0);
      this.txtDaysDueToReminder1_E.Name = "txtDaysDueToReminder1_E";
      this.txtDaysDueToReminder1_E.ReadOnly = true;
      this.txtDaysDueToReminder1_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysDueToReminder1_E.TabIndex = 1000;

      this.errorProvider.SetAllowEmpty(this.txtDaysBeforeInterest_E, true);
      this.txtDaysBeforeInterest_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysBeforeInterest_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysBeforeInterest_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysBeforeInterest_E.Location = new System.Drawing.Point(291, 130);
      this.errorProvider.SetMaxSize(this.txtDaysBeforeInterest_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysBeforeInterest_E, 0);
      this.txtDaysBeforeInterest_E.Name = "txtDaysBeforeInterest_E";
      this.txtDaysBeforeInterest_E.ReadOnly = true;
      this.txtDaysBeforeInterest_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysBeforeInterest_E.TabIndex = 1000;

      this.txtDaysReminder_E.AcceptsReturn = true;
      this.errorProvider.SetAllowEmpty(this.txtDaysReminder_E, true);
      this.txtDaysReminder_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysReminder_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysReminder_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysReminder_E.Location = new System.Drawing.Point(291, 37);
      this.errorProvider.SetMaxSize(this.txtDaysReminder_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysReminder_E, 0);
      this.txtDaysReminder_E.Name = "txtDaysReminder_E";
      this.txtDaysReminder_E.ReadOnly = true;
      this.txtDaysReminder_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysReminder_E.TabIndex = 1000;

      this.errorProvider.SetAllowEmpty(this.txtDaysDueToReminder2_E, true);
      this.txtDaysDueToReminder2_E.BackColor = System.Drawing.SystemColors.Window;
      this.txtDaysDueToReminder2_E.Enabled = false;
      this.errorProvider.SetFieldType(this.txtDaysDueToReminder2_E, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysDueToReminder2_E.Location = new System.Drawing.Point(291, 83);
      this.errorProvider.SetMaxSize(this.txtDaysDueToReminder2_E, 0);
      this.errorProvider.SetMinSize(this.txtDaysDueToReminder2_E, 0);
      this.txtDaysDueToReminder2_E.Name = "txtDaysDueToReminder2_E";
      this.txtDaysDueToReminder2_E.ReadOnly = true;
      this.txtDaysDueToReminder2_E.Size = new System.Drawing.Size(28, 20);
      this.txtDaysDueToReminder2_E.TabIndex = 1000;

      //
      // txtDaysToDue
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysToDue, true);
      this.errorProvider.SetFieldType(this.txtDaysToDue, OPUS.UI.General.FieldType.Varchar);
      this.errorProvider.SetIconAlignment(this.txtDaysToDue, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
      this.txtDaysToDue.Location = new System.Drawing.Point(257, 13);
      this.errorProvider.SetMaxSize(this.txtDaysToDue, 0);
      this.errorProvider.SetMinSize(this.txtDaysToDue, 0);
      this.txtDaysToDue.Name = "txtDaysToDue";
      this.txtDaysToDue.Size = new System.Drawing.Size(28, 20);
      this.txtDaysToDue.TabIndex = 30;
      //
      // txtDaysDueToReminder1
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysDueToReminder1, true);
      this.errorProvider.SetFieldType(this.txtDaysDueToReminder1, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysDueToReminder1.Location = new System.Drawing.Point(257, 60);
      this.errorProvider.SetMaxSize(this.txtDaysDueToReminder1, 0);
      this.errorProvider.SetMinSize(this.txtDaysDueToReminder1, 0);
      this.txtDaysDueToReminder1.Name = "txtDaysDueToReminder1";
      this.txtDaysDueToReminder1.Size = new System.Drawing.Size(28, 20);
      this.txtDaysDueToReminder1.TabIndex = 32;
      //
      // txtDaysDueToReminder2
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysDueToReminder2, true);
      this.errorProvider.SetFieldType(this.txtDaysDueToReminder2, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysDueToReminder2.Location = new System.Drawing.Point(257, 83);
      this.errorProvider.SetMaxSize(this.txtDaysDueToReminder2, 0);
      this.errorProvider.SetMinSize(this.txtDaysDueToReminder2, 0);
      this.txtDaysDueToReminder2.Name = "txtDaysDueToReminder2";
      this.txtDaysDueToReminder2.Size = new System.Drawing.Size(28, 20);
      this.txtDaysDueToReminder2.TabIndex = 33;
      //
      // txtDaysToDeptRecovery
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysToDeptRecovery, true);
      this.errorProvider.SetFieldType(this.txtDaysToDeptRecovery, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysToDeptRecovery.Location = new System.Drawing.Point(257, 106);
      this.errorProvider.SetMaxSize(this.txtDaysToDeptRecovery, 0);
      this.errorProvider.SetMinSize(this.txtDaysToDeptRecovery, 0);
      this.txtDaysToDeptRecovery.Name = "txtDaysToDeptRecovery";
      this.txtDaysToDeptRecovery.Size = new System.Drawing.Size(28, 20);
      this.txtDaysToDeptRecovery.TabIndex = 34;
      //
      // txtDaysReminder
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysReminder, true);
      this.errorProvider.SetFieldType(this.txtDaysReminder, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysReminder.Location = new System.Drawing.Point(257, 37);
      this.errorProvider.SetMaxSize(this.txtDaysReminder, 0);
      this.errorProvider.SetMinSize(this.txtDaysReminder, 0);
      this.txtDaysReminder.Name = "txtDaysReminder";
      this.txtDaysReminder.Size = new System.Drawing.Size(28, 20);
      this.txtDaysReminder.TabIndex = 31;
      //
      // txtDaysBeforeInterest
      //
      this.errorProvider.SetAllowEmpty(this.txtDaysBeforeInterest, true);
      this.errorProvider.SetFieldType(this.txtDaysBeforeInterest, OPUS.UI.General.FieldType.Varchar);
      this.txtDaysBeforeInterest.Location = new System.Drawing.Point(257, 130);
      this.errorProvider.SetMaxSize(this.txtDaysBeforeInterest, 0);
      this.errorProvider.SetMinSize(this.txtDaysBeforeInterest, 0);
      this.txtDaysBeforeInterest.Name = "txtDaysBeforeInterest";
      this.txtDaysBeforeInterest.Size = new System.Drawing.Size(28, 20);
      this.txtDaysBeforeInterest.TabIndex = 35;
      //
      // lblDaysToDue
      //
      this.lblDaysToDue.BorderColor = System.Drawing.Color.Black;
      this.lblDaysToDue.BorderWidth = 1;
      this.lblDaysToDue.Location = new System.Drawing.Point(6, 18);
      this.lblDaysToDue.Name = "lblDaysToDue";
      this.lblDaysToDue.Size = new System.Drawing.Size(270, 14);
      this.lblDaysToDue.TabIndex = 1;
      this.lblDaysToDue.Text = "DaysToDue";
      //
      // lblDaysDueToReminder1
      //
      this.lblDaysDueToReminder1.BorderColor = System.Drawing.Color.Black;
      this.lblDaysDueToReminder1.BorderWidth = 1;
      this.lblDaysDueToReminder1.Location = new System.Drawing.Point(6, 63);
      this.lblDaysDueToReminder1.Name = "lblDaysDueToReminder1";
      this.lblDaysDueToReminder1.Size = new System.Drawing.Size(270, 14);
      this.lblDaysDueToReminder1.TabIndex = 2;
      this.lblDaysDueToReminder1.Text = "DaysDueToReminder1";
      //
      // lblDaysDueToReminder2
      //
      this.lblDaysDueToReminder2.BorderColor = System.Drawing.Color.Black;
      this.lblDaysDueToReminder2.BorderWidth = 1;
      this.lblDaysDueToReminder2.Location = new System.Drawing.Point(6, 86);
      this.lblDaysDueToReminder2.Name = "lblDaysDueToReminder2";
      this.lblDaysDueToReminder2.Size = new System.Drawing.Size(270, 14);
      this.lblDaysDueToReminder2.TabIndex = 3;
      this.lblDaysDueToReminder2.Text = "DaysDueToReminder2";
      //
      // lblDaysToDeptRecovery
      //
      this.lblDaysToDeptRecovery.BorderColor = System.Drawing.Color.Black;
      this.lblDaysToDeptRecovery.BorderWidth = 1;
      this.lblDaysToDeptRecovery.Location = new System.Drawing.Point(6, 109);
      this.lblDaysToDeptRecovery.Name = "lblDaysToDeptRecovery";
      this.lblDaysToDeptRecovery.Size = new System.Drawing.Size(270, 14);
      this.lblDaysToDeptRecovery.TabIndex = 6;
      this.lblDaysToDeptRecovery.Text = "DaysToDeptRecovery";
      //
      // lblDaysBeforeInterest
      //
      this.lblDaysBeforeInterest.BorderColor = System.Drawing.Color.Black;
      this.lblDaysBeforeInterest.BorderWidth = 1;
      this.lblDaysBeforeInterest.Location = new System.Drawing.Point(6, 133);
      this.lblDaysBeforeInterest.Name = "lblDaysBeforeInterest";
      this.lblDaysBeforeInterest.Size = new System.Drawing.Size(270, 14);
      this.lblDaysBeforeInterest.TabIndex = 13;
      this.lblDaysBeforeInterest.Text = "DaysBeforeInterest";
      //
      // lblDaysReminder
      //
      this.lblDaysReminder.BorderColor = System.Drawing.Color.Black;
      this.lblDaysReminder.BorderWidth = 1;
      this.lblDaysReminder.Location = new System.Drawing.Point(6, 40);
      this.lblDaysReminder.Name = "lblDaysReminder";
      this.lblDaysReminder.Size = new System.Drawing.Size(270, 14);
      this.lblDaysReminder.TabIndex = 7;
      this.lblDaysReminder.Text = "DaysReminder";
      //
      // groupBox4
      //
      this.tableLayoutPanelEconomy.SetColumnSpan(this.groupBox4, 2);
      this.groupBox4.Controls.Add(this.txtMunterClinicId);
      this.groupBox4.Controls.Add(this.lblMunterClinicId);
      this.groupBox4.Controls.Add(this.txtResponsibility);
      this.groupBox4.Controls.Add(this.txtIBAN);
      this.groupBox4.Controls.Add(this.lblResponsibility);
      this.groupBox4.Controls.Add(this.txtBIC);
      this.groupBox4.Controls.Add(this.txtClinicNo);
      this.groupBox4.Controls.Add(this.lblBIC);
      this.groupBox4.Controls.Add(this.txtCostCenter);
      this.groupBox4.Controls.Add(this.lblIBAN);
      this.groupBox4.Controls.Add(this.lblCostCenter);
      this.groupBox4.Controls.Add(this.lblClinicNo);
      this.groupBox4.Controls.Add(this.txtSupplierNo);
      this.groupBox4.Controls.Add(this.lblSupplierNo);
      this.groupBox4.Location = new System.Drawing.Point(3, 492);
      this.groupBox4.Margin = new System.Windows.Forms.Padding(3, 3, 3, 0);
      this.groupBox4.Name = "groupBox4";
      this.groupBox4.Size = new System.Drawing.Size(594, 63);
      this.groupBox4.TabIndex = 13;
      this.groupBox4.TabStop = false;
      this.groupBox4.Visible = false;
      //
      // txtMunterClinicId
      //
      this.errorProvider.SetAllowEmpty(this.txtMunterClinicId, true);
      this.errorProvider.SetFieldType(this.txtMunterClinicId, OPUS.UI.General.FieldType.Varchar);
      this.txtMunterClinicId.Location = new System.Drawing.Point(540, 34);
      this.txtMunterClinicId.MaxLength = 4;
      this.errorProvider.SetMaxSize(this.txtMunterClinicId, 0);
      this.errorProvider.SetMinSize(this.txtMunterClinicId, 0);
      this.txtMunterClinicId.Name = "txtMunterClinicId";
      this.txtMunterClinicId.Size = new System.Drawing.Size(45, 20);
      this.txtMunterClinicId.TabIndex = 1011;
      this.txtMunterClinicId.Visible = false;
      this.txtMunterClinicId.TextChanged += new System.EventHandler(this.txtMunterClinicId_TextChanged);
      this.txtMunterClinicId.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtMunterClinicId_KeyPress);
      //
      // lblMunterClinicId
      //
      this.lblMunterClinicId.BorderColor = System.Drawing.Color.Black;
      this.lblMunterClinicId.BorderWidth = 1;
      this.lblMunterClinicId.Location = new System.Drawing.Point(444, 38);
      this.lblMunterClinicId.Name = "lblMunterClinicId";
      this.lblMunterClinicId.Size = new System.Drawing.Size(90, 16);
      this.lblMunterClinicId.TabIndex = 1010;
      this.lblMunterClinicId.Text = "Munter Clinic ID";
      this.lblMunterClinicId.TextAlign = System.Drawing.ContentAlignment.TopRight;
      this.lblMunterClinicId.Visible = false;
      //
      // txtResponsibility
      //
      this.errorProvider.SetAllowEmpty(this.txtResponsibility, true);
      this.errorProvider.SetFieldType(this.txtResponsibility, OPUS.UI.General.FieldType.Varchar);
      this.txtResponsibility.Location = new System.Drawing.Point(350, 11);
      this.errorProvider.SetMaxSize(this.txtResponsibility, 0);
      this.errorProvider.SetMinSize(this.txtResponsibility, 0);
      this.txtResponsibility.Name = "txtResponsibility";
      this.txtResponsibility.Size = new System.Drawing.Size(144, 20);
      this.txtResponsibility.TabIndex = 1008;
      //
      // txtIBAN
      //
      this.errorProvider.SetAllowEmpty(this.txtIBAN, true);
      this.errorProvider.SetFieldType(this.txtIBAN, OPUS.UI.General.FieldType.Varchar);
      this.txtIBAN.Location = new System.Drawing.Point(104, 11);
      this.txtIBAN.MaxLength = 18;
      this.errorProvider.SetMaxSize(this.txtIBAN, 0);
      this.errorProvider.SetMinSize(this.txtIBAN, 0);
      this.txtIBAN.Name = "txtIBAN";
      this.txtIBAN.Size = new System.Drawing.Size(144, 20);
      this.txtIBAN.TabIndex = 15;
      this.txtIBAN.Visible = false;
      //
      // lblResponsibility
      //
      this.lblResponsibility.BorderColor = System.Drawing.Color.Black;
      this.lblResponsibility.BorderWidth = 1;
      this.lblResponsibility.Location = new System.Drawing.Point(249, 14);
      this.lblResponsibility.Name = "lblResponsibility";
      this.lblResponsibility.Size = new System.Drawing.Size(99, 16);
      this.lblResponsibility.TabIndex = 1009;
      this.lblResponsibility.Text = "Responsibility No.";
      this.lblResponsibility.TextAlign = System.Drawing.ContentAlignment.TopRight;
      //
      // txtBIC
      //
      this.errorProvider.SetAllowEmpty(this.txtBIC, true);
      this.errorProvider.SetFieldType(this.txtBIC, OPUS.UI.General.FieldType.Varchar);
      this.txtBIC.Location = new System.Drawing.Point(350, 11);
      this.txtBIC.MaxLength = 8;
      this.errorProvider.SetMaxSize(this.txtBIC, 0);
      this.errorProvider.SetMinSize(this.txtBIC, 0);
      this.txtBIC.Name = "txtBIC";
      this.txtBIC.Size = new System.Drawing.Size(144, 20);
      this.txtBIC.TabIndex = 18;
      this.txtBIC.Visible = false;
      //
      // txtClinicNo
      //
      this.errorProvider.SetAllowEmpty(this.txtClinicNo, true);
      this.errorProvider.SetFieldType(this.txtClinicNo, OPUS.UI.General.FieldType.Varchar);
      this.txtClinicNo.Location = new System.Drawing.Point(350, 35);
      this.errorProvider.SetMaxSize(this.txtClinicNo, 0);
      this.errorProvider.SetMinSize(this.txtClinicNo, 0);
      this.txtClinicNo.Name = "txtClinicNo";
      this.txtClinicNo.Size = new System.Drawing.Size(85, 20);
      this.txtClinicNo.TabIndex = 1004;
      this.txtClinicNo.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.txtClinicNo_KeyPress);
      //
      // lblBIC
      //
      this.lblBIC.AutoSize = true;
      this.lblBIC.BorderColor = System.Drawing.Color.Black;
      this.lblBIC.BorderWidth = 1;
      this.lblBIC.Location = new System.Drawing.Point(272, 14);
      this.lblBIC.Name = "lblBIC";
      this.lblBIC.Size = new System.Drawing.Size(45, 13);
      this.lblBIC.TabIndex = 17;
      this.lblBIC.Text = "BIC-kod";
      this.lblBIC.Visible = false;
      //
      // txtCostCenter
      //
      this.errorProvider.SetAllowEmpty(this.txtCostCenter, true);
      this.errorProvider.SetFieldType(this.txtCostCenter, OPUS.UI.General.FieldType.Varchar);
      this.txtCostCenter.Location = new System.Drawing.Point(104, 12);
      this.errorProvider.SetMaxSize(this.txtCostCenter, 0);
      this.errorProvider.SetMinSize(this.txtCostCenter, 0);
      this.txtCostCenter.Name = "txtCostCenter";
      this.txtCostCenter.Size = new System.Drawing.Size(144, 20);
      this.txtCostCenter.TabIndex = 1002;
      //
      // lblIBAN
      //
      this.lblIBAN.AutoSize = true;
      this.lblIBAN.BorderColor = System.Drawing.Color.Black;
      this.lblIBAN.BorderWidth = 1;
      this.lblIBAN.Location = new System.Drawing.Point(10, 14);
      this.lblIBAN.Name = "lblIBAN";
      this.lblIBAN.Size = new System.Drawing.Size(32, 13);
      this.lblIBAN.TabIndex = 16;
      this.lblIBAN.Text = "IBAN";
      this.lblIBAN.Visible = false;
      //
      // lblCostCenter
      //
      this.lblCostCenter.BorderColor = System.Drawing.Color.Black;
      this.lblCostCenter.BorderWidth = 1;
      this.lblCostCenter.Location = new System.Drawing.Point(7, 15);
      this.lblCostCenter.Name = "lblCostCenter";
      this.lblCostCenter.Size = new System.Drawing.Size(100, 16);
      this.lblCostCenter.TabIndex = 1007;
      this.lblCostCenter.Text = "Cost center";
      //
      // lblClinicNo
      //
      this.lblClinicNo.BorderColor = System.Drawing.Color.Black;
      this.lblClinicNo.BorderWidth = 1;
      this.lblClinicNo.Location = new System.Drawing.Point(273, 38);
      this.lblClinicNo.Name = "lblClinicNo";
      this.lblClinicNo.Size = new System.Drawing.Size(75, 16);
      this.lblClinicNo.TabIndex = 1006;
      this.lblClinicNo.Text = "Clinic No.";
      this.lblClinicNo.TextAlign = System.Drawing.ContentAlignment.TopRight;
      //
      // txtSupplierNo
      //
      this.txtSupplierNo.AcceptsReturn = true;
      this.errorProvider.SetAllowEmpty(this.txtSupplierNo, true);
      this.errorProvider.SetFieldType(this.txtSupplierNo, OPUS.UI.General.FieldType.Varchar);
      this.txtSupplierNo.Location = new System.Drawing.Point(104, 35);
      this.errorProvider.SetMaxSize(this.txtSupplierNo, 0);
      this.errorProvider.SetMinSize(this.txtSupplierNo, 0);
      this.txtSupplierNo.Name = "txtSupplierNo";
      this.txtSupplierNo.Size = new System.Drawing.Size(144, 20);
      this.txtSupplierNo.TabIndex = 1003;
      this.txtSupplierNo.Leave += new System.EventHandler(this.txtSupplierNo_Leave);
      //
      // lblSupplierNo
      //
      this.lblSupplierNo.BorderColor = System.Drawing.Color.Black;
      this.lblSupplierNo.BorderWidth = 1;
      this.lblSupplierNo.Location = new System.Drawing.Point(6, 39);
      this.lblSupplierNo.Name = "lblSupplierNo";
      this.lblSupplierNo.Size = new System.Drawing.Size(107, 16);
      this.lblSupplierNo.TabIndex = 1005;
      this.lblSupplierNo.Text = "Supplier No.";
      //
      // groupBoxPayTerminal
      //
      this.tableLayoutPanelEconomy.SetColumnSpan(this.groupBoxPayTerminal, 2);
      this.groupBoxPayTerminal.Controls.Add(this.cboAvailablePT);
      this.groupBoxPayTerminal.Controls.Add(this.cmdCATTermID);
      this.groupBoxPayTerminal.Controls.Add(this.cboCATType);
      this.groupBoxPayTerminal.Controls.Add(this.txtCatShopID);
      this.groupBoxPayTerminal.Controls.Add(this.txtCATTermID);
      this.groupBoxPayTerminal.Controls.Add(this.lblCATShopID);
      this.groupBoxPayTerminal.Controls.Add(this.lblCATType);
      this.groupBoxPayTerminal.Controls.Add(this.lblCATTermID);
      this.groupBoxPayTerminal.Location = new System.Drawing.Point(3, 447);
      this.groupBoxPayTerminal.Margin = new System.Windows.Forms.Padding(3, 3, 3, 0);
      this.groupBoxPayTerminal.Name = "groupBoxPayTerminal";
      this.groupBoxPayTerminal.Size = new System.Drawing.Size(594, 42);
      this.groupBoxPayTerminal.TabIndex = 14;
      this.groupBoxPayTerminal.TabStop = false;
      this.groupBoxPayTerminal.Visible = false;
      //
      // cboAvailablePT
      //
      this.errorProvider.SetAllowEmpty(this.cboAvailablePT, true);
      this.cboAvailablePT.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboAvailablePT, OPUS.UI.General.FieldType.Varchar);
      this.cboAvailablePT.FormattingEnabled = true;
      this.cboAvailablePT.IntegralHeight = false;
      this.cboAvailablePT.Location = new System.Drawing.Point(104, 14);
      this.errorProvider.SetMaxSize(this.cboAvailablePT, 0);
      this.errorProvider.SetMinSize(this.cboAvailablePT, 0);
      this.cboAvailablePT.Name = "cboAvailablePT";
      this.cboAvailablePT.Size = new System.Drawing.Size(144, 21);
      this.cboAvailablePT.TabIndex = 7;
      this.cboAvailablePT.SelectedIndexChanged += new System.EventHandler(this.cboAvailablePT_SelectedIndexChanged);
      //
      // cmdCATTermID
      //
      this.cmdCATTermID.DockingControl = null;
      this.cmdCATTermID.Enabled = false;
      this.cmdCATTermID.Image = ((System.Drawing.Image)(resources.GetObject("cmdCATTermID.Image")));
      this.cmdCATTermID.Location = new System.Drawing.Point(554, 13);
      this.cmdCATTermID.Name = "cmdCATTermID";
      this.cmdCATTermID.Size = new System.Drawing.Size(29, 23);
      this.cmdCATTermID.TabIndex = 6;
      this.cmdCATTermID.UseVisualStyleBackColor = true;
      this.cmdCATTermID.Click += new System.EventHandler(this.cmdCATTermID_Click);
      //
      // cboCATType
      //
      this.errorProvider.SetAllowEmpty(this.cboCATType, true);
      this.cboCATType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
      this.errorProvider.SetFieldType(this.cboCATType, OPUS.UI.General.FieldType.Varchar);
      this.cboCATType.FormattingEnabled = true;
      this.cboCATType.IntegralHeight = false;
      this.cboCATType.Location = new System.Drawing.Point(104, 14);
      this.errorProvider.SetMaxSize(this.cboCATType, 0);
      this.errorProvider.SetMinSize(this.cboCATType, 0);
    }
    #endregion
  }
}
