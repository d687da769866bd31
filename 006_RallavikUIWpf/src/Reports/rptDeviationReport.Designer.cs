namespace Rallavik.UI.Wpf.Reports {
    using System.Drawing.Drawing2D;
    using System.Drawing.Imaging;
    using DataDynamics.ActiveReports.Annotation;
    using DataDynamics.ActiveReports.Data.SqlDBMeta;
    using System.Collections.Generic;
    using System.ComponentModel;
    using DataDynamics.ActiveReports;
    using DataDynamics.ActiveReports.Rendering;
    using DataDynamics.ActiveReports.Toc;
    using DataDynamics.ActiveReports.Toolbar;
    using DataDynamics.ActiveReports.Document;
    using System.Resources;

    /// <summary>
    /// Summary description for rptDeviationReport.
    /// </summary>
    partial class rptDeviationReport : ActiveReport {

        #region ActiveReports Designer generated code

        private void InitializeComponent()
        {
			ResourceManager resources = new ResourceManager(typeof(rptDeviationReport));
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.lblFilling = new DataDynamics.ActiveReports.Label();
            this.lblProsthetics = new DataDynamics.ActiveReports.Label();
            this.lblEndodontics = new DataDynamics.ActiveReports.Label();
            this.lblSurgery = new DataDynamics.ActiveReports.Label();
            this.lblXray = new DataDynamics.ActiveReports.Label();
            this.lblOrthodontics = new DataDynamics.ActiveReports.Label();
            this.lblPedodontics = new DataDynamics.ActiveReports.Label();
            this.lblIT = new DataDynamics.ActiveReports.Label();
            this.lblCustomerCare = new DataDynamics.ActiveReports.Label();
            this.lblOther = new DataDynamics.ActiveReports.Label();
            this.chkboxFillingDroppedFractured = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxFillingGrinding = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxFillingRemake = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsImpression = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsScan = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsFracture = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsDentalLab = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsFitting = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProstheticsProvisorium = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsPerforation = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsShortRootFilling = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxEndodonticsSymptomatic = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxSurgeryPostOpSymptom = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxSurgeryParesthesia = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxXRayLostRadiograph = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxXRayIO = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxXRayOPG = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxXRayCBCT = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxOrthodonticsCaries = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxOrthodonticsRootResorption = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxPedodontics = new DataDynamics.ActiveReports.CheckBox();
            this.txtOther = new DataDynamics.ActiveReports.TextBox();
            this.chkBoxITBackUp = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxITInfringementPrivacy = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxITSystemOutOfOrder = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCustomerCareNew = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCustomerCareAudit = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCustomerCareCalculations = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCustomerCareDissatisfaction = new DataDynamics.ActiveReports.CheckBox();
            this.txtFillingOther = new DataDynamics.ActiveReports.TextBox();
            this.txtProstheticsOther = new DataDynamics.ActiveReports.TextBox();
            this.txtEndodonticsOther = new DataDynamics.ActiveReports.TextBox();
            this.txtSurgeryOther = new DataDynamics.ActiveReports.TextBox();
            this.txtXRayOther = new DataDynamics.ActiveReports.TextBox();
            this.txtOrthodonticsOther = new DataDynamics.ActiveReports.TextBox();
            this.txtPedodonticsOther = new DataDynamics.ActiveReports.TextBox();
            this.txtITOther = new DataDynamics.ActiveReports.TextBox();
            this.txtCustomerCareOther = new DataDynamics.ActiveReports.TextBox();
            this.lblOther2 = new DataDynamics.ActiveReports.Label();
            this.lblOther3 = new DataDynamics.ActiveReports.Label();
            this.lblOther4 = new DataDynamics.ActiveReports.Label();
            this.lblOther5 = new DataDynamics.ActiveReports.Label();
            this.lblOther6 = new DataDynamics.ActiveReports.Label();
            this.lblOther7 = new DataDynamics.ActiveReports.Label();
            this.lblOther8 = new DataDynamics.ActiveReports.Label();
            this.lblOther9 = new DataDynamics.ActiveReports.Label();
            this.lblOther10 = new DataDynamics.ActiveReports.Label();
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.lblDeviationReport = new DataDynamics.ActiveReports.Label();
            this.lblBusiness = new DataDynamics.ActiveReports.Label();
            this.lblEmployee = new DataDynamics.ActiveReports.Label();
            this.lblCustomerNo = new DataDynamics.ActiveReports.Label();
            this.lblPatientName = new DataDynamics.ActiveReports.Label();
            this.txtCustomerNo = new DataDynamics.ActiveReports.Label();
            this.txtPatientName = new DataDynamics.ActiveReports.Label();
            this.txtEmployee = new DataDynamics.ActiveReports.Label();
            this.txtBusiness = new DataDynamics.ActiveReports.Label();
            this.Line3 = new DataDynamics.ActiveReports.Line();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            ((System.ComponentModel.ISupportInitialize)(this.lblFilling)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProsthetics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgery)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXray)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblIT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerCare)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkboxFillingDroppedFractured)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingGrinding)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingRemake)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsImpression)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsScan)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsHypersensibilityPercussion)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsDentalLab)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsFitting)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsProvisorium)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsInstrumentFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsPerforation)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsCrownRootFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsProvisoriumDislodged)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsShortRootFilling)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsRootFillingExcess)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsSymptomatic)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxSurgeryPostOpSymptom)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxSurgeryParesthesia)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayLostRadiograph)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayIO)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayOPG)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayCBCT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsCaries)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsPulpaNecrosis)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsRootResorption)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxPedodontics)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITBackUp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITInfringementPrivacy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITSystemOutOfOrder)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareNew)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareAudit)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareCalculations)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareDissatisfaction)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXRayOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPedodonticsOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtITOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerCareOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther10)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBusiness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBusiness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblFilling,
            this.lblProsthetics,
            this.lblEndodontics,
            this.lblSurgery,
            this.lblXray,
            this.lblOrthodontics,
            this.lblPedodontics,
            this.lblIT,
            this.lblCustomerCare,
            this.lblOther,
            this.chkboxFillingDroppedFractured,
            this.chkBoxFillingHypersensibilityPercussion,
            this.chkBoxFillingGrinding,
            this.chkBoxFillingRemake,
            this.chkBoxProstheticsImpression,
            this.chkBoxProstheticsScan,
            this.chkBoxProstheticsFracture,
            this.chkBoxProstheticsHypersensibilityPercussion,
            this.chkBoxProstheticsDentalLab,
            this.chkBoxProstheticsFitting,
            this.chkBoxProstheticsProvisorium,
            this.chkBoxEndodonticsInstrumentFracture,
            this.chkBoxEndodonticsPerforation,
            this.chkBoxEndodonticsCrownRootFracture,
            this.chkBoxEndodonticsProvisoriumDislodged,
            this.chkBoxEndodonticsShortRootFilling,
            this.chkBoxEndodonticsRootFillingExcess,
            this.chkBoxEndodonticsSymptomatic,
            this.chkBoxSurgeryPostOpSymptom,
            this.chkBoxSurgeryParesthesia,
            this.chkBoxXRayLostRadiograph,
            this.chkBoxXRayIO,
            this.chkBoxXRayOPG,
            this.chkBoxXRayCBCT,
            this.chkBoxOrthodonticsCaries,
            this.chkBoxOrthodonticsPulpaNecrosis,
            this.chkBoxOrthodonticsRootResorption,
            this.chkBoxPedodontics,
            this.txtOther,
            this.chkBoxITBackUp,
            this.chkBoxITInfringementPrivacy,
            this.chkBoxITSystemOutOfOrder,
            this.chkBoxCustomerCareNew,
            this.chkBoxCustomerCareAudit,
            this.chkBoxCustomerCareCalculations,
            this.chkBoxCustomerCareDissatisfaction,
            this.txtFillingOther,
            this.txtProstheticsOther,
            this.txtEndodonticsOther,
            this.txtSurgeryOther,
            this.txtXRayOther,
            this.txtOrthodonticsOther,
            this.txtPedodonticsOther,
            this.txtITOther,
            this.txtCustomerCareOther,
            this.lblOther2,
            this.lblOther3,
            this.lblOther4,
            this.lblOther5,
            this.lblOther6,
            this.lblOther7,
            this.lblOther8,
            this.lblOther9,
            this.lblOther10});
            this.detail.Height = 6.84375F;
            this.detail.Name = "detail";
            // 
            // lblFilling
            // 
            this.lblFilling.Height = 0.2F;
            this.lblFilling.HyperLink = null;
            this.lblFilling.Left = 0F;
            this.lblFilling.Name = "lblFilling";
            this.lblFilling.Style = "font-family: Arial; font-size: 10pt; font-weight: bold";
            this.lblFilling.Text = "Filling";
            this.lblFilling.Top = 0F;
            this.lblFilling.Width = 1.3F;
            // 
            // lblProsthetics
            // 
            this.lblProsthetics.Height = 0.2F;
            this.lblProsthetics.HyperLink = null;
            this.lblProsthetics.Left = 0F;
            this.lblProsthetics.Name = "lblProsthetics";
            this.lblProsthetics.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblProsthetics.Text = "Prosthetics";
            this.lblProsthetics.Top = 1.19F;
            this.lblProsthetics.Width = 1.3F;
            // 
            // lblEndodontics
            // 
            this.lblEndodontics.Height = 0.2F;
            this.lblEndodontics.HyperLink = null;
            this.lblEndodontics.Left = 0F;
            this.lblEndodontics.Name = "lblEndodontics";
            this.lblEndodontics.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblEndodontics.Text = "Endodontics";
            this.lblEndodontics.Top = 2.98F;
            this.lblEndodontics.Width = 1.3F;
            // 
            // lblSurgery
            // 
            this.lblSurgery.Height = 0.2F;
            this.lblSurgery.HyperLink = null;
            this.lblSurgery.Left = 0F;
            this.lblSurgery.Name = "lblSurgery";
            this.lblSurgery.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblSurgery.Text = "Surgery";
            this.lblSurgery.Top = 4.77F;
            this.lblSurgery.Width = 1.3F;
            // 
            // lblXray
            // 
            this.lblXray.Height = 0.2F;
            this.lblXray.HyperLink = null;
            this.lblXray.Left = 0F;
            this.lblXray.Name = "lblXray";
            this.lblXray.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblXray.Text = "X-ray";
            this.lblXray.Top = 5.56F;
            this.lblXray.Width = 1.3F;
            // 
            // lblOrthodontics
            // 
            this.lblOrthodontics.Height = 0.2F;
            this.lblOrthodontics.HyperLink = null;
            this.lblOrthodontics.Left = 3.887F;
            this.lblOrthodontics.Name = "lblOrthodontics";
            this.lblOrthodontics.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblOrthodontics.Text = "Orthodontics";
            this.lblOrthodontics.Top = 0F;
            this.lblOrthodontics.Width = 1.3F;
            // 
            // lblPedodontics
            // 
            this.lblPedodontics.Height = 0.2F;
            this.lblPedodontics.HyperLink = null;
            this.lblPedodontics.Left = 3.887F;
            this.lblPedodontics.Name = "lblPedodontics";
            this.lblPedodontics.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblPedodontics.Text = "Pedodontics";
            this.lblPedodontics.Top = 0.9900001F;
            this.lblPedodontics.Width = 1.3F;
            // 
            // lblIT
            // 
            this.lblIT.Height = 0.2F;
            this.lblIT.HyperLink = null;
            this.lblIT.Left = 3.887F;
            this.lblIT.Name = "lblIT";
            this.lblIT.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblIT.Text = "IT";
            this.lblIT.Top = 1.58F;
            this.lblIT.Width = 1.3F;
            // 
            // lblCustomerCare
            // 
            this.lblCustomerCare.Height = 0.2F;
            this.lblCustomerCare.HyperLink = null;
            this.lblCustomerCare.Left = 3.887F;
            this.lblCustomerCare.Name = "lblCustomerCare";
            this.lblCustomerCare.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblCustomerCare.Text = "Customer care";
            this.lblCustomerCare.Top = 2.58F;
            this.lblCustomerCare.Width = 1.3F;
            // 
            // lblOther
            // 
            this.lblOther.Height = 0.2F;
            this.lblOther.HyperLink = null;
            this.lblOther.Left = 3.887F;
            this.lblOther.Name = "lblOther";
            this.lblOther.Style = "font-family: Arial; font-size: 10pt; font-weight: bold; ddo-char-set: 0";
            this.lblOther.Text = "Other";
            this.lblOther.Top = 3.74F;
            this.lblOther.Width = 1.3F;
            // 
            // chkboxFillingDroppedFractured
            // 
            this.chkboxFillingDroppedFractured.Height = 0.2F;
            this.chkboxFillingDroppedFractured.Left = 1.3F;
            this.chkboxFillingDroppedFractured.Name = "chkboxFillingDroppedFractured";
            this.chkboxFillingDroppedFractured.Style = "font-family: Arial; font-size: 10pt; text-decoration: none; ddo-char-set: 0";
            this.chkboxFillingDroppedFractured.Text = "Dropped/fracture within 2 years";
            this.chkboxFillingDroppedFractured.Top = 0F;
            this.chkboxFillingDroppedFractured.Width = 2.5F;
            // 
            // chkBoxFillingHypersensibilityPercussion
            // 
            this.chkBoxFillingHypersensibilityPercussion.Height = 0.2F;
            this.chkBoxFillingHypersensibilityPercussion.Left = 1.3F;
            this.chkBoxFillingHypersensibilityPercussion.Name = "chkBoxFillingHypersensibilityPercussion";
            this.chkBoxFillingHypersensibilityPercussion.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxFillingHypersensibilityPercussion.Text = "Hypersensibility and/or percussion";
            this.chkBoxFillingHypersensibilityPercussion.Top = 0.2F;
            this.chkBoxFillingHypersensibilityPercussion.Width = 2.5F;
            // 
            // chkBoxFillingGrinding
            // 
            this.chkBoxFillingGrinding.Height = 0.2F;
            this.chkBoxFillingGrinding.Left = 1.3F;
            this.chkBoxFillingGrinding.Name = "chkBoxFillingGrinding";
            this.chkBoxFillingGrinding.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxFillingGrinding.Text = "Grinding postoperatively";
            this.chkBoxFillingGrinding.Top = 0.4F;
            this.chkBoxFillingGrinding.Width = 2.5F;
            // 
            // chkBoxFillingRemake
            // 
            this.chkBoxFillingRemake.Height = 0.2F;
            this.chkBoxFillingRemake.Left = 1.3F;
            this.chkBoxFillingRemake.Name = "chkBoxFillingRemake";
            this.chkBoxFillingRemake.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxFillingRemake.Text = "Remake within 2 years";
            this.chkBoxFillingRemake.Top = 0.59F;
            this.chkBoxFillingRemake.Width = 2.5F;
            // 
            // chkBoxProstheticsImpression
            // 
            this.chkBoxProstheticsImpression.Height = 0.2F;
            this.chkBoxProstheticsImpression.Left = 1.3F;
            this.chkBoxProstheticsImpression.Name = "chkBoxProstheticsImpression";
            this.chkBoxProstheticsImpression.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsImpression.Text = "Impression";
            this.chkBoxProstheticsImpression.Top = 1.19F;
            this.chkBoxProstheticsImpression.Width = 2.5F;
            // 
            // chkBoxProstheticsScan
            // 
            this.chkBoxProstheticsScan.Height = 0.2F;
            this.chkBoxProstheticsScan.Left = 1.3F;
            this.chkBoxProstheticsScan.Name = "chkBoxProstheticsScan";
            this.chkBoxProstheticsScan.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsScan.Text = "Scan";
            this.chkBoxProstheticsScan.Top = 1.39F;
            this.chkBoxProstheticsScan.Width = 2.5F;
            // 
            // chkBoxProstheticsFracture
            // 
            this.chkBoxProstheticsFracture.Height = 0.2F;
            this.chkBoxProstheticsFracture.Left = 1.3F;
            this.chkBoxProstheticsFracture.Name = "chkBoxProstheticsFracture";
            this.chkBoxProstheticsFracture.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsFracture.Text = "Fracture";
            this.chkBoxProstheticsFracture.Top = 1.59F;
            this.chkBoxProstheticsFracture.Width = 2.5F;
            // 
            // chkBoxProstheticsHypersensibilityPercussion
            // 
            this.chkBoxProstheticsHypersensibilityPercussion.Height = 0.2F;
            this.chkBoxProstheticsHypersensibilityPercussion.Left = 1.3F;
            this.chkBoxProstheticsHypersensibilityPercussion.Name = "chkBoxProstheticsHypersensibilityPercussion";
            this.chkBoxProstheticsHypersensibilityPercussion.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsHypersensibilityPercussion.Text = "Hypersensibility and/or percussion";
            this.chkBoxProstheticsHypersensibilityPercussion.Top = 1.78F;
            this.chkBoxProstheticsHypersensibilityPercussion.Width = 2.5F;
            // 
            // chkBoxProstheticsDentalLab
            // 
            this.chkBoxProstheticsDentalLab.Height = 0.2F;
            this.chkBoxProstheticsDentalLab.Left = 1.3F;
            this.chkBoxProstheticsDentalLab.Name = "chkBoxProstheticsDentalLab";
            this.chkBoxProstheticsDentalLab.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsDentalLab.Text = "Delivery dental lab";
            this.chkBoxProstheticsDentalLab.Top = 1.98F;
            this.chkBoxProstheticsDentalLab.Width = 2.5F;
            // 
            // chkBoxProstheticsFitting
            // 
            this.chkBoxProstheticsFitting.Height = 0.2F;
            this.chkBoxProstheticsFitting.Left = 1.3F;
            this.chkBoxProstheticsFitting.Name = "chkBoxProstheticsFitting";
            this.chkBoxProstheticsFitting.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsFitting.Text = "Fitting";
            this.chkBoxProstheticsFitting.Top = 2.18F;
            this.chkBoxProstheticsFitting.Width = 2.5F;
            // 
            // chkBoxProstheticsProvisorium
            // 
            this.chkBoxProstheticsProvisorium.Height = 0.2F;
            this.chkBoxProstheticsProvisorium.Left = 1.3F;
            this.chkBoxProstheticsProvisorium.Name = "chkBoxProstheticsProvisorium";
            this.chkBoxProstheticsProvisorium.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxProstheticsProvisorium.Text = "Provisorium";
            this.chkBoxProstheticsProvisorium.Top = 2.38F;
            this.chkBoxProstheticsProvisorium.Width = 2.5F;
            // 
            // chkBoxEndodonticsInstrumentFracture
            // 
            this.chkBoxEndodonticsInstrumentFracture.Height = 0.2F;
            this.chkBoxEndodonticsInstrumentFracture.Left = 1.3F;
            this.chkBoxEndodonticsInstrumentFracture.Name = "chkBoxEndodonticsInstrumentFracture";
            this.chkBoxEndodonticsInstrumentFracture.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsInstrumentFracture.Text = "Instrument fracture";
            this.chkBoxEndodonticsInstrumentFracture.Top = 2.98F;
            this.chkBoxEndodonticsInstrumentFracture.Width = 2.5F;
            // 
            // chkBoxEndodonticsPerforation
            // 
            this.chkBoxEndodonticsPerforation.Height = 0.2F;
            this.chkBoxEndodonticsPerforation.Left = 1.3F;
            this.chkBoxEndodonticsPerforation.Name = "chkBoxEndodonticsPerforation";
            this.chkBoxEndodonticsPerforation.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsPerforation.Text = "Perforation";
            this.chkBoxEndodonticsPerforation.Top = 3.180001F;
            this.chkBoxEndodonticsPerforation.Width = 2.5F;
            // 
            // chkBoxEndodonticsCrownRootFracture
            // 
            this.chkBoxEndodonticsCrownRootFracture.Height = 0.2F;
            this.chkBoxEndodonticsCrownRootFracture.Left = 1.3F;
            this.chkBoxEndodonticsCrownRootFracture.Name = "chkBoxEndodonticsCrownRootFracture";
            this.chkBoxEndodonticsCrownRootFracture.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsCrownRootFracture.Text = "Crown/root fracture between visits";
            this.chkBoxEndodonticsCrownRootFracture.Top = 3.38F;
            this.chkBoxEndodonticsCrownRootFracture.Width = 2.5F;
            // 
            // chkBoxEndodonticsProvisoriumDislodged
            // 
            this.chkBoxEndodonticsProvisoriumDislodged.Height = 0.2F;
            this.chkBoxEndodonticsProvisoriumDislodged.Left = 1.3F;
            this.chkBoxEndodonticsProvisoriumDislodged.Name = "chkBoxEndodonticsProvisoriumDislodged";
            this.chkBoxEndodonticsProvisoriumDislodged.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsProvisoriumDislodged.Text = "Provisorium dislodged";
            this.chkBoxEndodonticsProvisoriumDislodged.Top = 3.580001F;
            this.chkBoxEndodonticsProvisoriumDislodged.Width = 2.5F;
            // 
            // chkBoxEndodonticsShortRootFilling
            // 
            this.chkBoxEndodonticsShortRootFilling.Height = 0.2F;
            this.chkBoxEndodonticsShortRootFilling.Left = 1.3F;
            this.chkBoxEndodonticsShortRootFilling.Name = "chkBoxEndodonticsShortRootFilling";
            this.chkBoxEndodonticsShortRootFilling.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsShortRootFilling.Text = "Short root filling";
            this.chkBoxEndodonticsShortRootFilling.Top = 3.78F;
            this.chkBoxEndodonticsShortRootFilling.Width = 2.5F;
            // 
            // chkBoxEndodonticsRootFillingExcess
            // 
            this.chkBoxEndodonticsRootFillingExcess.Height = 0.2F;
            this.chkBoxEndodonticsRootFillingExcess.Left = 1.3F;
            this.chkBoxEndodonticsRootFillingExcess.Name = "chkBoxEndodonticsRootFillingExcess";
            this.chkBoxEndodonticsRootFillingExcess.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsRootFillingExcess.Text = "Excess root filling";
            this.chkBoxEndodonticsRootFillingExcess.Top = 3.979922F;
            this.chkBoxEndodonticsRootFillingExcess.Width = 2.5F;
            // 
            // chkBoxEndodonticsSymptomatic
            // 
            this.chkBoxEndodonticsSymptomatic.Height = 0.2F;
            this.chkBoxEndodonticsSymptomatic.Left = 1.3F;
            this.chkBoxEndodonticsSymptomatic.Name = "chkBoxEndodonticsSymptomatic";
            this.chkBoxEndodonticsSymptomatic.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxEndodonticsSymptomatic.Text = "Not symptom free";
            this.chkBoxEndodonticsSymptomatic.Top = 4.180315F;
            this.chkBoxEndodonticsSymptomatic.Width = 2.5F;
            // 
            // chkBoxSurgeryPostOpSymptom
            // 
            this.chkBoxSurgeryPostOpSymptom.Height = 0.2F;
            this.chkBoxSurgeryPostOpSymptom.Left = 1.3F;
            this.chkBoxSurgeryPostOpSymptom.Name = "chkBoxSurgeryPostOpSymptom";
            this.chkBoxSurgeryPostOpSymptom.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxSurgeryPostOpSymptom.Text = "Post op symptom";
            this.chkBoxSurgeryPostOpSymptom.Top = 4.77F;
            this.chkBoxSurgeryPostOpSymptom.Width = 2.5F;
            // 
            // chkBoxSurgeryParesthesia
            // 
            this.chkBoxSurgeryParesthesia.Height = 0.2F;
            this.chkBoxSurgeryParesthesia.Left = 1.3F;
            this.chkBoxSurgeryParesthesia.Name = "chkBoxSurgeryParesthesia";
            this.chkBoxSurgeryParesthesia.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxSurgeryParesthesia.Text = "Paresthesia";
            this.chkBoxSurgeryParesthesia.Top = 4.970473F;
            this.chkBoxSurgeryParesthesia.Width = 2.5F;
            // 
            // chkBoxXRayLostRadiograph
            // 
            this.chkBoxXRayLostRadiograph.Height = 0.2F;
            this.chkBoxXRayLostRadiograph.Left = 1.3F;
            this.chkBoxXRayLostRadiograph.Name = "chkBoxXRayLostRadiograph";
            this.chkBoxXRayLostRadiograph.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxXRayLostRadiograph.Text = "Lost radiograph";
            this.chkBoxXRayLostRadiograph.Top = 5.56F;
            this.chkBoxXRayLostRadiograph.Width = 2.5F;
            // 
            // chkBoxXRayIO
            // 
            this.chkBoxXRayIO.Height = 0.2F;
            this.chkBoxXRayIO.Left = 1.3F;
            this.chkBoxXRayIO.Name = "chkBoxXRayIO";
            this.chkBoxXRayIO.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxXRayIO.Text = "IO";
            this.chkBoxXRayIO.Top = 5.76F;
            this.chkBoxXRayIO.Width = 2.5F;
            // 
            // chkBoxXRayOPG
            // 
            this.chkBoxXRayOPG.Height = 0.2F;
            this.chkBoxXRayOPG.Left = 1.3F;
            this.chkBoxXRayOPG.Name = "chkBoxXRayOPG";
            this.chkBoxXRayOPG.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxXRayOPG.Text = "OPG";
            this.chkBoxXRayOPG.Top = 5.96F;
            this.chkBoxXRayOPG.Width = 2.5F;
            // 
            // chkBoxXRayCBCT
            // 
            this.chkBoxXRayCBCT.Height = 0.2F;
            this.chkBoxXRayCBCT.Left = 1.3F;
            this.chkBoxXRayCBCT.Name = "chkBoxXRayCBCT";
            this.chkBoxXRayCBCT.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxXRayCBCT.Text = "CBCT";
            this.chkBoxXRayCBCT.Top = 6.160237F;
            this.chkBoxXRayCBCT.Width = 2.5F;
            // 
            // chkBoxOrthodonticsCaries
            // 
            this.chkBoxOrthodonticsCaries.Height = 0.2F;
            this.chkBoxOrthodonticsCaries.Left = 5.187998F;
            this.chkBoxOrthodonticsCaries.Name = "chkBoxOrthodonticsCaries";
            this.chkBoxOrthodonticsCaries.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxOrthodonticsCaries.Text = "Caries";
            this.chkBoxOrthodonticsCaries.Top = 0F;
            this.chkBoxOrthodonticsCaries.Width = 2.5F;
            // 
            // chkBoxOrthodonticsPulpaNecrosis
            // 
            this.chkBoxOrthodonticsPulpaNecrosis.Height = 0.2F;
            this.chkBoxOrthodonticsPulpaNecrosis.Left = 5.187998F;
            this.chkBoxOrthodonticsPulpaNecrosis.Name = "chkBoxOrthodonticsPulpaNecrosis";
            this.chkBoxOrthodonticsPulpaNecrosis.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxOrthodonticsPulpaNecrosis.Text = "Pulpa necrosis";
            this.chkBoxOrthodonticsPulpaNecrosis.Top = 0.2F;
            this.chkBoxOrthodonticsPulpaNecrosis.Width = 2.5F;
            // 
            // chkBoxOrthodonticsRootResorption
            // 
            this.chkBoxOrthodonticsRootResorption.Height = 0.2F;
            this.chkBoxOrthodonticsRootResorption.Left = 5.187998F;
            this.chkBoxOrthodonticsRootResorption.Name = "chkBoxOrthodonticsRootResorption";
            this.chkBoxOrthodonticsRootResorption.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxOrthodonticsRootResorption.Text = "Root resorption";
            this.chkBoxOrthodonticsRootResorption.Top = 0.4F;
            this.chkBoxOrthodonticsRootResorption.Width = 2.5F;
            // 
            // chkBoxPedodontics
            // 
            this.chkBoxPedodontics.Height = 0.2F;
            this.chkBoxPedodontics.Left = 5.187998F;
            this.chkBoxPedodontics.Name = "chkBoxPedodontics";
            this.chkBoxPedodontics.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxPedodontics.Text = "Pedodontics";
            this.chkBoxPedodontics.Top = 0.9900001F;
            this.chkBoxPedodontics.Width = 2.5F;
            // 
            // txtOther
            // 
            this.txtOther.Height = 0.1999998F;
            this.txtOther.Left = 5.187998F;
            this.txtOther.Name = "txtOther";
            this.txtOther.Text = "A long long long long long long long long long long long long Text";
            this.txtOther.Top = 3.74F;
            this.txtOther.Width = 2.5F;
            // 
            // chkBoxITBackUp
            // 
            this.chkBoxITBackUp.Height = 0.2F;
            this.chkBoxITBackUp.Left = 5.187998F;
            this.chkBoxITBackUp.Name = "chkBoxITBackUp";
            this.chkBoxITBackUp.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxITBackUp.Text = "Back up";
            this.chkBoxITBackUp.Top = 1.58F;
            this.chkBoxITBackUp.Width = 2.5F;
            // 
            // chkBoxITInfringementPrivacy
            // 
            this.chkBoxITInfringementPrivacy.Height = 0.2F;
            this.chkBoxITInfringementPrivacy.Left = 5.187998F;
            this.chkBoxITInfringementPrivacy.Name = "chkBoxITInfringementPrivacy";
            this.chkBoxITInfringementPrivacy.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxITInfringementPrivacy.Text = "Infringement, privacy";
            this.chkBoxITInfringementPrivacy.Top = 1.78F;
            this.chkBoxITInfringementPrivacy.Width = 2.5F;
            // 
            // chkBoxITSystemOutOfOrder
            // 
            this.chkBoxITSystemOutOfOrder.Height = 0.2F;
            this.chkBoxITSystemOutOfOrder.Left = 5.18819F;
            this.chkBoxITSystemOutOfOrder.Name = "chkBoxITSystemOutOfOrder";
            this.chkBoxITSystemOutOfOrder.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxITSystemOutOfOrder.Text = "System out of order";
            this.chkBoxITSystemOutOfOrder.Top = 1.979921F;
            this.chkBoxITSystemOutOfOrder.Width = 2.5F;
            // 
            // chkBoxCustomerCareNew
            // 
            this.chkBoxCustomerCareNew.Height = 0.2F;
            this.chkBoxCustomerCareNew.Left = 5.187998F;
            this.chkBoxCustomerCareNew.Name = "chkBoxCustomerCareNew";
            this.chkBoxCustomerCareNew.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxCustomerCareNew.Text = "New customer";
            this.chkBoxCustomerCareNew.Top = 2.58F;
            this.chkBoxCustomerCareNew.Width = 2.5F;
            // 
            // chkBoxCustomerCareAudit
            // 
            this.chkBoxCustomerCareAudit.Height = 0.2F;
            this.chkBoxCustomerCareAudit.Left = 5.187998F;
            this.chkBoxCustomerCareAudit.Name = "chkBoxCustomerCareAudit";
            this.chkBoxCustomerCareAudit.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxCustomerCareAudit.Text = "Audit customer";
            this.chkBoxCustomerCareAudit.Top = 2.78F;
            this.chkBoxCustomerCareAudit.Width = 2.5F;
            // 
            // chkBoxCustomerCareCalculations
            // 
            this.chkBoxCustomerCareCalculations.Height = 0.2F;
            this.chkBoxCustomerCareCalculations.Left = 5.187998F;
            this.chkBoxCustomerCareCalculations.Name = "chkBoxCustomerCareCalculations";
            this.chkBoxCustomerCareCalculations.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxCustomerCareCalculations.Text = "Calculation of costs";
            this.chkBoxCustomerCareCalculations.Top = 2.98F;
            this.chkBoxCustomerCareCalculations.Width = 2.5F;
            // 
            // chkBoxCustomerCareDissatisfaction
            // 
            this.chkBoxCustomerCareDissatisfaction.Height = 0.2F;
            this.chkBoxCustomerCareDissatisfaction.Left = 5.18819F;
            this.chkBoxCustomerCareDissatisfaction.Name = "chkBoxCustomerCareDissatisfaction";
            this.chkBoxCustomerCareDissatisfaction.Style = "font-family: Arial; font-size: 10pt; ddo-char-set: 0";
            this.chkBoxCustomerCareDissatisfaction.Text = "Dissatisfied customer";
            this.chkBoxCustomerCareDissatisfaction.Top = 3.179921F;
            this.chkBoxCustomerCareDissatisfaction.Width = 2.5F;
            // 
            // txtFillingOther
            // 
            this.txtFillingOther.Height = 0.2F;
            this.txtFillingOther.Left = 1.693701F;
            this.txtFillingOther.Name = "txtFillingOther";
            this.txtFillingOther.Text = "textBox1";
            this.txtFillingOther.Top = 0.79F;
            this.txtFillingOther.Width = 2.106299F;
            // 
            // txtProstheticsOther
            // 
            this.txtProstheticsOther.Height = 0.2F;
            this.txtProstheticsOther.Left = 1.693701F;
            this.txtProstheticsOther.Name = "txtProstheticsOther";
            this.txtProstheticsOther.Text = "textBox1";
            this.txtProstheticsOther.Top = 2.569685F;
            this.txtProstheticsOther.Width = 2.106299F;
            // 
            // txtEndodonticsOther
            // 
            this.txtEndodonticsOther.Height = 0.2000003F;
            this.txtEndodonticsOther.Left = 1.693701F;
            this.txtEndodonticsOther.Name = "txtEndodonticsOther";
            this.txtEndodonticsOther.Text = "textBox1";
            this.txtEndodonticsOther.Top = 4.370079F;
            this.txtEndodonticsOther.Width = 2.106299F;
            // 
            // txtSurgeryOther
            // 
            this.txtSurgeryOther.Height = 0.1999998F;
            this.txtSurgeryOther.Left = 1.693701F;
            this.txtSurgeryOther.Name = "txtSurgeryOther";
            this.txtSurgeryOther.Text = "textBox1";
            this.txtSurgeryOther.Top = 5.170236F;
            this.txtSurgeryOther.Width = 2.106299F;
            // 
            // txtXRayOther
            // 
            this.txtXRayOther.Height = 0.2000003F;
            this.txtXRayOther.Left = 1.693701F;
            this.txtXRayOther.Name = "txtXRayOther";
            this.txtXRayOther.Text = "textBox1";
            this.txtXRayOther.Top = 6.35F;
            this.txtXRayOther.Width = 2.106299F;
            // 
            // txtOrthodonticsOther
            // 
            this.txtOrthodonticsOther.Height = 0.2F;
            this.txtOrthodonticsOther.Left = 5.587402F;
            this.txtOrthodonticsOther.Name = "txtOrthodonticsOther";
            this.txtOrthodonticsOther.Text = "textBox1";
            this.txtOrthodonticsOther.Top = 0.59F;
            this.txtOrthodonticsOther.Width = 2.012407F;
            // 
            // txtPedodonticsOther
            // 
            this.txtPedodonticsOther.Height = 0.2F;
            this.txtPedodonticsOther.Left = 5.587402F;
            this.txtPedodonticsOther.Name = "txtPedodonticsOther";
            this.txtPedodonticsOther.Text = "textBox1";
            this.txtPedodonticsOther.Top = 1.190157F;
            this.txtPedodonticsOther.Width = 2.012407F;
            // 
            // txtITOther
            // 
            this.txtITOther.Height = 0.4000001F;
            this.txtITOther.Left = 5.587402F;
            this.txtITOther.Name = "txtITOther";
            this.txtITOther.Text = "This is a text used to test the layout of the report. Do not translate it. Does it" +
    " look ok with an additional line? I wonder if it does. Yes I really do.";
            this.txtITOther.Top = 2.180315F;
            this.txtITOther.Width = 2.012407F;
            // 
            // txtCustomerCareOther
            // 
            this.txtCustomerCareOther.Height = 0.2F;
            this.txtCustomerCareOther.Left = 5.587402F;
            this.txtCustomerCareOther.Name = "txtCustomerCareOther";
            this.txtCustomerCareOther.Text = "textBox1";
            this.txtCustomerCareOther.Top = 3.370079F;
            this.txtCustomerCareOther.Width = 2.5F;
            // 
            // lblOther2
            // 
            this.lblOther2.Height = 0.2F;
            this.lblOther2.HyperLink = null;
            this.lblOther2.Left = 5.18819F;
            this.lblOther2.Name = "lblOther2";
            this.lblOther2.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther2.Text = "Other";
            this.lblOther2.Top = 3.370079F;
            this.lblOther2.Width = 0.3937006F;
            // 
            // lblOther3
            // 
            this.lblOther3.Height = 0.2F;
            this.lblOther3.HyperLink = null;
            this.lblOther3.Left = 5.187008F;
            this.lblOther3.Name = "lblOther3";
            this.lblOther3.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther3.Text = "Other";
            this.lblOther3.Top = 2.180315F;
            this.lblOther3.Width = 0.3937005F;
            // 
            // lblOther4
            // 
            this.lblOther4.Height = 0.2F;
            this.lblOther4.HyperLink = null;
            this.lblOther4.Left = 5.187008F;
            this.lblOther4.Name = "lblOther4";
            this.lblOther4.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther4.Text = "Other";
            this.lblOther4.Top = 0.5901575F;
            this.lblOther4.Width = 0.3937005F;
            // 
            // lblOther5
            // 
            this.lblOther5.Height = 0.2F;
            this.lblOther5.HyperLink = null;
            this.lblOther5.Left = 5.187008F;
            this.lblOther5.Name = "lblOther5";
            this.lblOther5.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther5.Text = "Other";
            this.lblOther5.Top = 1.190157F;
            this.lblOther5.Width = 0.3937005F;
            // 
            // lblOther6
            // 
            this.lblOther6.Height = 0.2F;
            this.lblOther6.HyperLink = null;
            this.lblOther6.Left = 1.3F;
            this.lblOther6.Name = "lblOther6";
            this.lblOther6.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther6.Text = "Other";
            this.lblOther6.Top = 6.35F;
            this.lblOther6.Width = 0.3937005F;
            // 
            // lblOther7
            // 
            this.lblOther7.Height = 0.2F;
            this.lblOther7.HyperLink = null;
            this.lblOther7.Left = 1.3F;
            this.lblOther7.Name = "lblOther7";
            this.lblOther7.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther7.Text = "Other";
            this.lblOther7.Top = 5.170079F;
            this.lblOther7.Width = 0.3937005F;
            // 
            // lblOther8
            // 
            this.lblOther8.Height = 0.2F;
            this.lblOther8.HyperLink = null;
            this.lblOther8.Left = 1.3F;
            this.lblOther8.Name = "lblOther8";
            this.lblOther8.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther8.Text = "Other";
            this.lblOther8.Top = 4.370158F;
            this.lblOther8.Width = 0.3937005F;
            // 
            // lblOther9
            // 
            this.lblOther9.Height = 0.2F;
            this.lblOther9.HyperLink = null;
            this.lblOther9.Left = 1.3F;
            this.lblOther9.Name = "lblOther9";
            this.lblOther9.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther9.Text = "Other";
            this.lblOther9.Top = 2.569685F;
            this.lblOther9.Width = 0.3937005F;
            // 
            // lblOther10
            // 
            this.lblOther10.Height = 0.2F;
            this.lblOther10.HyperLink = null;
            this.lblOther10.Left = 1.3F;
            this.lblOther10.Name = "lblOther10";
            this.lblOther10.Style = "font-family: Arial; font-size: 9.75pt; font-weight: normal; ddo-char-set: 0";
            this.lblOther10.Text = "Other";
            this.lblOther10.Top = 0.7901576F;
            this.lblOther10.Width = 0.3937005F;
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblDeviationReport,
            this.lblBusiness,
            this.lblEmployee,
            this.lblCustomerNo,
            this.lblPatientName,
            this.txtCustomerNo,
            this.txtPatientName,
            this.txtEmployee,
            this.txtBusiness,
            this.Line3});
            this.pageHeader.Height = 1.239583F;
            this.pageHeader.Name = "pageHeader";
            // 
            // lblDeviationReport
            // 
            this.lblDeviationReport.Height = 0.29F;
            this.lblDeviationReport.HyperLink = null;
            this.lblDeviationReport.Left = 0F;
            this.lblDeviationReport.Name = "lblDeviationReport";
            this.lblDeviationReport.Style = "font-size: 18pt; font-weight: bold; white-space: inherit";
            this.lblDeviationReport.Text = "Deviation report";
            this.lblDeviationReport.Top = 0.11F;
            this.lblDeviationReport.Width = 3.8F;
            // 
            // lblBusiness
            // 
            this.lblBusiness.Height = 0.2F;
            this.lblBusiness.HyperLink = null;
            this.lblBusiness.Left = 0F;
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Style = "";
            this.lblBusiness.Text = "Business";
            this.lblBusiness.Top = 0.8200001F;
            this.lblBusiness.Width = 1.114F;
            // 
            // lblEmployee
            // 
            this.lblEmployee.Height = 0.2F;
            this.lblEmployee.HyperLink = null;
            this.lblEmployee.Left = 0F;
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Style = "";
            this.lblEmployee.Text = "Employee";
            this.lblEmployee.Top = 0.62F;
            this.lblEmployee.Width = 1.114F;
            // 
            // lblCustomerNo
            // 
            this.lblCustomerNo.Height = 0.2F;
            this.lblCustomerNo.HyperLink = null;
            this.lblCustomerNo.Left = 3.977F;
            this.lblCustomerNo.Name = "lblCustomerNo";
            this.lblCustomerNo.Style = "";
            this.lblCustomerNo.Text = "Customer no";
            this.lblCustomerNo.Top = 0.62F;
            this.lblCustomerNo.Width = 0.9380002F;
            // 
            // lblPatientName
            // 
            this.lblPatientName.Height = 0.2F;
            this.lblPatientName.HyperLink = null;
            this.lblPatientName.Left = 3.977F;
            this.lblPatientName.Name = "lblPatientName";
            this.lblPatientName.Style = "";
            this.lblPatientName.Text = "Patient name";
            this.lblPatientName.Top = 0.8200001F;
            this.lblPatientName.Width = 0.9369998F;
            // 
            // txtCustomerNo
            // 
            this.txtCustomerNo.Height = 0.2F;
            this.txtCustomerNo.HyperLink = null;
            this.txtCustomerNo.Left = 4.914F;
            this.txtCustomerNo.Name = "txtCustomerNo";
            this.txtCustomerNo.Style = "";
            this.txtCustomerNo.Text = null;
            this.txtCustomerNo.Top = 0.62F;
            this.txtCustomerNo.Width = 2.511F;
            // 
            // txtPatientName
            // 
            this.txtPatientName.Height = 0.2F;
            this.txtPatientName.HyperLink = null;
            this.txtPatientName.Left = 4.914F;
            this.txtPatientName.Name = "txtPatientName";
            this.txtPatientName.Style = "";
            this.txtPatientName.Text = null;
            this.txtPatientName.Top = 0.8200001F;
            this.txtPatientName.Width = 2.511F;
            // 
            // txtEmployee
            // 
            this.txtEmployee.Height = 0.2F;
            this.txtEmployee.HyperLink = null;
            this.txtEmployee.Left = 1.114F;
            this.txtEmployee.Name = "txtEmployee";
            this.txtEmployee.Style = "";
            this.txtEmployee.Text = null;
            this.txtEmployee.Top = 0.62F;
            this.txtEmployee.Width = 2.686F;
            // 
            // txtBusiness
            // 
            this.txtBusiness.Height = 0.2F;
            this.txtBusiness.HyperLink = null;
            this.txtBusiness.Left = 1.114F;
            this.txtBusiness.Name = "txtBusiness";
            this.txtBusiness.Style = "";
            this.txtBusiness.Text = null;
            this.txtBusiness.Top = 0.8200001F;
            this.txtBusiness.Width = 2.686F;
            // 
            // Line3
            // 
            this.Line3.Height = 0F;
            this.Line3.Left = 0F;
            this.Line3.LineWeight = 1F;
            this.Line3.Name = "Line3";
            this.Line3.Top = 1.135F;
            this.Line3.Width = 7.6F;
            this.Line3.X1 = 0F;
            this.Line3.X2 = 7.6F;
            this.Line3.Y1 = 1.135F;
            this.Line3.Y2 = 1.135F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0F;
            this.pageFooter.Name = "pageFooter";
            // 
            // rptDeviationReport
            // 
            this.MasterReport = false;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Margins.Bottom = 0.1574803F;
            this.PageSettings.Margins.Left = 0.1574803F;
            this.PageSettings.Margins.Right = 0.1574803F;
            this.PageSettings.Margins.Top = 0.1574803F;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
            this.PageSettings.PaperHeight = 11.69291F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.267716F;
            this.PrintWidth = 7.562582F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black; ddo-char-set: 186", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.lblFilling)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProsthetics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEndodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSurgery)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblXray)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOrthodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblIT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerCare)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkboxFillingDroppedFractured)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingGrinding)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxFillingRemake)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsImpression)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsScan)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsHypersensibilityPercussion)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsDentalLab)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsFitting)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProstheticsProvisorium)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsInstrumentFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsPerforation)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsCrownRootFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsProvisoriumDislodged)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsShortRootFilling)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsRootFillingExcess)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxEndodonticsSymptomatic)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxSurgeryPostOpSymptom)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxSurgeryParesthesia)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayLostRadiograph)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayIO)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayOPG)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxXRayCBCT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsCaries)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsPulpaNecrosis)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxOrthodonticsRootResorption)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxPedodontics)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITBackUp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITInfringementPrivacy)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxITSystemOutOfOrder)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareNew)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareAudit)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareCalculations)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCustomerCareDissatisfaction)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFillingOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProstheticsOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSurgeryOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtXRayOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPedodonticsOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtITOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerCareOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOther10)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBusiness)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBusiness)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion
    }
}
