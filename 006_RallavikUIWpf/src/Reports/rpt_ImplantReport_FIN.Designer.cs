using System;
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace  Rallavik.UI.Wpf.Reports
{
	public partial class rpt_ImplantReport_FIN : DataDynamics.ActiveReports.ActiveReport
	{
		#region ActiveReport Designer generated code
		/// <summary>
		/// Designer-generated layout; control positions are in inches, e.g. tooth boxes 0.17 wide.
		/// </summary>
		private void InitializeComponent()
		{
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rpt_ImplantReport_FIN));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.shapeA = new DataDynamics.ActiveReports.Shape();
            this.shapeB = new DataDynamics.ActiveReports.Shape();
            this.txtMktgNameText = new DataDynamics.ActiveReports.TextBox();
            this.shapeC = new DataDynamics.ActiveReports.Shape();
            this.lblA1 = new DataDynamics.ActiveReports.Label();
            this.lblA2 = new DataDynamics.ActiveReports.Label();
            this.lblA3 = new DataDynamics.ActiveReports.Label();
            this.lblUpperJaw = new DataDynamics.ActiveReports.Label();
            this.lblCity = new DataDynamics.ActiveReports.Label();
            this.txtPatientId = new DataDynamics.ActiveReports.TextBox();
            this.txtTreatmentDate = new DataDynamics.ActiveReports.TextBox();
            this.txtCity = new DataDynamics.ActiveReports.TextBox();
            this.lblLowerJaw = new DataDynamics.ActiveReports.Label();
            this.lblTeeth = new DataDynamics.ActiveReports.Label();
            this.lblTooth11 = new DataDynamics.ActiveReports.Label();
            this.lblTooth12 = new DataDynamics.ActiveReports.Label();
            this.lblTooth13 = new DataDynamics.ActiveReports.Label();
            this.lblTooth14 = new DataDynamics.ActiveReports.Label();
            this.lblTooth15 = new DataDynamics.ActiveReports.Label();
            this.lblTooth16 = new DataDynamics.ActiveReports.Label();
            this.lblTooth17 = new DataDynamics.ActiveReports.Label();
            this.lblTooth21 = new DataDynamics.ActiveReports.Label();
            this.lblTooth22 = new DataDynamics.ActiveReports.Label();
            this.lblTooth23 = new DataDynamics.ActiveReports.Label();
            this.lblTooth24 = new DataDynamics.ActiveReports.Label();
            this.lblTooth25 = new DataDynamics.ActiveReports.Label();
            this.lblTooth26 = new DataDynamics.ActiveReports.Label();
            this.lblTooth27 = new DataDynamics.ActiveReports.Label();
            this.lblTooth31 = new DataDynamics.ActiveReports.Label();
            this.lblTooth32 = new DataDynamics.ActiveReports.Label();
            this.lblTooth33 = new DataDynamics.ActiveReports.Label();
            this.lblTooth34 = new DataDynamics.ActiveReports.Label();
            this.lblTooth35 = new DataDynamics.ActiveReports.Label();
            this.lblTooth36 = new DataDynamics.ActiveReports.Label();
            this.lblTooth37 = new DataDynamics.ActiveReports.Label();
            this.lblTooth41 = new DataDynamics.ActiveReports.Label();
            this.lblTooth42 = new DataDynamics.ActiveReports.Label();
            this.lblTooth43 = new DataDynamics.ActiveReports.Label();
            this.lblTooth44 = new DataDynamics.ActiveReports.Label();
            this.lblTooth45 = new DataDynamics.ActiveReports.Label();
            this.lblTooth46 = new DataDynamics.ActiveReports.Label();
            this.lblTooth47 = new DataDynamics.ActiveReports.Label();
            this.lblB4 = new DataDynamics.ActiveReports.Label();
            this.lblMktgName = new DataDynamics.ActiveReports.Label();
            this.chkBoxMktgNameOnePhase = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxMktgNameTwoPhase = new DataDynamics.ActiveReports.CheckBox();
            this.lblB5 = new DataDynamics.ActiveReports.Label();
            this.chkBoxImplantReasonProsProblem = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantReasonMissingTeeth = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantReasonNoOfTeeth = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantReasonLostTeeth = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantReasonOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtImplantReasonOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblB6 = new DataDynamics.ActiveReports.Label();
            this.chkBoxProsTreatBoneOrImplantFix = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxProsTreatDetachable = new DataDynamics.ActiveReports.CheckBox();
            this.lblB7 = new DataDynamics.ActiveReports.Label();
            this.lblMicrobialMed = new DataDynamics.ActiveReports.Label();
            this.chkBoxMicrobialMedYes = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxMicrobialMedNo = new DataDynamics.ActiveReports.CheckBox();
            this.lblMicrobialMedMktgName = new DataDynamics.ActiveReports.Label();
            this.lblB8 = new DataDynamics.ActiveReports.Label();
            this.chkBoxCompInfection = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCompInsatisfactoryPos = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCompNerveDamage = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxCompOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtCompOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblB9 = new DataDynamics.ActiveReports.Label();
            this.chkBoxGenInfoGenDisease = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxGenInfoTherapy = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxGenInfoRegSmoking = new DataDynamics.ActiveReports.CheckBox();
            this.lblB10 = new DataDynamics.ActiveReports.Label();
            this.chkBoxBkgdMethodBoneTp = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxBkgdMethodBoneRpl = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxBkgdMethodMembrane = new DataDynamics.ActiveReports.CheckBox();
            this.lblBkgdMethodMktgName1 = new DataDynamics.ActiveReports.Label();
            this.txtBkgdMethodMktgName1 = new DataDynamics.ActiveReports.TextBox();
            this.lblBkgdMethodMktgName2 = new DataDynamics.ActiveReports.Label();
            this.txtBkgdMethodMktgName2 = new DataDynamics.ActiveReports.TextBox();
            this.lblC11 = new DataDynamics.ActiveReports.Label();
            this.lblImplantRemovedMktgName = new DataDynamics.ActiveReports.Label();
            this.txtImplantRemovedWhen = new DataDynamics.ActiveReports.TextBox();
            this.lblImplantRemovedSettingDate = new DataDynamics.ActiveReports.Label();
            this.lblImplantRemovedDate = new DataDynamics.ActiveReports.Label();
            this.txtImplantRemovedDate = new DataDynamics.ActiveReports.TextBox();
            this.lblC12 = new DataDynamics.ActiveReports.Label();
            this.chkBoxImplantRemovalDetaching = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantRemovalInfection = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantRemovalExtTrauma = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantRemovalFalsePos = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantRemovalFracture = new DataDynamics.ActiveReports.CheckBox();
            this.chkBoxImplantRemovalOther = new DataDynamics.ActiveReports.CheckBox();
            this.txtImplantRemovalOtherText = new DataDynamics.ActiveReports.TextBox();
            this.lblC13 = new DataDynamics.ActiveReports.Label();
            this.txtNotesText = new DataDynamics.ActiveReports.TextBox();
            this.lblNotesToothEx = new DataDynamics.ActiveReports.Label();
            this.lblNotesMonths = new DataDynamics.ActiveReports.Label();
            this.txtNotesMonth = new DataDynamics.ActiveReports.TextBox();
            this.line7 = new DataDynamics.ActiveReports.Line();
            this.line8 = new DataDynamics.ActiveReports.Line();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.line6 = new DataDynamics.ActiveReports.Line();
            this.line9 = new DataDynamics.ActiveReports.Line();
            this.line10 = new DataDynamics.ActiveReports.Line();
            this.line11 = new DataDynamics.ActiveReports.Line();
            this.line12 = new DataDynamics.ActiveReports.Line();
            this.line13 = new DataDynamics.ActiveReports.Line();
            this.txtMicrobialMedName = new DataDynamics.ActiveReports.TextBox();
            this.line14 = new DataDynamics.ActiveReports.Line();
            this.txtTooth47 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth46 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth45 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth44 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth43 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth42 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth41 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth31 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth32 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth33 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth34 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth35 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth36 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth37 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth27 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth26 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth25 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth24 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth23 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth22 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth21 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth11 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth12 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth13 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth14 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth15 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth16 = new DataDynamics.ActiveReports.TextBox();
            this.txtTooth17 = new DataDynamics.ActiveReports.TextBox();
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.lblImplantRegister = new DataDynamics.ActiveReports.Label();
            this.lblDentalImplant = new DataDynamics.ActiveReports.Label();
            this.lblClinicName = new DataDynamics.ActiveReports.Label();
            this.lblAddress = new DataDynamics.ActiveReports.Label();
            this.lblProviderName = new DataDynamics.ActiveReports.Label();
            this.lblPhone = new DataDynamics.ActiveReports.Label();
            this.txtAddress = new DataDynamics.ActiveReports.TextBox();
            this.txtProviderName = new DataDynamics.ActiveReports.TextBox();
            this.txtPhone = new DataDynamics.ActiveReports.TextBox();
            this.txtClinicName = new DataDynamics.ActiveReports.TextBox();
            this.logo = new DataDynamics.ActiveReports.Picture();
            this.lblTHLAddress = new DataDynamics.ActiveReports.Label();
            this.lblTHL = new DataDynamics.ActiveReports.Label();
            this.lblTHLCityPostCode = new DataDynamics.ActiveReports.Label();
            this.label1 = new DataDynamics.ActiveReports.Label();
            this.label2 = new DataDynamics.ActiveReports.Label();
            this.label3 = new DataDynamics.ActiveReports.Label();
            this.label4 = new DataDynamics.ActiveReports.Label();
            this.label5 = new DataDynamics.ActiveReports.Label();
            this.lblCode = new DataDynamics.ActiveReports.Label();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            ((System.ComponentModel.ISupportInitialize)(this.txtMktgNameText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblUpperJaw)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientId)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLowerJaw)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTeeth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth12)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth13)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth14)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth15)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth16)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth17)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth21)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth22)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth23)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth24)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth25)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth26)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth27)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth31)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth32)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth33)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth34)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth35)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth36)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth37)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth41)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth42)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth43)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth44)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth45)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth46)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth47)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMktgName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMktgNameOnePhase)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMktgNameTwoPhase)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonProsProblem)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonMissingTeeth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonNoOfTeeth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonLostTeeth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantReasonOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProsTreatBoneOrImplantFix)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProsTreatDetachable)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB7)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMicrobialMed)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMicrobialMedYes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMicrobialMedNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMicrobialMedMktgName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB8)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompInfection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompInsatisfactoryPos)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompNerveDamage)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB9)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoGenDisease)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoTherapy)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoRegSmoking)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB10)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodBoneTp)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodBoneRpl)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodMembrane)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBkgdMethodMktgName1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBkgdMethodMktgName1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBkgdMethodMktgName2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBkgdMethodMktgName2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedMktgName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovedWhen)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedSettingDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovedDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC12)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalDetaching)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalInfection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalExtTrauma)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalFalsePos)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalFracture)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalOther)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovalOtherText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC13)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesToothEx)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesMonths)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesMonth)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMicrobialMedName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth47)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth46)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth45)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth44)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth43)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth42)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth41)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth31)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth32)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth33)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth34)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth35)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth36)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth37)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth27)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth26)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth25)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth24)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth23)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth22)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth21)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth11)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth12)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth13)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth14)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth15)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth16)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth17)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRegister)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDentalImplant)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblClinicName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProviderName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProviderName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtClinicName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.logo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHLAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHL)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHLCityPostCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.shapeA,
            this.shapeB,
            this.txtMktgNameText,
            this.shapeC,
            this.lblA1,
            this.lblA2,
            this.lblA3,
            this.lblUpperJaw,
            this.lblCity,
            this.txtPatientId,
            this.txtTreatmentDate,
            this.txtCity,
            this.lblLowerJaw,
            this.lblTeeth,
            this.lblTooth11,
            this.lblTooth12,
            this.lblTooth13,
            this.lblTooth14,
            this.lblTooth15,
            this.lblTooth16,
            this.lblTooth17,
            this.lblTooth21,
            this.lblTooth22,
            this.lblTooth23,
            this.lblTooth24,
            this.lblTooth25,
            this.lblTooth26,
            this.lblTooth27,
            this.lblTooth31,
            this.lblTooth32,
            this.lblTooth33,
            this.lblTooth34,
            this.lblTooth35,
            this.lblTooth36,
            this.lblTooth37,
            this.lblTooth41,
            this.lblTooth42,
            this.lblTooth43,
            this.lblTooth44,
            this.lblTooth45,
            this.lblTooth46,
            this.lblTooth47,
            this.lblB4,
            this.lblMktgName,
            this.chkBoxMktgNameOnePhase,
            this.chkBoxMktgNameTwoPhase,
            this.lblB5,
            this.chkBoxImplantReasonProsProblem,
            this.chkBoxImplantReasonMissingTeeth,
            this.chkBoxImplantReasonNoOfTeeth,
            this.chkBoxImplantReasonLostTeeth,
            this.chkBoxImplantReasonOther,
            this.txtImplantReasonOtherText,
            this.lblB6,
            this.chkBoxProsTreatBoneOrImplantFix,
            this.chkBoxProsTreatDetachable,
            this.lblB7,
            this.lblMicrobialMed,
            this.chkBoxMicrobialMedYes,
            this.chkBoxMicrobialMedNo,
            this.lblMicrobialMedMktgName,
            this.lblB8,
            this.chkBoxCompInfection,
            this.chkBoxCompInsatisfactoryPos,
            this.chkBoxCompNerveDamage,
            this.chkBoxCompOther,
            this.txtCompOtherText,
            this.lblB9,
            this.chkBoxGenInfoGenDisease,
            this.chkBoxGenInfoTherapy,
            this.chkBoxGenInfoRegSmoking,
            this.lblB10,
            this.chkBoxBkgdMethodBoneTp,
            this.chkBoxBkgdMethodBoneRpl,
            this.chkBoxBkgdMethodMembrane,
            this.lblBkgdMethodMktgName1,
            this.txtBkgdMethodMktgName1,
            this.lblBkgdMethodMktgName2,
            this.txtBkgdMethodMktgName2,
            this.lblC11,
            this.lblImplantRemovedMktgName,
            this.txtImplantRemovedWhen,
            this.lblImplantRemovedSettingDate,
            this.lblImplantRemovedDate,
            this.txtImplantRemovedDate,
            this.lblC12,
            this.chkBoxImplantRemovalDetaching,
            this.chkBoxImplantRemovalInfection,
            this.chkBoxImplantRemovalExtTrauma,
            this.chkBoxImplantRemovalFalsePos,
            this.chkBoxImplantRemovalFracture,
            this.chkBoxImplantRemovalOther,
            this.txtImplantRemovalOtherText,
            this.lblC13,
            this.txtNotesText,
            this.lblNotesToothEx,
            this.lblNotesMonths,
            this.txtNotesMonth,
            this.line7,
            this.line8,
            this.line1,
            this.line2,
            this.line3,
            this.line4,
            this.line5,
            this.line6,
            this.line9,
            this.line10,
            this.line11,
            this.line12,
            this.line13,
            this.txtMicrobialMedName,
            this.line14,
            this.txtTooth47,
            this.txtTooth46,
            this.txtTooth45,
            this.txtTooth44,
            this.txtTooth43,
            this.txtTooth42,
            this.txtTooth41,
            this.txtTooth31,
            this.txtTooth32,
            this.txtTooth33,
            this.txtTooth34,
            this.txtTooth35,
            this.txtTooth36,
            this.txtTooth37,
            this.txtTooth27,
            this.txtTooth26,
            this.txtTooth25,
            this.txtTooth24,
            this.txtTooth23,
            this.txtTooth22,
            this.txtTooth21,
            this.txtTooth11,
            this.txtTooth12,
            this.txtTooth13,
            this.txtTooth14,
            this.txtTooth15,
            this.txtTooth16,
            this.txtTooth17});
            this.Detail.Height = 8.251444F;
            this.Detail.Name = "Detail";
            this.Detail.Format += new System.EventHandler(this.Detail_Format);
            // 
            // shapeA
            // 
            this.shapeA.Height = 1.377F;
            this.shapeA.Left = 0.02400012F;
            this.shapeA.Name = "shapeA";
            this.shapeA.RoundingRadius = 9.999999F;
            this.shapeA.Style = DataDynamics.ActiveReports.ShapeType.RoundRect;
            this.shapeA.Top = 0F;
            this.shapeA.Width = 6.876F;
            // 
            // shapeB
            // 
            this.shapeB.Height = 4.56F;
            this.shapeB.Left = 0.06500001F;
            this.shapeB.Name = "shapeB";
            this.shapeB.RoundingRadius = 9.999999F;
            this.shapeB.Style = DataDynamics.ActiveReports.ShapeType.RoundRect;
            this.shapeB.Top = 1.44F;
            this.shapeB.Width = 6.876F;
            // 
            // txtMktgNameText
            // 
            this.txtMktgNameText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMktgNameText.Height = 0.17F;
            this.txtMktgNameText.Left = 3.13F;
            this.txtMktgNameText.Name = "txtMktgNameText";
            this.txtMktgNameText.Style = "font-size: 8.25pt";
            this.txtMktgNameText.Text = null;
            this.txtMktgNameText.Top = 1.502F;
            this.txtMktgNameText.Width = 2.884F;
            // 
            // shapeC
            // 
            this.shapeC.Height = 2.12F;
            this.shapeC.Left = 0.058F;
            this.shapeC.Name = "shapeC";
            this.shapeC.RoundingRadius = 9.999999F;
            this.shapeC.Style = DataDynamics.ActiveReports.ShapeType.RoundRect;
            this.shapeC.Top = 6.062F;
            this.shapeC.Width = 6.876F;
            // 
            // lblA1
            // 
            this.lblA1.Height = 0.17F;
            this.lblA1.HyperLink = null;
            this.lblA1.Left = 0.192F;
            this.lblA1.Name = "lblA1";
            this.lblA1.Style = "font-size: 9pt; font-weight: bold";
            this.lblA1.Text = "A1. Patient ID";
            this.lblA1.Top = 0.123F;
            this.lblA1.Width = 1.754F;
            // 
            // lblA2
            // 
            this.lblA2.Height = 0.2F;
            this.lblA2.HyperLink = null;
            this.lblA2.Left = 0.19F;
            this.lblA2.Name = "lblA2";
            this.lblA2.Style = "font-size: 9pt; font-weight: bold";
            this.lblA2.Text = "A2. Treatment date";
            this.lblA2.Top = 0.293F;
            this.lblA2.Width = 1.754F;
            // 
            // lblA3
            // 
            this.lblA3.Height = 0.79F;
            this.lblA3.HyperLink = null;
            this.lblA3.Left = 0.192F;
            this.lblA3.Name = "lblA3";
            this.lblA3.Style = "font-size: 9pt; font-weight: bold";
            this.lblA3.Text = "A3. Implant place";
            this.lblA3.Top = 0.483F;
            this.lblA3.Width = 1.754F;
            // 
            // lblUpperJaw
            // 
            this.lblUpperJaw.Height = 0.305F;
            this.lblUpperJaw.HyperLink = null;
            this.lblUpperJaw.Left = 2.127F;
            this.lblUpperJaw.Name = "lblUpperJaw";
            this.lblUpperJaw.RightToLeft = true;
            this.lblUpperJaw.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; text-align: left; ddo-char-s" +
                "et: 0";
            this.lblUpperJaw.Text = "Upper jaw implant, length mm\r\n";
            this.lblUpperJaw.Top = 0.485F;
            this.lblUpperJaw.Width = 1.864F;
            // 
            // lblCity
            // 
            this.lblCity.Height = 0.17F;
            this.lblCity.HyperLink = null;
            this.lblCity.Left = 4.377F;
            this.lblCity.Name = "lblCity";
            this.lblCity.Style = "font-size: 9pt";
            this.lblCity.Text = "City:\r\n";
            this.lblCity.Top = 0.113F;
            this.lblCity.Width = 1F;
            // 
            // txtPatientId
            // 
            this.txtPatientId.Height = 0.17F;
            this.txtPatientId.Left = 2.127F;
            this.txtPatientId.Name = "txtPatientId";
            this.txtPatientId.Style = "font-size: 9pt";
            this.txtPatientId.Text = null;
            this.txtPatientId.Top = 0.113F;
            this.txtPatientId.Width = 1.781F;
            // 
            // txtTreatmentDate
            // 
            this.txtTreatmentDate.Height = 0.17F;
            this.txtTreatmentDate.Left = 2.127F;
            this.txtTreatmentDate.Name = "txtTreatmentDate";
            this.txtTreatmentDate.Style = "font-size: 9pt";
            this.txtTreatmentDate.Text = null;
            this.txtTreatmentDate.Top = 0.305F;
            this.txtTreatmentDate.Width = 1.781F;
            // 
            // txtCity
            // 
            this.txtCity.Height = 0.17F;
            this.txtCity.Left = 5.377F;
            this.txtCity.Name = "txtCity";
            this.txtCity.Style = "font-size: 9pt";
            this.txtCity.Text = null;
            this.txtCity.Top = 0.113F;
            this.txtCity.Width = 1.407F;
            // 
            // lblLowerJaw
            // 
            this.lblLowerJaw.Height = 0.269F;
            this.lblLowerJaw.HyperLink = null;
            this.lblLowerJaw.Left = 2.127F;
            this.lblLowerJaw.Name = "lblLowerJaw";
            this.lblLowerJaw.RightToLeft = true;
            this.lblLowerJaw.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblLowerJaw.Text = "Lower jaw implant, length mm";
            this.lblLowerJaw.Top = 0.988F;
            this.lblLowerJaw.Width = 1.864F;
            // 
            // lblTeeth
            // 
            this.lblTeeth.Height = 0.198F;
            this.lblTeeth.HyperLink = null;
            this.lblTeeth.Left = 2.679F;
            this.lblTeeth.Name = "lblTeeth";
            this.lblTeeth.RightToLeft = true;
            this.lblTeeth.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblTeeth.Text = "Teeth";
            this.lblTeeth.Top = 0.79F;
            this.lblTeeth.Width = 1.312F;
            // 
            // lblTooth11
            // 
            this.lblTooth11.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth11.Height = 0.1689999F;
            this.lblTooth11.HyperLink = null;
            this.lblTooth11.Left = 5.313F;
            this.lblTooth11.Name = "lblTooth11";
            this.lblTooth11.Style = "font-size: 8pt; text-align: center";
            this.lblTooth11.Text = "11";
            this.lblTooth11.Top = 0.723F;
            this.lblTooth11.Width = 0.1700001F;
            // 
            // lblTooth12
            // 
            this.lblTooth12.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth12.Height = 0.1689999F;
            this.lblTooth12.HyperLink = null;
            this.lblTooth12.Left = 5.133F;
            this.lblTooth12.Name = "lblTooth12";
            this.lblTooth12.Style = "font-size: 8pt; text-align: center";
            this.lblTooth12.Text = "12\r\n";
            this.lblTooth12.Top = 0.723F;
            this.lblTooth12.Width = 0.1700001F;
            // 
            // lblTooth13
            // 
            this.lblTooth13.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth13.Height = 0.1689999F;
            this.lblTooth13.HyperLink = null;
            this.lblTooth13.Left = 4.933F;
            this.lblTooth13.Name = "lblTooth13";
            this.lblTooth13.Style = "font-size: 8pt; text-align: center";
            this.lblTooth13.Text = "13\r\n";
            this.lblTooth13.Top = 0.723F;
            this.lblTooth13.Width = 0.1700001F;
            // 
            // lblTooth14
            // 
            this.lblTooth14.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth14.Height = 0.1689999F;
            this.lblTooth14.HyperLink = null;
            this.lblTooth14.Left = 4.743F;
            this.lblTooth14.Name = "lblTooth14";
            this.lblTooth14.Style = "font-size: 8pt; text-align: center";
            this.lblTooth14.Text = "14\r\n";
            this.lblTooth14.Top = 0.723F;
            this.lblTooth14.Width = 0.1700001F;
            // 
            // lblTooth15
            // 
            this.lblTooth15.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth15.Height = 0.1689999F;
            this.lblTooth15.HyperLink = null;
            this.lblTooth15.Left = 4.553F;
            this.lblTooth15.Name = "lblTooth15";
            this.lblTooth15.Style = "font-size: 8pt; text-align: center";
            this.lblTooth15.Text = "15\r\n";
            this.lblTooth15.Top = 0.723F;
            this.lblTooth15.Width = 0.1700001F;
            // 
            // lblTooth16
            // 
            this.lblTooth16.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth16.Height = 0.1689999F;
            this.lblTooth16.HyperLink = null;
            this.lblTooth16.Left = 4.361F;
            this.lblTooth16.Name = "lblTooth16";
            this.lblTooth16.Style = "font-size: 8pt; text-align: center";
            this.lblTooth16.Text = "16\r\n";
            this.lblTooth16.Top = 0.723F;
            this.lblTooth16.Width = 0.1700001F;
            // 
            // lblTooth17
            // 
            this.lblTooth17.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth17.Height = 0.1689999F;
            this.lblTooth17.HyperLink = null;
            this.lblTooth17.Left = 4.171F;
            this.lblTooth17.Name = "lblTooth17";
            this.lblTooth17.Style = "font-size: 8pt; text-align: center";
            this.lblTooth17.Text = "17\r\n";
            this.lblTooth17.Top = 0.723F;
            this.lblTooth17.Width = 0.1700001F;
            // 
            // lblTooth21
            // 
            this.lblTooth21.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth21.Height = 0.1689999F;
            this.lblTooth21.HyperLink = null;
            this.lblTooth21.Left = 5.503F;
            this.lblTooth21.Name = "lblTooth21";
            this.lblTooth21.Style = "font-size: 8pt; text-align: center";
            this.lblTooth21.Text = "21\r\n";
            this.lblTooth21.Top = 0.723F;
            this.lblTooth21.Width = 0.1700001F;
            // 
            // lblTooth22
            // 
            this.lblTooth22.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth22.Height = 0.1689999F;
            this.lblTooth22.HyperLink = null;
            this.lblTooth22.Left = 5.699F;
            this.lblTooth22.Name = "lblTooth22";
            this.lblTooth22.Style = "font-size: 8pt; text-align: center";
            this.lblTooth22.Text = "22";
            this.lblTooth22.Top = 0.723F;
            this.lblTooth22.Width = 0.1700001F;
            // 
            // lblTooth23
            // 
            this.lblTooth23.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth23.Height = 0.1689999F;
            this.lblTooth23.HyperLink = null;
            this.lblTooth23.Left = 5.889F;
            this.lblTooth23.Name = "lblTooth23";
            this.lblTooth23.Style = "font-size: 8pt; text-align: center";
            this.lblTooth23.Text = "23";
            this.lblTooth23.Top = 0.723F;
            this.lblTooth23.Width = 0.1700001F;
            // 
            // lblTooth24
            // 
            this.lblTooth24.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth24.Height = 0.1689999F;
            this.lblTooth24.HyperLink = null;
            this.lblTooth24.Left = 6.08F;
            this.lblTooth24.Name = "lblTooth24";
            this.lblTooth24.Style = "font-size: 8pt; text-align: center";
            this.lblTooth24.Text = "24";
            this.lblTooth24.Top = 0.723F;
            this.lblTooth24.Width = 0.1700001F;
            // 
            // lblTooth25
            // 
            this.lblTooth25.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth25.Height = 0.1689999F;
            this.lblTooth25.HyperLink = null;
            this.lblTooth25.Left = 6.27F;
            this.lblTooth25.Name = "lblTooth25";
            this.lblTooth25.Style = "font-size: 8pt; text-align: center";
            this.lblTooth25.Text = "25";
            this.lblTooth25.Top = 0.723F;
            this.lblTooth25.Width = 0.1700001F;
            // 
            // lblTooth26
            // 
            this.lblTooth26.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth26.Height = 0.1689999F;
            this.lblTooth26.HyperLink = null;
            this.lblTooth26.Left = 6.459F;
            this.lblTooth26.Name = "lblTooth26";
            this.lblTooth26.Style = "font-size: 8pt; text-align: center";
            this.lblTooth26.Text = "26";
            this.lblTooth26.Top = 0.723F;
            this.lblTooth26.Width = 0.1700001F;
            // 
            // lblTooth27
            // 
            this.lblTooth27.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth27.Height = 0.1689999F;
            this.lblTooth27.HyperLink = null;
            this.lblTooth27.Left = 6.649F;
            this.lblTooth27.Name = "lblTooth27";
            this.lblTooth27.Style = "font-size: 8pt; text-align: center";
            this.lblTooth27.Text = "27";
            this.lblTooth27.Top = 0.723F;
            this.lblTooth27.Width = 0.1700001F;
            // 
            // lblTooth31
            // 
            this.lblTooth31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth31.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth31.Height = 0.1689999F;
            this.lblTooth31.HyperLink = null;
            this.lblTooth31.Left = 5.503F;
            this.lblTooth31.Name = "lblTooth31";
            this.lblTooth31.Style = "font-size: 8pt; text-align: center";
            this.lblTooth31.Text = "31";
            this.lblTooth31.Top = 0.892F;
            this.lblTooth31.Width = 0.17F;
            // 
            // lblTooth32
            // 
            this.lblTooth32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth32.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth32.Height = 0.1689999F;
            this.lblTooth32.HyperLink = null;
            this.lblTooth32.Left = 5.699F;
            this.lblTooth32.Name = "lblTooth32";
            this.lblTooth32.Style = "font-size: 8pt; text-align: center";
            this.lblTooth32.Text = "32";
            this.lblTooth32.Top = 0.892F;
            this.lblTooth32.Width = 0.1700001F;
            // 
            // lblTooth33
            // 
            this.lblTooth33.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth33.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth33.Height = 0.1689999F;
            this.lblTooth33.HyperLink = null;
            this.lblTooth33.Left = 5.889F;
            this.lblTooth33.Name = "lblTooth33";
            this.lblTooth33.Style = "font-size: 8pt; text-align: center";
            this.lblTooth33.Text = "33";
            this.lblTooth33.Top = 0.892F;
            this.lblTooth33.Width = 0.1700001F;
            // 
            // lblTooth34
            // 
            this.lblTooth34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth34.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth34.Height = 0.1689999F;
            this.lblTooth34.HyperLink = null;
            this.lblTooth34.Left = 6.08F;
            this.lblTooth34.Name = "lblTooth34";
            this.lblTooth34.Style = "font-size: 8pt; text-align: center";
            this.lblTooth34.Text = "34";
            this.lblTooth34.Top = 0.892F;
            this.lblTooth34.Width = 0.1700001F;
            // 
            // lblTooth35
            // 
            this.lblTooth35.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth35.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth35.Height = 0.1689999F;
            this.lblTooth35.HyperLink = null;
            this.lblTooth35.Left = 6.27F;
            this.lblTooth35.Name = "lblTooth35";
            this.lblTooth35.Style = "font-size: 8pt; text-align: center";
            this.lblTooth35.Text = "35";
            this.lblTooth35.Top = 0.892F;
            this.lblTooth35.Width = 0.17F;
            // 
            // lblTooth36
            // 
            this.lblTooth36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth36.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth36.Height = 0.1689999F;
            this.lblTooth36.HyperLink = null;
            this.lblTooth36.Left = 6.459F;
            this.lblTooth36.Name = "lblTooth36";
            this.lblTooth36.Style = "font-size: 8pt; text-align: center";
            this.lblTooth36.Text = "36";
            this.lblTooth36.Top = 0.892F;
            this.lblTooth36.Width = 0.17F;
            // 
            // lblTooth37
            // 
            this.lblTooth37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth37.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth37.Height = 0.1689999F;
            this.lblTooth37.HyperLink = null;
            this.lblTooth37.Left = 6.649F;
            this.lblTooth37.Name = "lblTooth37";
            this.lblTooth37.Style = "font-size: 8pt; text-align: center";
            this.lblTooth37.Text = "37";
            this.lblTooth37.Top = 0.892F;
            this.lblTooth37.Width = 0.1700001F;
            // 
            // lblTooth41
            // 
            this.lblTooth41.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth41.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth41.Height = 0.1689999F;
            this.lblTooth41.HyperLink = null;
            this.lblTooth41.Left = 5.313F;
            this.lblTooth41.Name = "lblTooth41";
            this.lblTooth41.Style = "font-size: 8pt; text-align: center";
            this.lblTooth41.Text = "41";
            this.lblTooth41.Top = 0.892F;
            this.lblTooth41.Width = 0.17F;
            // 
            // lblTooth42
            // 
            this.lblTooth42.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth42.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth42.Height = 0.1689999F;
            this.lblTooth42.HyperLink = null;
            this.lblTooth42.Left = 5.133F;
            this.lblTooth42.Name = "lblTooth42";
            this.lblTooth42.Style = "font-size: 8pt; text-align: center";
            this.lblTooth42.Text = "42";
            this.lblTooth42.Top = 0.892F;
            this.lblTooth42.Width = 0.17F;
            // 
            // lblTooth43
            // 
            this.lblTooth43.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth43.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth43.Height = 0.1689999F;
            this.lblTooth43.HyperLink = null;
            this.lblTooth43.Left = 4.943F;
            this.lblTooth43.Name = "lblTooth43";
            this.lblTooth43.Style = "font-size: 8pt; text-align: center";
            this.lblTooth43.Text = "43\r\n";
            this.lblTooth43.Top = 0.892F;
            this.lblTooth43.Width = 0.17F;
            // 
            // lblTooth44
            // 
            this.lblTooth44.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth44.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth44.Height = 0.1689999F;
            this.lblTooth44.HyperLink = null;
            this.lblTooth44.Left = 4.743F;
            this.lblTooth44.Name = "lblTooth44";
            this.lblTooth44.Style = "font-size: 8pt; text-align: center";
            this.lblTooth44.Text = "44";
            this.lblTooth44.Top = 0.892F;
            this.lblTooth44.Width = 0.17F;
            // 
            // lblTooth45
            // 
            this.lblTooth45.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth45.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth45.Height = 0.1689999F;
            this.lblTooth45.HyperLink = null;
            this.lblTooth45.Left = 4.553F;
            this.lblTooth45.Name = "lblTooth45";
            this.lblTooth45.Style = "font-size: 8pt; text-align: center";
            this.lblTooth45.Text = "45";
            this.lblTooth45.Top = 0.892F;
            this.lblTooth45.Width = 0.17F;
            // 
            // lblTooth46
            // 
            this.lblTooth46.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth46.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth46.Height = 0.1689999F;
            this.lblTooth46.HyperLink = null;
            this.lblTooth46.Left = 4.361F;
            this.lblTooth46.Name = "lblTooth46";
            this.lblTooth46.Style = "font-size: 8pt; text-align: center";
            this.lblTooth46.Text = "46";
            this.lblTooth46.Top = 0.892F;
            this.lblTooth46.Width = 0.17F;
            // 
            // lblTooth47
            // 
            this.lblTooth47.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth47.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblTooth47.Height = 0.1689999F;
            this.lblTooth47.HyperLink = null;
            this.lblTooth47.Left = 4.171F;
            this.lblTooth47.Name = "lblTooth47";
            this.lblTooth47.Style = "font-size: 8pt; text-align: center";
            this.lblTooth47.Text = "47";
            this.lblTooth47.Top = 0.892F;
            this.lblTooth47.Width = 0.17F;
            // 
            // lblB4
            // 
            this.lblB4.Height = 0.5050002F;
            this.lblB4.HyperLink = null;
            this.lblB4.Left = 0.19F;
            this.lblB4.Name = "lblB4";
            this.lblB4.Style = "font-size: 9pt; font-weight: bold";
            this.lblB4.Text = "B4. Marketing name and method of the implant";
            this.lblB4.Top = 1.502F;
            this.lblB4.Width = 1.754F;
            // 
            // lblMktgName
            // 
            this.lblMktgName.Height = 0.1699999F;
            this.lblMktgName.HyperLink = null;
            this.lblMktgName.Left = 2.122F;
            this.lblMktgName.Name = "lblMktgName";
            this.lblMktgName.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblMktgName.Text = "Marketing name";
            this.lblMktgName.Top = 1.502F;
            this.lblMktgName.Width = 0.9999999F;
            // 
            // chkBoxMktgNameOnePhase
            // 
            this.chkBoxMktgNameOnePhase.Height = 0.17F;
            this.chkBoxMktgNameOnePhase.Left = 2.122F;
            this.chkBoxMktgNameOnePhase.Name = "chkBoxMktgNameOnePhase";
            this.chkBoxMktgNameOnePhase.Style = "font-size: 9pt";
            this.chkBoxMktgNameOnePhase.Text = "One-phase\r\n";
            this.chkBoxMktgNameOnePhase.Top = 1.747F;
            this.chkBoxMktgNameOnePhase.Width = 2.039F;
            // 
            // chkBoxMktgNameTwoPhase
            // 
            this.chkBoxMktgNameTwoPhase.Height = 0.1699999F;
            this.chkBoxMktgNameTwoPhase.Left = 4.749F;
            this.chkBoxMktgNameTwoPhase.Name = "chkBoxMktgNameTwoPhase";
            this.chkBoxMktgNameTwoPhase.Style = "font-size: 9pt";
            this.chkBoxMktgNameTwoPhase.Text = "Two-phase\r\n";
            this.chkBoxMktgNameTwoPhase.Top = 1.747F;
            this.chkBoxMktgNameTwoPhase.Width = 2.037F;
            // 
            // lblB5
            // 
            this.lblB5.Height = 0.7000001F;
            this.lblB5.HyperLink = null;
            this.lblB5.Left = 0.19F;
            this.lblB5.Name = "lblB5";
            this.lblB5.Style = "font-size: 9pt; font-weight: bold";
            this.lblB5.Text = "B5. Reason for implant treatment";
            this.lblB5.Top = 2.066F;
            this.lblB5.Width = 1.754F;
            // 
            // chkBoxImplantReasonProsProblem
            // 
            this.chkBoxImplantReasonProsProblem.Height = 0.17F;
            this.chkBoxImplantReasonProsProblem.Left = 2.127F;
            this.chkBoxImplantReasonProsProblem.Name = "chkBoxImplantReasonProsProblem";
            this.chkBoxImplantReasonProsProblem.Style = "font-size: 9pt";
            this.chkBoxImplantReasonProsProblem.Text = "1. Prosthetic problems\r\n";
            this.chkBoxImplantReasonProsProblem.Top = 2.116F;
            this.chkBoxImplantReasonProsProblem.Width = 2.039F;
            // 
            // chkBoxImplantReasonMissingTeeth
            // 
            this.chkBoxImplantReasonMissingTeeth.Height = 0.17F;
            this.chkBoxImplantReasonMissingTeeth.Left = 2.127F;
            this.chkBoxImplantReasonMissingTeeth.Name = "chkBoxImplantReasonMissingTeeth";
            this.chkBoxImplantReasonMissingTeeth.Style = "font-size: 9pt";
            this.chkBoxImplantReasonMissingTeeth.Text = "2. Natively missing teeth";
            this.chkBoxImplantReasonMissingTeeth.Top = 2.286F;
            this.chkBoxImplantReasonMissingTeeth.Width = 2.039F;
            // 
            // chkBoxImplantReasonNoOfTeeth
            // 
            this.chkBoxImplantReasonNoOfTeeth.Height = 0.34F;
            this.chkBoxImplantReasonNoOfTeeth.Left = 2.127F;
            this.chkBoxImplantReasonNoOfTeeth.Name = "chkBoxImplantReasonNoOfTeeth";
            this.chkBoxImplantReasonNoOfTeeth.Style = "font-size: 9pt";
            this.chkBoxImplantReasonNoOfTeeth.Text = "3. Inadequate number of remaining teeth\r\n";
            this.chkBoxImplantReasonNoOfTeeth.Top = 2.456F;
            this.chkBoxImplantReasonNoOfTeeth.Width = 2.039F;
            // 
            // chkBoxImplantReasonLostTeeth
            // 
            this.chkBoxImplantReasonLostTeeth.Height = 0.34F;
            this.chkBoxImplantReasonLostTeeth.Left = 4.746F;
            this.chkBoxImplantReasonLostTeeth.Name = "chkBoxImplantReasonLostTeeth";
            this.chkBoxImplantReasonLostTeeth.Style = "font-size: 9pt";
            this.chkBoxImplantReasonLostTeeth.Text = "4. Lost single teeth or teethgroup";
            this.chkBoxImplantReasonLostTeeth.Top = 2.066F;
            this.chkBoxImplantReasonLostTeeth.Width = 2.037F;
            // 
            // chkBoxImplantReasonOther
            // 
            this.chkBoxImplantReasonOther.Height = 0.17F;
            this.chkBoxImplantReasonOther.Left = 4.749F;
            this.chkBoxImplantReasonOther.Name = "chkBoxImplantReasonOther";
            this.chkBoxImplantReasonOther.Style = "font-size: 9pt";
            this.chkBoxImplantReasonOther.Text = "5. Other reason, what?\r\n";
            this.chkBoxImplantReasonOther.Top = 2.406F;
            this.chkBoxImplantReasonOther.Width = 2.037F;
            // 
            // txtImplantReasonOtherText
            // 
            this.txtImplantReasonOtherText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtImplantReasonOtherText.Height = 0.17F;
            this.txtImplantReasonOtherText.Left = 4.749F;
            this.txtImplantReasonOtherText.Name = "txtImplantReasonOtherText";
            this.txtImplantReasonOtherText.Style = "font-size: 9pt";
            this.txtImplantReasonOtherText.Text = null;
            this.txtImplantReasonOtherText.Top = 2.586F;
            this.txtImplantReasonOtherText.Width = 2.037F;
            // 
            // lblB6
            // 
            this.lblB6.Height = 0.3140001F;
            this.lblB6.HyperLink = null;
            this.lblB6.Left = 0.19F;
            this.lblB6.Name = "lblB6";
            this.lblB6.Style = "font-size: 9pt; font-weight: bold";
            this.lblB6.Text = "B6. Planned prosthetic treatment";
            this.lblB6.Top = 2.936F;
            this.lblB6.Width = 1.754F;
            // 
            // chkBoxProsTreatBoneOrImplantFix
            // 
            this.chkBoxProsTreatBoneOrImplantFix.Height = 0.222F;
            this.chkBoxProsTreatBoneOrImplantFix.Left = 2.122F;
            this.chkBoxProsTreatBoneOrImplantFix.Name = "chkBoxProsTreatBoneOrImplantFix";
            this.chkBoxProsTreatBoneOrImplantFix.Style = "font-size: 9pt";
            this.chkBoxProsTreatBoneOrImplantFix.Text = "1. Bone or implant fixed";
            this.chkBoxProsTreatBoneOrImplantFix.Top = 2.936F;
            this.chkBoxProsTreatBoneOrImplantFix.Width = 2.039F;
            // 
            // chkBoxProsTreatDetachable
            // 
            this.chkBoxProsTreatDetachable.Height = 0.222F;
            this.chkBoxProsTreatDetachable.Left = 4.749F;
            this.chkBoxProsTreatDetachable.Name = "chkBoxProsTreatDetachable";
            this.chkBoxProsTreatDetachable.Style = "font-size: 9pt";
            this.chkBoxProsTreatDetachable.Text = "2. Detachable";
            this.chkBoxProsTreatDetachable.Top = 2.936F;
            this.chkBoxProsTreatDetachable.Width = 2.037F;
            // 
            // lblB7
            // 
            this.lblB7.Height = 0.4880001F;
            this.lblB7.HyperLink = null;
            this.lblB7.Left = 0.19F;
            this.lblB7.Name = "lblB7";
            this.lblB7.Style = "font-size: 9pt; font-weight: bold";
            this.lblB7.Text = "B7. Prophylactic microbial medication";
            this.lblB7.Top = 3.376F;
            this.lblB7.Width = 1.754F;
            // 
            // lblMicrobialMed
            // 
            this.lblMicrobialMed.Height = 0.3400003F;
            this.lblMicrobialMed.HyperLink = null;
            this.lblMicrobialMed.Left = 2.064F;
            this.lblMicrobialMed.Name = "lblMicrobialMed";
            this.lblMicrobialMed.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblMicrobialMed.Text = "Microbial medication";
            this.lblMicrobialMed.Top = 3.376F;
            this.lblMicrobialMed.Width = 0.8320001F;
            // 
            // chkBoxMicrobialMedYes
            // 
            this.chkBoxMicrobialMedYes.Height = 0.17F;
            this.chkBoxMicrobialMedYes.Left = 2.948F;
            this.chkBoxMicrobialMedYes.Name = "chkBoxMicrobialMedYes";
            this.chkBoxMicrobialMedYes.Style = "font-size: 9pt";
            this.chkBoxMicrobialMedYes.Text = "1. Yes\r\n";
            this.chkBoxMicrobialMedYes.Top = 3.376F;
            this.chkBoxMicrobialMedYes.Width = 1.22F;
            // 
            // chkBoxMicrobialMedNo
            // 
            this.chkBoxMicrobialMedNo.Height = 0.17F;
            this.chkBoxMicrobialMedNo.Left = 4.749F;
            this.chkBoxMicrobialMedNo.Name = "chkBoxMicrobialMedNo";
            this.chkBoxMicrobialMedNo.Style = "font-size: 9pt";
            this.chkBoxMicrobialMedNo.Text = "2. No\r\n";
            this.chkBoxMicrobialMedNo.Top = 3.376F;
            this.chkBoxMicrobialMedNo.Width = 2.034F;
            // 
            // lblMicrobialMedMktgName
            // 
            this.lblMicrobialMedMktgName.Height = 0.148F;
            this.lblMicrobialMedMktgName.HyperLink = null;
            this.lblMicrobialMedMktgName.Left = 3.138F;
            this.lblMicrobialMedMktgName.Name = "lblMicrobialMedMktgName";
            this.lblMicrobialMedMktgName.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblMicrobialMedMktgName.Text = "Marketing name of the medication\r\n";
            this.lblMicrobialMedMktgName.Top = 3.716F;
            this.lblMicrobialMedMktgName.Width = 2.126F;
            // 
            // lblB8
            // 
            this.lblB8.Height = 0.5000001F;
            this.lblB8.HyperLink = null;
            this.lblB8.Left = 0.19F;
            this.lblB8.Name = "lblB8";
            this.lblB8.Style = "font-size: 9pt; font-weight: bold";
            this.lblB8.Text = "B8. Primary complications";
            this.lblB8.Top = 4.015F;
            this.lblB8.Width = 1.754F;
            // 
            // chkBoxCompInfection
            // 
            this.chkBoxCompInfection.Height = 0.17F;
            this.chkBoxCompInfection.Left = 2.123F;
            this.chkBoxCompInfection.Name = "chkBoxCompInfection";
            this.chkBoxCompInfection.Style = "font-size: 9pt";
            this.chkBoxCompInfection.Text = "1. Infection\r\n";
            this.chkBoxCompInfection.Top = 4.015F;
            this.chkBoxCompInfection.Width = 2.038F;
            // 
            // chkBoxCompInsatisfactoryPos
            // 
            this.chkBoxCompInsatisfactoryPos.Height = 0.17F;
            this.chkBoxCompInsatisfactoryPos.Left = 2.123F;
            this.chkBoxCompInsatisfactoryPos.Name = "chkBoxCompInsatisfactoryPos";
            this.chkBoxCompInsatisfactoryPos.Style = "font-size: 9pt";
            this.chkBoxCompInsatisfactoryPos.Text = "2. Insatisfactory position";
            this.chkBoxCompInsatisfactoryPos.Top = 4.175F;
            this.chkBoxCompInsatisfactoryPos.Width = 2.038F;
            // 
            // chkBoxCompNerveDamage
            // 
            this.chkBoxCompNerveDamage.Height = 0.17F;
            this.chkBoxCompNerveDamage.Left = 2.12F;
            this.chkBoxCompNerveDamage.Name = "chkBoxCompNerveDamage";
            this.chkBoxCompNerveDamage.Style = "font-size: 9pt";
            this.chkBoxCompNerveDamage.Text = "3. Nerve damage\r\n";
            this.chkBoxCompNerveDamage.Top = 4.345F;
            this.chkBoxCompNerveDamage.Width = 2.038F;
            // 
            // chkBoxCompOther
            // 
            this.chkBoxCompOther.Height = 0.17F;
            this.chkBoxCompOther.Left = 4.749F;
            this.chkBoxCompOther.Name = "chkBoxCompOther";
            this.chkBoxCompOther.Style = "font-size: 9pt";
            this.chkBoxCompOther.Text = "4. Other complication, what?\r\n";
            this.chkBoxCompOther.Top = 4.005F;
            this.chkBoxCompOther.Width = 2.036999F;
            // 
            // txtCompOtherText
            // 
            this.txtCompOtherText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompOtherText.Height = 0.1800002F;
            this.txtCompOtherText.Left = 4.749F;
            this.txtCompOtherText.Name = "txtCompOtherText";
            this.txtCompOtherText.Style = "font-size: 9pt";
            this.txtCompOtherText.Text = null;
            this.txtCompOtherText.Top = 4.165F;
            this.txtCompOtherText.Width = 2.037F;
            // 
            // lblB9
            // 
            this.lblB9.Height = 0.5100001F;
            this.lblB9.HyperLink = null;
            this.lblB9.Left = 0.192F;
            this.lblB9.Name = "lblB9";
            this.lblB9.Style = "font-size: 9pt; font-weight: bold";
            this.lblB9.Text = "B9. General information";
            this.lblB9.Top = 4.624F;
            this.lblB9.Width = 1.754F;
            // 
            // chkBoxGenInfoGenDisease
            // 
            this.chkBoxGenInfoGenDisease.Height = 0.17F;
            this.chkBoxGenInfoGenDisease.Left = 2.122F;
            this.chkBoxGenInfoGenDisease.Name = "chkBoxGenInfoGenDisease";
            this.chkBoxGenInfoGenDisease.Style = "font-size: 9pt";
            this.chkBoxGenInfoGenDisease.Text = "1. General disease";
            this.chkBoxGenInfoGenDisease.Top = 4.624F;
            this.chkBoxGenInfoGenDisease.Width = 2.038F;
            // 
            // chkBoxGenInfoTherapy
            // 
            this.chkBoxGenInfoTherapy.Height = 0.34F;
            this.chkBoxGenInfoTherapy.Left = 2.122F;
            this.chkBoxGenInfoTherapy.Name = "chkBoxGenInfoTherapy";
            this.chkBoxGenInfoTherapy.Style = "font-size: 9pt";
            this.chkBoxGenInfoTherapy.Text = "2. Radiation therapy to concerned area";
            this.chkBoxGenInfoTherapy.Top = 4.794F;
            this.chkBoxGenInfoTherapy.Width = 2.038F;
            // 
            // chkBoxGenInfoRegSmoking
            // 
            this.chkBoxGenInfoRegSmoking.Height = 0.34F;
            this.chkBoxGenInfoRegSmoking.Left = 4.749F;
            this.chkBoxGenInfoRegSmoking.Name = "chkBoxGenInfoRegSmoking";
            this.chkBoxGenInfoRegSmoking.Style = "font-size: 9pt";
            this.chkBoxGenInfoRegSmoking.Text = "3. Regular daily smoking";
            this.chkBoxGenInfoRegSmoking.Top = 4.624F;
            this.chkBoxGenInfoRegSmoking.Width = 2.037F;
            // 
            // lblB10
            // 
            this.lblB10.Height = 0.5399998F;
            this.lblB10.HyperLink = null;
            this.lblB10.Left = 0.192F;
            this.lblB10.Name = "lblB10";
            this.lblB10.Style = "font-size: 9pt; font-weight: bold";
            this.lblB10.Text = "B10. Background of the method";
            this.lblB10.Top = 5.251F;
            this.lblB10.Width = 1.754F;
            // 
            // chkBoxBkgdMethodBoneTp
            // 
            this.chkBoxBkgdMethodBoneTp.Height = 0.17F;
            this.chkBoxBkgdMethodBoneTp.Left = 2.124F;
            this.chkBoxBkgdMethodBoneTp.Name = "chkBoxBkgdMethodBoneTp";
            this.chkBoxBkgdMethodBoneTp.Style = "font-size: 9pt";
            this.chkBoxBkgdMethodBoneTp.Text = "1. Own bone transplant";
            this.chkBoxBkgdMethodBoneTp.Top = 5.251F;
            this.chkBoxBkgdMethodBoneTp.Width = 2.037F;
            // 
            // chkBoxBkgdMethodBoneRpl
            // 
            this.chkBoxBkgdMethodBoneRpl.Height = 0.17F;
            this.chkBoxBkgdMethodBoneRpl.Left = 2.124F;
            this.chkBoxBkgdMethodBoneRpl.Name = "chkBoxBkgdMethodBoneRpl";
            this.chkBoxBkgdMethodBoneRpl.Style = "font-size: 9pt";
            this.chkBoxBkgdMethodBoneRpl.Text = "2. Transplants replacing bone";
            this.chkBoxBkgdMethodBoneRpl.Top = 5.451F;
            this.chkBoxBkgdMethodBoneRpl.Width = 2.037F;
            // 
            // chkBoxBkgdMethodMembrane
            // 
            this.chkBoxBkgdMethodMembrane.Height = 0.17F;
            this.chkBoxBkgdMethodMembrane.Left = 4.749F;
            this.chkBoxBkgdMethodMembrane.Name = "chkBoxBkgdMethodMembrane";
            this.chkBoxBkgdMethodMembrane.Style = "font-size: 9pt";
            this.chkBoxBkgdMethodMembrane.Text = "3. Membrane method";
            this.chkBoxBkgdMethodMembrane.Top = 5.251F;
            this.chkBoxBkgdMethodMembrane.Width = 2.037F;
            // 
            // lblBkgdMethodMktgName1
            // 
            this.lblBkgdMethodMktgName1.Height = 0.15F;
            this.lblBkgdMethodMktgName1.HyperLink = null;
            this.lblBkgdMethodMktgName1.Left = 2.529F;
            this.lblBkgdMethodMktgName1.Name = "lblBkgdMethodMktgName1";
            this.lblBkgdMethodMktgName1.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblBkgdMethodMktgName1.Text = "Marketing name";
            this.lblBkgdMethodMktgName1.Top = 5.791F;
            this.lblBkgdMethodMktgName1.Width = 1F;
            // 
            // txtBkgdMethodMktgName1
            // 
            this.txtBkgdMethodMktgName1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBkgdMethodMktgName1.Height = 0.17F;
            this.txtBkgdMethodMktgName1.Left = 2.124F;
            this.txtBkgdMethodMktgName1.Name = "txtBkgdMethodMktgName1";
            this.txtBkgdMethodMktgName1.Style = "font-size: 9pt";
            this.txtBkgdMethodMktgName1.Text = null;
            this.txtBkgdMethodMktgName1.Top = 5.621F;
            this.txtBkgdMethodMktgName1.Width = 2.037F;
            // 
            // lblBkgdMethodMktgName2
            // 
            this.lblBkgdMethodMktgName2.Height = 0.15F;
            this.lblBkgdMethodMktgName2.HyperLink = null;
            this.lblBkgdMethodMktgName2.Left = 5.264F;
            this.lblBkgdMethodMktgName2.Name = "lblBkgdMethodMktgName2";
            this.lblBkgdMethodMktgName2.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblBkgdMethodMktgName2.Text = "Marketing name";
            this.lblBkgdMethodMktgName2.Top = 5.791F;
            this.lblBkgdMethodMktgName2.Width = 1F;
            // 
            // txtBkgdMethodMktgName2
            // 
            this.txtBkgdMethodMktgName2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBkgdMethodMktgName2.Height = 0.17F;
            this.txtBkgdMethodMktgName2.Left = 4.746F;
            this.txtBkgdMethodMktgName2.Name = "txtBkgdMethodMktgName2";
            this.txtBkgdMethodMktgName2.Style = "font-size: 9pt";
            this.txtBkgdMethodMktgName2.Text = null;
            this.txtBkgdMethodMktgName2.Top = 5.621F;
            this.txtBkgdMethodMktgName2.Width = 2.037F;
            // 
            // lblC11
            // 
            this.lblC11.Height = 0.6200003F;
            this.lblC11.HyperLink = null;
            this.lblC11.Left = 0.19F;
            this.lblC11.Name = "lblC11";
            this.lblC11.Style = "font-size: 9pt; font-weight: bold";
            this.lblC11.Text = "C11. Marketing name of the removed implant.\r\nSetting date of the removed implant." +
                "";
            this.lblC11.Top = 6.125F;
            this.lblC11.Width = 1.754F;
            // 
            // lblImplantRemovedMktgName
            // 
            this.lblImplantRemovedMktgName.Height = 0.15F;
            this.lblImplantRemovedMktgName.HyperLink = null;
            this.lblImplantRemovedMktgName.Left = 2.13F;
            this.lblImplantRemovedMktgName.Name = "lblImplantRemovedMktgName";
            this.lblImplantRemovedMktgName.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblImplantRemovedMktgName.Text = "Marketing name";
            this.lblImplantRemovedMktgName.Top = 6.125F;
            this.lblImplantRemovedMktgName.Width = 1F;
            // 
            // txtImplantRemovedWhen
            // 
            this.txtImplantRemovedWhen.Height = 0.17F;
            this.txtImplantRemovedWhen.Left = 2.12F;
            this.txtImplantRemovedWhen.Name = "txtImplantRemovedWhen";
            this.txtImplantRemovedWhen.Style = "font-size: 9pt";
            this.txtImplantRemovedWhen.Text = null;
            this.txtImplantRemovedWhen.Top = 6.273F;
            this.txtImplantRemovedWhen.Width = 2.426F;
            // 
            // lblImplantRemovedSettingDate
            // 
            this.lblImplantRemovedSettingDate.Height = 0.1810007F;
            this.lblImplantRemovedSettingDate.HyperLink = null;
            this.lblImplantRemovedSettingDate.Left = 2.12F;
            this.lblImplantRemovedSettingDate.Name = "lblImplantRemovedSettingDate";
            this.lblImplantRemovedSettingDate.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblImplantRemovedSettingDate.Text = "Setting date of removed implant";
            this.lblImplantRemovedSettingDate.Top = 6.455F;
            this.lblImplantRemovedSettingDate.Width = 2.426F;
            // 
            // lblImplantRemovedDate
            // 
            this.lblImplantRemovedDate.Height = 0.15F;
            this.lblImplantRemovedDate.HyperLink = null;
            this.lblImplantRemovedDate.Left = 4.547F;
            this.lblImplantRemovedDate.Name = "lblImplantRemovedDate";
            this.lblImplantRemovedDate.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblImplantRemovedDate.Text = "Date";
            this.lblImplantRemovedDate.Top = 6.125F;
            this.lblImplantRemovedDate.Width = 1F;
            // 
            // txtImplantRemovedDate
            // 
            this.txtImplantRemovedDate.Height = 0.17F;
            this.txtImplantRemovedDate.Left = 4.547F;
            this.txtImplantRemovedDate.Name = "txtImplantRemovedDate";
            this.txtImplantRemovedDate.Style = "font-size: 9pt";
            this.txtImplantRemovedDate.Text = null;
            this.txtImplantRemovedDate.Top = 6.275F;
            this.txtImplantRemovedDate.Width = 2.229F;
            // 
            // lblC12
            // 
            this.lblC12.Height = 0.6800004F;
            this.lblC12.HyperLink = null;
            this.lblC12.Left = 0.19F;
            this.lblC12.Name = "lblC12";
            this.lblC12.Style = "font-size: 9pt; font-weight: bold";
            this.lblC12.Text = "C12. Reason for removing the implant";
            this.lblC12.Top = 6.812F;
            this.lblC12.Width = 1.754F;
            // 
            // chkBoxImplantRemovalDetaching
            // 
            this.chkBoxImplantRemovalDetaching.Height = 0.17F;
            this.chkBoxImplantRemovalDetaching.Left = 2.13F;
            this.chkBoxImplantRemovalDetaching.Name = "chkBoxImplantRemovalDetaching";
            this.chkBoxImplantRemovalDetaching.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalDetaching.Text = "1. Detaching";
            this.chkBoxImplantRemovalDetaching.Top = 6.812F;
            this.chkBoxImplantRemovalDetaching.Width = 1.914F;
            // 
            // chkBoxImplantRemovalInfection
            // 
            this.chkBoxImplantRemovalInfection.Height = 0.17F;
            this.chkBoxImplantRemovalInfection.Left = 2.13F;
            this.chkBoxImplantRemovalInfection.Name = "chkBoxImplantRemovalInfection";
            this.chkBoxImplantRemovalInfection.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalInfection.Text = "2. Infection";
            this.chkBoxImplantRemovalInfection.Top = 6.982F;
            this.chkBoxImplantRemovalInfection.Width = 1.914F;
            // 
            // chkBoxImplantRemovalExtTrauma
            // 
            this.chkBoxImplantRemovalExtTrauma.Height = 0.17F;
            this.chkBoxImplantRemovalExtTrauma.Left = 2.13F;
            this.chkBoxImplantRemovalExtTrauma.Name = "chkBoxImplantRemovalExtTrauma";
            this.chkBoxImplantRemovalExtTrauma.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalExtTrauma.Text = "3. External trauma";
            this.chkBoxImplantRemovalExtTrauma.Top = 7.152F;
            this.chkBoxImplantRemovalExtTrauma.Width = 1.914F;
            // 
            // chkBoxImplantRemovalFalsePos
            // 
            this.chkBoxImplantRemovalFalsePos.Height = 0.17F;
            this.chkBoxImplantRemovalFalsePos.Left = 4.717F;
            this.chkBoxImplantRemovalFalsePos.Name = "chkBoxImplantRemovalFalsePos";
            this.chkBoxImplantRemovalFalsePos.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalFalsePos.Text = "4. False position of implant";
            this.chkBoxImplantRemovalFalsePos.Top = 6.812F;
            this.chkBoxImplantRemovalFalsePos.Width = 2.066F;
            // 
            // chkBoxImplantRemovalFracture
            // 
            this.chkBoxImplantRemovalFracture.Height = 0.17F;
            this.chkBoxImplantRemovalFracture.Left = 4.717F;
            this.chkBoxImplantRemovalFracture.Name = "chkBoxImplantRemovalFracture";
            this.chkBoxImplantRemovalFracture.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalFracture.Text = "5. Fracture of implant";
            this.chkBoxImplantRemovalFracture.Top = 6.982F;
            this.chkBoxImplantRemovalFracture.Width = 2.059F;
            // 
            // chkBoxImplantRemovalOther
            // 
            this.chkBoxImplantRemovalOther.Height = 0.17F;
            this.chkBoxImplantRemovalOther.Left = 4.717F;
            this.chkBoxImplantRemovalOther.Name = "chkBoxImplantRemovalOther";
            this.chkBoxImplantRemovalOther.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.chkBoxImplantRemovalOther.Text = "6. Other reason, what?";
            this.chkBoxImplantRemovalOther.Top = 7.152F;
            this.chkBoxImplantRemovalOther.Width = 2.059F;
            // 
            // txtImplantRemovalOtherText
            // 
            this.txtImplantRemovalOtherText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtImplantRemovalOtherText.Height = 0.17F;
            this.txtImplantRemovalOtherText.Left = 4.743F;
            this.txtImplantRemovalOtherText.Name = "txtImplantRemovalOtherText";
            this.txtImplantRemovalOtherText.Style = "font-family: Microsoft Sans Serif; font-size: 9pt; ddo-char-set: 0";
            this.txtImplantRemovalOtherText.Text = null;
            this.txtImplantRemovalOtherText.Top = 7.322001F;
            this.txtImplantRemovalOtherText.Width = 2.043F;
            // 
            // lblC13
            // 
            this.lblC13.Height = 0.4999996F;
            this.lblC13.HyperLink = null;
            this.lblC13.Left = 0.19F;
            this.lblC13.Name = "lblC13";
            this.lblC13.Style = "font-size: 9pt; font-weight: bold";
            this.lblC13.Text = "C13. Notes";
            this.lblC13.Top = 7.621F;
            this.lblC13.Width = 1.754F;
            // 
            // txtNotesText
            // 
            this.txtNotesText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotesText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotesText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotesText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotesText.Height = 0.34F;
            this.txtNotesText.Left = 2.128F;
            this.txtNotesText.Name = "txtNotesText";
            this.txtNotesText.Style = "font-size: 8.25pt";
            this.txtNotesText.Text = null;
            this.txtNotesText.Top = 7.621F;
            this.txtNotesText.Width = 4.649001F;
            // 
            // lblNotesToothEx
            // 
            this.lblNotesToothEx.Height = 0.15F;
            this.lblNotesToothEx.HyperLink = null;
            this.lblNotesToothEx.Left = 2.13F;
            this.lblNotesToothEx.Name = "lblNotesToothEx";
            this.lblNotesToothEx.RightToLeft = true;
            this.lblNotesToothEx.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblNotesToothEx.Text = "Tooth extraction after less than a year and";
            this.lblNotesToothEx.Top = 7.991F;
            this.lblNotesToothEx.Width = 3.593F;
            // 
            // lblNotesMonths
            // 
            this.lblNotesMonths.Height = 0.15F;
            this.lblNotesMonths.HyperLink = null;
            this.lblNotesMonths.Left = 6.232F;
            this.lblNotesMonths.Name = "lblNotesMonths";
            this.lblNotesMonths.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.lblNotesMonths.Text = "months";
            this.lblNotesMonths.Top = 7.991F;
            this.lblNotesMonths.Width = 0.5439999F;
            // 
            // txtNotesMonth
            // 
            this.txtNotesMonth.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotesMonth.Height = 0.15F;
            this.txtNotesMonth.Left = 5.723F;
            this.txtNotesMonth.Name = "txtNotesMonth";
            this.txtNotesMonth.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtNotesMonth.Text = null;
            this.txtNotesMonth.Top = 7.991F;
            this.txtNotesMonth.Width = 0.5089993F;
            // 
            // line7
            // 
            this.line7.Height = 0.0009999275F;
            this.line7.Left = 0.058F;
            this.line7.LineWeight = 1F;
            this.line7.Name = "line7";
            this.line7.Top = 6.745F;
            this.line7.Width = 6.876F;
            this.line7.X1 = 0.058F;
            this.line7.X2 = 6.934F;
            this.line7.Y1 = 6.746F;
            this.line7.Y2 = 6.745F;
            // 
            // line8
            // 
            this.line8.Height = 0F;
            this.line8.Left = 0.062F;
            this.line8.LineWeight = 1F;
            this.line8.Name = "line8";
            this.line8.Top = 7.559F;
            this.line8.Width = 6.876001F;
            this.line8.X1 = 0.062F;
            this.line8.X2 = 6.938001F;
            this.line8.Y1 = 7.559F;
            this.line8.Y2 = 7.559F;
            // 
            // line1
            // 
            this.line1.Height = 0.002000093F;
            this.line1.Left = 0.06F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 2.007F;
            this.line1.Width = 6.876001F;
            this.line1.X1 = 0.06F;
            this.line1.X2 = 6.936001F;
            this.line1.Y1 = 2.009F;
            this.line1.Y2 = 2.007F;
            // 
            // line2
            // 
            this.line2.Height = 0F;
            this.line2.Left = 0.067F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 2.876F;
            this.line2.Width = 6.874F;
            this.line2.X1 = 0.067F;
            this.line2.X2 = 6.941F;
            this.line2.Y1 = 2.876F;
            this.line2.Y2 = 2.876F;
            // 
            // line3
            // 
            this.line3.Height = 0.002000093F;
            this.line3.Left = 0.067F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 3.314F;
            this.line3.Width = 6.874F;
            this.line3.X1 = 0.067F;
            this.line3.X2 = 6.941F;
            this.line3.Y1 = 3.314F;
            this.line3.Y2 = 3.316F;
            // 
            // line4
            // 
            this.line4.Height = 0.003000021F;
            this.line4.Left = 0.067F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 3.933F;
            this.line4.Width = 6.874F;
            this.line4.X1 = 0.067F;
            this.line4.X2 = 6.941F;
            this.line4.Y1 = 3.936F;
            this.line4.Y2 = 3.933F;
            // 
            // line5
            // 
            this.line5.Height = 0.00399971F;
            this.line5.Left = 0.06F;
            this.line5.LineWeight = 1F;
            this.line5.Name = "line5";
            this.line5.Top = 4.563F;
            this.line5.Width = 6.874001F;
            this.line5.X1 = 0.06F;
            this.line5.X2 = 6.934001F;
            this.line5.Y1 = 4.563F;
            this.line5.Y2 = 4.567F;
            // 
            // line6
            // 
            this.line6.Height = 9.536743E-07F;
            this.line6.Left = 0.062F;
            this.line6.LineWeight = 1F;
            this.line6.Name = "line6";
            this.line6.Top = 5.189F;
            this.line6.Width = 6.874001F;
            this.line6.X1 = 0.062F;
            this.line6.X2 = 6.936001F;
            this.line6.Y1 = 5.189F;
            this.line6.Y2 = 5.189001F;
            // 
            // line9
            // 
            this.line9.Height = 4.56F;
            this.line9.Left = 2.014F;
            this.line9.LineWeight = 1F;
            this.line9.Name = "line9";
            this.line9.Top = 1.44F;
            this.line9.Width = 0F;
            this.line9.X1 = 2.014F;
            this.line9.X2 = 2.014F;
            this.line9.Y1 = 1.44F;
            this.line9.Y2 = 6F;
            // 
            // line10
            // 
            this.line10.Height = 1.377F;
            this.line10.Left = 2.014F;
            this.line10.LineWeight = 1F;
            this.line10.Name = "line10";
            this.line10.Top = 0F;
            this.line10.Width = 0F;
            this.line10.X1 = 2.014F;
            this.line10.X2 = 2.014F;
            this.line10.Y1 = 0F;
            this.line10.Y2 = 1.377F;
            // 
            // line11
            // 
            this.line11.Height = 2.12F;
            this.line11.Left = 2.014F;
            this.line11.LineWeight = 1F;
            this.line11.Name = "line11";
            this.line11.Top = 6.062F;
            this.line11.Width = 0F;
            this.line11.X1 = 2.014F;
            this.line11.X2 = 2.014F;
            this.line11.Y1 = 6.062F;
            this.line11.Y2 = 8.182F;
            // 
            // line12
            // 
            this.line12.Height = 0.002000093F;
            this.line12.Left = 0.06F;
            this.line12.LineWeight = 1F;
            this.line12.Name = "line12";
            this.line12.Top = 0.2929999F;
            this.line12.Width = 6.875998F;
            this.line12.X1 = 0.06F;
            this.line12.X2 = 6.935998F;
            this.line12.Y1 = 0.295F;
            this.line12.Y2 = 0.2929999F;
            // 
            // line13
            // 
            this.line13.Height = 0.002000123F;
            this.line13.Left = 0.06F;
            this.line13.LineWeight = 1F;
            this.line13.Name = "line13";
            this.line13.Top = 0.4809999F;
            this.line13.Width = 6.875998F;
            this.line13.X1 = 0.06F;
            this.line13.X2 = 6.935998F;
            this.line13.Y1 = 0.483F;
            this.line13.Y2 = 0.4809999F;
            // 
            // txtMicrobialMedName
            // 
            this.txtMicrobialMedName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMicrobialMedName.Height = 0.17F;
            this.txtMicrobialMedName.Left = 3.138F;
            this.txtMicrobialMedName.Name = "txtMicrobialMedName";
            this.txtMicrobialMedName.Style = "font-size: 9pt";
            this.txtMicrobialMedName.Text = null;
            this.txtMicrobialMedName.Top = 3.546F;
            this.txtMicrobialMedName.Width = 2.126F;
            // 
            // line14
            // 
            this.line14.Height = 0.00399971F;
            this.line14.Left = 2.158F;
            this.line14.LineWeight = 1F;
            this.line14.Name = "line14";
            this.line14.Top = 6.44F;
            this.line14.Width = 4.618F;
            this.line14.X1 = 2.158F;
            this.line14.X2 = 6.776F;
            this.line14.Y1 = 6.444F;
            this.line14.Y2 = 6.44F;
            // 
            // txtTooth47
            // 
            this.txtTooth47.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth47.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth47.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth47.Height = 0.17F;
            this.txtTooth47.Left = 4.171F;
            this.txtTooth47.Name = "txtTooth47";
            this.txtTooth47.Style = "font-size: 8.25pt";
            this.txtTooth47.Text = null;
            this.txtTooth47.Top = 1.087F;
            this.txtTooth47.Width = 0.1699996F;
            // 
            // txtTooth46
            // 
            this.txtTooth46.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth46.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth46.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth46.Height = 0.17F;
            this.txtTooth46.Left = 4.361F;
            this.txtTooth46.Name = "txtTooth46";
            this.txtTooth46.Style = "font-size: 8.25pt";
            this.txtTooth46.Text = null;
            this.txtTooth46.Top = 1.087F;
            this.txtTooth46.Width = 0.1699996F;
            // 
            // txtTooth45
            // 
            this.txtTooth45.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth45.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth45.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth45.Height = 0.17F;
            this.txtTooth45.Left = 4.553F;
            this.txtTooth45.Name = "txtTooth45";
            this.txtTooth45.Style = "font-size: 8.25pt";
            this.txtTooth45.Text = null;
            this.txtTooth45.Top = 1.087F;
            this.txtTooth45.Width = 0.1699996F;
            // 
            // txtTooth44
            // 
            this.txtTooth44.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth44.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth44.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth44.Height = 0.17F;
            this.txtTooth44.Left = 4.743F;
            this.txtTooth44.Name = "txtTooth44";
            this.txtTooth44.Style = "font-size: 8.25pt";
            this.txtTooth44.Text = null;
            this.txtTooth44.Top = 1.093F;
            this.txtTooth44.Width = 0.1699996F;
            // 
            // txtTooth43
            // 
            this.txtTooth43.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth43.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth43.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth43.Height = 0.17F;
            this.txtTooth43.Left = 4.933F;
            this.txtTooth43.Name = "txtTooth43";
            this.txtTooth43.Style = "font-size: 8.25pt";
            this.txtTooth43.Text = null;
            this.txtTooth43.Top = 1.093F;
            this.txtTooth43.Width = 0.1699996F;
            // 
            // txtTooth42
            // 
            this.txtTooth42.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth42.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth42.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth42.Height = 0.17F;
            this.txtTooth42.Left = 5.123F;
            this.txtTooth42.Name = "txtTooth42";
            this.txtTooth42.Style = "font-size: 8.25pt";
            this.txtTooth42.Text = null;
            this.txtTooth42.Top = 1.087F;
            this.txtTooth42.Width = 0.1699996F;
            // 
            // txtTooth41
            // 
            this.txtTooth41.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth41.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth41.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth41.Height = 0.17F;
            this.txtTooth41.Left = 5.313F;
            this.txtTooth41.Name = "txtTooth41";
            this.txtTooth41.Style = "font-size: 8.25pt";
            this.txtTooth41.Text = null;
            this.txtTooth41.Top = 1.087F;
            this.txtTooth41.Width = 0.1699996F;
            // 
            // txtTooth31
            // 
            this.txtTooth31.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth31.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth31.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth31.Height = 0.17F;
            this.txtTooth31.Left = 5.503F;
            this.txtTooth31.Name = "txtTooth31";
            this.txtTooth31.Style = "font-size: 8.25pt";
            this.txtTooth31.Text = null;
            this.txtTooth31.Top = 1.093F;
            this.txtTooth31.Width = 0.1699996F;
            // 
            // txtTooth32
            // 
            this.txtTooth32.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth32.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth32.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth32.Height = 0.17F;
            this.txtTooth32.Left = 5.699F;
            this.txtTooth32.Name = "txtTooth32";
            this.txtTooth32.Style = "font-size: 8.25pt";
            this.txtTooth32.Text = null;
            this.txtTooth32.Top = 1.093F;
            this.txtTooth32.Width = 0.1699996F;
            // 
            // txtTooth33
            // 
            this.txtTooth33.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth33.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth33.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth33.Height = 0.17F;
            this.txtTooth33.Left = 5.889F;
            this.txtTooth33.Name = "txtTooth33";
            this.txtTooth33.Style = "font-size: 8.25pt";
            this.txtTooth33.Text = null;
            this.txtTooth33.Top = 1.093F;
            this.txtTooth33.Width = 0.1699996F;
            // 
            // txtTooth34
            // 
            this.txtTooth34.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth34.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth34.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth34.Height = 0.17F;
            this.txtTooth34.Left = 6.08F;
            this.txtTooth34.Name = "txtTooth34";
            this.txtTooth34.Style = "font-size: 8.25pt";
            this.txtTooth34.Text = null;
            this.txtTooth34.Top = 1.087F;
            this.txtTooth34.Width = 0.1699996F;
            // 
            // txtTooth35
            // 
            this.txtTooth35.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth35.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth35.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth35.Height = 0.17F;
            this.txtTooth35.Left = 6.27F;
            this.txtTooth35.Name = "txtTooth35";
            this.txtTooth35.Style = "font-size: 8.25pt";
            this.txtTooth35.Text = null;
            this.txtTooth35.Top = 1.087F;
            this.txtTooth35.Width = 0.1699996F;
            // 
            // txtTooth36
            // 
            this.txtTooth36.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth36.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth36.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth36.Height = 0.17F;
            this.txtTooth36.Left = 6.459F;
            this.txtTooth36.Name = "txtTooth36";
            this.txtTooth36.Style = "font-size: 8.25pt";
            this.txtTooth36.Text = null;
            this.txtTooth36.Top = 1.087F;
            this.txtTooth36.Width = 0.1699996F;
            // 
            // txtTooth37
            // 
            this.txtTooth37.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth37.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth37.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth37.Height = 0.17F;
            this.txtTooth37.Left = 6.649F;
            this.txtTooth37.Name = "txtTooth37";
            this.txtTooth37.Style = "font-size: 8.25pt";
            this.txtTooth37.Text = null;
            this.txtTooth37.Top = 1.093F;
            this.txtTooth37.Width = 0.1699996F;
            // 
            // txtTooth27
            // 
            this.txtTooth27.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth27.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth27.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth27.Height = 0.17F;
            this.txtTooth27.Left = 6.649F;
            this.txtTooth27.Name = "txtTooth27";
            this.txtTooth27.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth27.Text = null;
            this.txtTooth27.Top = 0.543F;
            this.txtTooth27.Width = 0.1699996F;
            // 
            // txtTooth26
            // 
            this.txtTooth26.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth26.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth26.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth26.Height = 0.17F;
            this.txtTooth26.Left = 6.459F;
            this.txtTooth26.Name = "txtTooth26";
            this.txtTooth26.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth26.Text = null;
            this.txtTooth26.Top = 0.543F;
            this.txtTooth26.Width = 0.1699996F;
            // 
            // txtTooth25
            // 
            this.txtTooth25.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth25.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth25.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth25.Height = 0.17F;
            this.txtTooth25.Left = 6.27F;
            this.txtTooth25.Name = "txtTooth25";
            this.txtTooth25.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth25.Text = null;
            this.txtTooth25.Top = 0.543F;
            this.txtTooth25.Width = 0.1699996F;
            // 
            // txtTooth24
            // 
            this.txtTooth24.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth24.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth24.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth24.Height = 0.17F;
            this.txtTooth24.Left = 6.08F;
            this.txtTooth24.Name = "txtTooth24";
            this.txtTooth24.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth24.Text = null;
            this.txtTooth24.Top = 0.543F;
            this.txtTooth24.Width = 0.1699996F;
            // 
            // txtTooth23
            // 
            this.txtTooth23.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth23.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth23.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth23.Height = 0.17F;
            this.txtTooth23.Left = 5.889F;
            this.txtTooth23.Name = "txtTooth23";
            this.txtTooth23.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth23.Text = null;
            this.txtTooth23.Top = 0.543F;
            this.txtTooth23.Width = 0.1699996F;
            // 
            // txtTooth22
            // 
            this.txtTooth22.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth22.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth22.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth22.Height = 0.17F;
            this.txtTooth22.Left = 5.699F;
            this.txtTooth22.Name = "txtTooth22";
            this.txtTooth22.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth22.Text = null;
            this.txtTooth22.Top = 0.543F;
            this.txtTooth22.Width = 0.1699996F;
            // 
            // txtTooth21
            // 
            this.txtTooth21.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth21.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth21.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth21.Height = 0.17F;
            this.txtTooth21.Left = 5.503F;
            this.txtTooth21.Name = "txtTooth21";
            this.txtTooth21.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth21.Text = null;
            this.txtTooth21.Top = 0.543F;
            this.txtTooth21.Width = 0.1699996F;
            // 
            // txtTooth11
            // 
            this.txtTooth11.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth11.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth11.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth11.Height = 0.17F;
            this.txtTooth11.Left = 5.313F;
            this.txtTooth11.Name = "txtTooth11";
            this.txtTooth11.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth11.Text = null;
            this.txtTooth11.Top = 0.543F;
            this.txtTooth11.Width = 0.1699996F;
            // 
            // txtTooth12
            // 
            this.txtTooth12.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth12.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth12.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth12.Height = 0.17F;
            this.txtTooth12.Left = 5.123F;
            this.txtTooth12.Name = "txtTooth12";
            this.txtTooth12.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth12.Text = null;
            this.txtTooth12.Top = 0.543F;
            this.txtTooth12.Width = 0.1699996F;
            // 
            // txtTooth13
            // 
            this.txtTooth13.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth13.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth13.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth13.Height = 0.17F;
            this.txtTooth13.Left = 4.933F;
            this.txtTooth13.Name = "txtTooth13";
            this.txtTooth13.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth13.Text = null;
            this.txtTooth13.Top = 0.543F;
            this.txtTooth13.Width = 0.1699996F;
            // 
            // txtTooth14
            // 
            this.txtTooth14.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth14.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth14.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth14.Height = 0.17F;
            this.txtTooth14.Left = 4.743F;
            this.txtTooth14.Name = "txtTooth14";
            this.txtTooth14.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth14.Text = null;
            this.txtTooth14.Top = 0.543F;
            this.txtTooth14.Width = 0.1699996F;
            // 
            // txtTooth15
            // 
            this.txtTooth15.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth15.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth15.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth15.Height = 0.17F;
            this.txtTooth15.Left = 4.553F;
            this.txtTooth15.Name = "txtTooth15";
            this.txtTooth15.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth15.Text = null;
            this.txtTooth15.Top = 0.543F;
            this.txtTooth15.Width = 0.1699996F;
            // 
            // txtTooth16
            // 
            this.txtTooth16.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth16.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth16.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth16.Height = 0.17F;
            this.txtTooth16.Left = 4.361F;
            this.txtTooth16.Name = "txtTooth16";
            this.txtTooth16.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth16.Text = null;
            this.txtTooth16.Top = 0.543F;
            this.txtTooth16.Width = 0.1699996F;
            // 
            // txtTooth17
            // 
            this.txtTooth17.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth17.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth17.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtTooth17.Height = 0.17F;
            this.txtTooth17.Left = 4.171F;
            this.txtTooth17.Name = "txtTooth17";
            this.txtTooth17.Style = "font-family: Microsoft Sans Serif; font-size: 8.25pt; ddo-char-set: 0";
            this.txtTooth17.Text = null;
            this.txtTooth17.Top = 0.543F;
            this.txtTooth17.Width = 0.1699996F;
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.lblImplantRegister,
            this.lblDentalImplant,
            this.lblClinicName,
            this.lblAddress,
            this.lblProviderName,
            this.lblPhone,
            this.txtAddress,
            this.txtProviderName,
            this.txtPhone,
            this.txtClinicName,
            this.logo,
            this.lblTHLAddress,
            this.lblTHL,
            this.lblTHLCityPostCode,
            this.label1,
            this.label2,
            this.label3,
            this.label4,
            this.label5,
            this.lblCode});
            this.pageHeader.Height = 1.373083F;
            this.pageHeader.Name = "pageHeader";
            this.pageHeader.Format += new System.EventHandler(this.pageHeader_Format);
            // 
            // lblImplantRegister
            // 
            this.lblImplantRegister.Height = 0.221F;
            this.lblImplantRegister.HyperLink = null;
            this.lblImplantRegister.Left = 2.014F;
            this.lblImplantRegister.Name = "lblImplantRegister";
            this.lblImplantRegister.Style = "font-size: 10pt; font-weight: bold; white-space: inherit";
            this.lblImplantRegister.Text = "IMPLANT REGISTER";
            this.lblImplantRegister.Top = 0F;
            this.lblImplantRegister.Width = 2.703F;
            // 
            // lblDentalImplant
            // 
            this.lblDentalImplant.Height = 0.22F;
            this.lblDentalImplant.HyperLink = null;
            this.lblDentalImplant.Left = 2.014197F;
            this.lblDentalImplant.Name = "lblDentalImplant";
            this.lblDentalImplant.Style = "font-size: 10pt; font-weight: bold";
            this.lblDentalImplant.Text = "DENTAL IMPLANT";
            this.lblDentalImplant.Top = 0.221F;
            this.lblDentalImplant.Width = 2.041F;
            // 
            // lblClinicName
            // 
            this.lblClinicName.Height = 0.1899999F;
            this.lblClinicName.HyperLink = null;
            this.lblClinicName.Left = 0F;
            this.lblClinicName.Name = "lblClinicName";
            this.lblClinicName.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: normal; ddo-char-set: 0";
            this.lblClinicName.Text = "Verksamhetsställets namn";
            this.lblClinicName.Top = 0.686F;
            this.lblClinicName.Width = 1.29F;
            // 
            // lblAddress
            // 
            this.lblAddress.Height = 0.1800001F;
            this.lblAddress.HyperLink = null;
            this.lblAddress.Left = 0F;
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: normal; ddo-char-set: 0";
            this.lblAddress.Text = "Address:\r\n";
            this.lblAddress.Top = 0.886F;
            this.lblAddress.Width = 1.29F;
            // 
            // lblProviderName
            // 
            this.lblProviderName.Height = 0.1899999F;
            this.lblProviderName.HyperLink = null;
            this.lblProviderName.Left = 0F;
            this.lblProviderName.Name = "lblProviderName";
            this.lblProviderName.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: normal; ddo-char-set: 0";
            this.lblProviderName.Text = "Provider name:";
            this.lblProviderName.Top = 1.066F;
            this.lblProviderName.Width = 1.29F;
            // 
            // lblPhone
            // 
            this.lblPhone.Height = 0.1899999F;
            this.lblPhone.HyperLink = null;
            this.lblPhone.Left = 5.113F;
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: normal; ddo-char-set: 0";
            this.lblPhone.Text = "Phone:\r\n";
            this.lblPhone.Top = 1.066F;
            this.lblPhone.Width = 0.493F;
            // 
            // txtAddress
            // 
            this.txtAddress.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAddress.Height = 0.2F;
            this.txtAddress.Left = 1.29F;
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.Style = "font-family: Arial Narrow; font-size: 9pt; ddo-char-set: 0";
            this.txtAddress.Text = null;
            this.txtAddress.Top = 0.886F;
            this.txtAddress.Width = 2F;
            // 
            // txtProviderName
            // 
            this.txtProviderName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProviderName.Height = 0.1899999F;
            this.txtProviderName.Left = 1.29F;
            this.txtProviderName.Name = "txtProviderName";
            this.txtProviderName.Style = "font-family: Arial Narrow; font-size: 9pt; ddo-char-set: 0";
            this.txtProviderName.Text = null;
            this.txtProviderName.Top = 1.096F;
            this.txtProviderName.Width = 2F;
            // 
            // txtPhone
            // 
            this.txtPhone.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPhone.Height = 0.1899999F;
            this.txtPhone.Left = 5.606F;
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Style = "font-family: Arial Narrow; font-size: 9pt; ddo-char-set: 0";
            this.txtPhone.Text = null;
            this.txtPhone.Top = 1.066F;
            this.txtPhone.Width = 1.207F;
            // 
            // txtClinicName
            // 
            this.txtClinicName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtClinicName.Height = 0.2F;
            this.txtClinicName.Left = 1.29F;
            this.txtClinicName.Name = "txtClinicName";
            this.txtClinicName.Style = "font-family: Arial Narrow; font-size: 9pt; ddo-char-set: 0";
            this.txtClinicName.Text = null;
            this.txtClinicName.Top = 0.686F;
            this.txtClinicName.Width = 2F;
            // 
            // logo
            // 
            this.logo.Height = 0.614F;
            this.logo.ImageData = null;
            this.logo.Left = 0F;
            this.logo.Name = "logo";
            this.logo.Top = 0F;
            this.logo.Width = 1.944F;
            // 
            // lblTHLAddress
            // 
            this.lblTHLAddress.Height = 0.2F;
            this.lblTHLAddress.HyperLink = null;
            this.lblTHLAddress.Left = 4.717F;
            this.lblTHLAddress.Name = "lblTHLAddress";
            this.lblTHLAddress.Style = "font-size: 10pt; font-weight: normal; white-space: inherit";
            this.lblTHLAddress.Text = "Implant register/Dental implant";
            this.lblTHLAddress.Top = 0.221F;
            this.lblTHLAddress.Width = 2.101F;
            // 
            // lblTHL
            // 
            this.lblTHL.Height = 0.22F;
            this.lblTHL.HyperLink = null;
            this.lblTHL.Left = 4.717F;
            this.lblTHL.Name = "lblTHL";
            this.lblTHL.Style = "font-size: 10pt; font-weight: bold";
            this.lblTHL.Text = "THL";
            this.lblTHL.Top = 0.0009999871F;
            this.lblTHL.Width = 2.101F;
            // 
            // lblTHLCityPostCode
            // 
            this.lblTHLCityPostCode.Height = 0.348F;
            this.lblTHLCityPostCode.HyperLink = null;
            this.lblTHLCityPostCode.Left = 4.717F;
            this.lblTHLCityPostCode.Name = "lblTHLCityPostCode";
            this.lblTHLCityPostCode.Style = "font-size: 10pt; font-weight: normal; white-space: inherit";
            this.lblTHLCityPostCode.Text = "PL 220\r\n00531 HELSINKI";
            this.lblTHLCityPostCode.Top = 0.416F;
            this.lblTHLCityPostCode.Width = 2.101F;
            // 
            // label1
            // 
            this.label1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label1.Height = 0.19F;
            this.label1.HyperLink = null;
            this.label1.Left = 5.616F;
            this.label1.Name = "label1";
            this.label1.Style = "font-size: 10pt; font-weight: bold";
            this.label1.Text = "";
            this.label1.Top = 0.876F;
            this.label1.Width = 0.2390001F;
            // 
            // label2
            // 
            this.label2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label2.Height = 0.19F;
            this.label2.HyperLink = null;
            this.label2.Left = 5.855F;
            this.label2.Name = "label2";
            this.label2.Style = "font-size: 10pt; font-weight: bold";
            this.label2.Text = "";
            this.label2.Top = 0.876F;
            this.label2.Width = 0.2390001F;
            // 
            // label3
            // 
            this.label3.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label3.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label3.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label3.Height = 0.19F;
            this.label3.HyperLink = null;
            this.label3.Left = 6.094F;
            this.label3.Name = "label3";
            this.label3.Style = "font-size: 10pt; font-weight: bold";
            this.label3.Text = "";
            this.label3.Top = 0.876F;
            this.label3.Width = 0.2390001F;
            // 
            // label4
            // 
            this.label4.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label4.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label4.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label4.Height = 0.19F;
            this.label4.HyperLink = null;
            this.label4.Left = 6.333001F;
            this.label4.Name = "label4";
            this.label4.Style = "font-size: 10pt; font-weight: bold";
            this.label4.Text = "";
            this.label4.Top = 0.876F;
            this.label4.Width = 0.2390001F;
            // 
            // label5
            // 
            this.label5.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label5.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label5.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.label5.Height = 0.19F;
            this.label5.HyperLink = null;
            this.label5.Left = 6.574F;
            this.label5.Name = "label5";
            this.label5.Style = "font-size: 10pt; font-weight: bold";
            this.label5.Text = "";
            this.label5.Top = 0.876F;
            this.label5.Width = 0.2390001F;
            // 
            // lblCode
            // 
            this.lblCode.Height = 0.1899999F;
            this.lblCode.HyperLink = null;
            this.lblCode.Left = 5.113F;
            this.lblCode.Name = "lblCode";
            this.lblCode.Style = "font-family: Arial Narrow; font-size: 9pt; font-weight: normal; ddo-char-set: 0";
            this.lblCode.Text = "Code:";
            this.lblCode.Top = 0.876F;
            this.lblCode.Width = 0.493F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.4375F;
            this.pageFooter.Name = "pageFooter";
            // 
            // rpt_ImplantReport_FIN
            // 
            this.MasterReport = false;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
            this.PageSettings.PaperHeight = 11.69291F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.A4;
            this.PageSettings.PaperWidth = 8.267716F;
            this.PrintWidth = 7.659F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.Detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: norm" +
                        "al; font-size: 10pt; color: Black; ddo-char-set: 186", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-styl" +
                        "e: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtMktgNameText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblA3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblUpperJaw)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientId)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreatmentDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLowerJaw)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTeeth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth12)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth13)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth14)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth15)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth16)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth17)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth21)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth22)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth23)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth24)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth25)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth26)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth27)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth31)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth32)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth33)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth34)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth35)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth36)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth37)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth41)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth42)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth43)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth44)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth45)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth46)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTooth47)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMktgName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMktgNameOnePhase)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMktgNameTwoPhase)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonProsProblem)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonMissingTeeth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonNoOfTeeth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonLostTeeth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantReasonOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantReasonOtherText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProsTreatBoneOrImplantFix)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxProsTreatDetachable)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB7)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMicrobialMed)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMicrobialMedYes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxMicrobialMedNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMicrobialMedMktgName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB8)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompInfection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompInsatisfactoryPos)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompNerveDamage)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxCompOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompOtherText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB9)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoGenDisease)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoTherapy)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxGenInfoRegSmoking)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblB10)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodBoneTp)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodBoneRpl)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxBkgdMethodMembrane)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBkgdMethodMktgName1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBkgdMethodMktgName1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBkgdMethodMktgName2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBkgdMethodMktgName2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedMktgName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovedWhen)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedSettingDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRemovedDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovedDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC12)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalDetaching)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalInfection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalExtTrauma)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalFalsePos)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalFracture)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.chkBoxImplantRemovalOther)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtImplantRemovalOtherText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblC13)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesToothEx)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotesMonths)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotesMonth)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMicrobialMedName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth47)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth46)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth45)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth44)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth43)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth42)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth41)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth31)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth32)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth33)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth34)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth35)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth36)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth37)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth27)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth26)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth25)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth24)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth23)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth22)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth21)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth11)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth12)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth13)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth14)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth15)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth16)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTooth17)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblImplantRegister)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDentalImplant)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblClinicName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAddress)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProviderName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhone)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAddress)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProviderName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPhone)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtClinicName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.logo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHLAddress)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHL)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblTHLCityPostCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.label5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}

		#endregion

	}
}
