namespace Rallavik.UI.Wpf.Reports
{
	partial class rptDeviationStatisticsIndividual
	{
		/// <summary>
		/// Footer sum cells share each column's Left and Width; move them together.
		/// </summary>
		private void InitializeComponent() {
			System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptDeviationStatisticsIndividual));
			this.reportHeader = new DataDynamics.ActiveReports.ReportHeader();
			this.lblDeviationReport = new DataDynamics.ActiveReports.Label();
			this.lblDateIntervall = new DataDynamics.ActiveReports.Label();
			this.txtDateIntervall = new DataDynamics.ActiveReports.Label();
			this.lblEmployeeBusinessEnterprise = new DataDynamics.ActiveReports.Label();
			this.txtEmployeeBusinessEnterprise = new DataDynamics.ActiveReports.Label();
			this.lblPatientCustomerNo = new DataDynamics.ActiveReports.Label();
			this.lblPatientPersonalNo = new DataDynamics.ActiveReports.Label();
			this.lblPatientName = new DataDynamics.ActiveReports.Label();
			this.lblFillingDroppedFracture = new DataDynamics.ActiveReports.Label();
			this.lblFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.lblFillingGrinding = new DataDynamics.ActiveReports.Label();
			this.lblFillingRemake = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsImpression = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsScan = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsFracture = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsDeliveryDentalLab = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsFitting = new DataDynamics.ActiveReports.Label();
			this.lblProstheticsProvisorium = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsPerforation = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsShortRootfilling = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.Label();
			this.lblEndodonticsSymptomatic = new DataDynamics.ActiveReports.Label();
			this.lblSurgeryPostOpSymptom = new DataDynamics.ActiveReports.Label();
			this.lblSurgeryParesthesia = new DataDynamics.ActiveReports.Label();
			this.lblXrayLostRadiograph = new DataDynamics.ActiveReports.Label();
			this.lblXrayIo = new DataDynamics.ActiveReports.Label();
			this.lblXrayOpg = new DataDynamics.ActiveReports.Label();
			this.lblXrayCbct = new DataDynamics.ActiveReports.Label();
			this.lblOrthodonticsCaries = new DataDynamics.ActiveReports.Label();
			this.lblOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.Label();
			this.lblOrthodonticsRootResorption = new DataDynamics.ActiveReports.Label();
			this.lblPedodontics = new DataDynamics.ActiveReports.Label();
			this.lblItBackUp = new DataDynamics.ActiveReports.Label();
			this.lblItInfringementPrivacy = new DataDynamics.ActiveReports.Label();
			this.lblItSystemOutOfOrder = new DataDynamics.ActiveReports.Label();
			this.lblCustomercareNew = new DataDynamics.ActiveReports.Label();
			this.lblCustomercareAudit = new DataDynamics.ActiveReports.Label();
			this.lblCustomercareCalculations = new DataDynamics.ActiveReports.Label();
			this.lblCustomercareDissatisfaction = new DataDynamics.ActiveReports.Label();
			this.lblOther = new DataDynamics.ActiveReports.Label();
			this.detail = new DataDynamics.ActiveReports.Detail();
			this.txtPatientPersonalNo = new DataDynamics.ActiveReports.Label();
			this.txtPatientName = new DataDynamics.ActiveReports.Label();
			this.txtFillingDroppedFractured = new DataDynamics.ActiveReports.Label();
			this.txtFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.txtFillingGrinding = new DataDynamics.ActiveReports.Label();
			this.txtFillingRemake = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsImpression = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsScan = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsFracture = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsDeliveryDentalLab = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsFitting = new DataDynamics.ActiveReports.Label();
			this.txtProstheticsProvisorium = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsPerforation = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsShortRootfilling = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsSymptomatic = new DataDynamics.ActiveReports.Label();
			this.txtXrayOpg = new DataDynamics.ActiveReports.Label();
			this.txtSurgeryParesthesia = new DataDynamics.ActiveReports.Label();
			this.txtXrayLostRadiograph = new DataDynamics.ActiveReports.Label();
			this.txtXrayIo = new DataDynamics.ActiveReports.Label();
			this.txtSurgeryPostOpSymptom = new DataDynamics.ActiveReports.Label();
			this.txtXrayCbct = new DataDynamics.ActiveReports.Label();
			this.txtOrthodonticsRootResorption = new DataDynamics.ActiveReports.Label();
			this.txtEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.Label();
			this.txtOther = new DataDynamics.ActiveReports.Label();
			this.txtItInfringementPrivacy = new DataDynamics.ActiveReports.Label();
			this.txtItSystemOutOfOrder = new DataDynamics.ActiveReports.Label();
			this.txtCustomercareNew = new DataDynamics.ActiveReports.Label();
			this.txtCustomercareAudit = new DataDynamics.ActiveReports.Label();
			this.txtCustomercareCalculations = new DataDynamics.ActiveReports.Label();
			this.txtCustomercareDissatisfaction = new DataDynamics.ActiveReports.Label();
			this.txtItBackUp = new DataDynamics.ActiveReports.Label();
			this.txtPatientCustomerNo = new DataDynamics.ActiveReports.Label();
			this.txtOrthodonticsCaries = new DataDynamics.ActiveReports.Label();
			this.txtPedodontics = new DataDynamics.ActiveReports.Label();
			this.txtOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.Label();
			this.reportFooter = new DataDynamics.ActiveReports.ReportFooter();
			this.lblSumPatientPersonalNo = new DataDynamics.ActiveReports.Label();
			this.lblSumPatientName = new DataDynamics.ActiveReports.Label();
			this.lblSumFillingDroppedFractured = new DataDynamics.ActiveReports.Label();
			this.lblSumFillingHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.lblSumFillingGrinding = new DataDynamics.ActiveReports.Label();
			this.lblSumFillingRemake = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsImpression = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsScan = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsFracture = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsHypersensibilityPercussion = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsDeliveryDentalLab = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsInstrumentFracture = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsPerforation = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsCrownRootFracture = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsProvisoriumDislodged = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsShortRootfilling = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsRootFillingExcess = new DataDynamics.ActiveReports.Label();
			this.lblSumEndodonticsSymptomatic = new DataDynamics.ActiveReports.Label();
			this.lblSumSurgeryPostOpSymptom = new DataDynamics.ActiveReports.Label();
			this.lblSumSurgeryParesthesia = new DataDynamics.ActiveReports.Label();
			this.lblSumXrayLostRadiograph = new DataDynamics.ActiveReports.Label();
			this.lblSumXrayIo = new DataDynamics.ActiveReports.Label();
			this.lblSumXrayOpg = new DataDynamics.ActiveReports.Label();
			this.lblSumXrayCbct = new DataDynamics.ActiveReports.Label();
			this.lblSumOrthodonticsCaries = new DataDynamics.ActiveReports.Label();
			this.lblSumOrthodonticsRootResorption = new DataDynamics.ActiveReports.Label();
			this.lblSumPedodontics = new DataDynamics.ActiveReports.Label();
			this.lblSumItBackUp = new DataDynamics.ActiveReports.Label();
			this.lblSumItInfringementPrivacy = new DataDynamics.ActiveReports.Label();
			this.lblSumItSystemOutOfOrder = new DataDynamics.ActiveReports.Label();
			this.lblSumCustomercareNew = new DataDynamics.ActiveReports.Label();
			this.lblSumCustomercareAudit = new DataDynamics.ActiveReports.Label();
			this.lblSumCustomercareCalculations = new DataDynamics.ActiveReports.Label();
			this.lblSumCustomercareDissatisfaction = new DataDynamics.ActiveReports.Label();
			this.lblSumOther = new DataDynamics.ActiveReports.Label();
			this.lblSumPatientCustomerNo = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsProvisorium = new DataDynamics.ActiveReports.Label();
			this.lblSumProstheticsFitting = new DataDynamics.ActiveReports.Label();
			this.lblSumOrthodonticsPulpaNecrosis = new DataDynamics.ActiveReports.Label();
			((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateIntervall)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDateIntervall)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeBusinessEnterprise)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEmployeeBusinessEnterprise)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientCustomerNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientPersonalNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingDroppedFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingGrinding)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingRemake)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsImpression)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsScan)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsDeliveryDentalLab)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFitting)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsProvisorium)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsInstrumentFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsPerforation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsCrownRootFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsProvisoriumDislodged)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsShortRootfilling)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsRootFillingExcess)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsSymptomatic)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSurgeryPostOpSymptom)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSurgeryParesthesia)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayLostRadiograph)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayIo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayOpg)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayCbct)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsCaries)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsPulpaNecrosis)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsRootResorption)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItBackUp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItInfringementPrivacy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItSystemOutOfOrder)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareNew)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareAudit)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareCalculations)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareDissatisfaction)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOther)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientPersonalNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingDroppedFractured)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingGrinding)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingRemake)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsImpression)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsScan)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsDeliveryDentalLab)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFitting)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsProvisorium)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsInstrumentFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsPerforation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsCrownRootFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsShortRootfilling)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsRootFillingExcess)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsSymptomatic)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayOpg)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSurgeryParesthesia)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayLostRadiograph)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayIo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSurgeryPostOpSymptom)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayCbct)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsRootResorption)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsProvisoriumDislodged)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOther)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItInfringementPrivacy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItSystemOutOfOrder)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareNew)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareAudit)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareCalculations)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareDissatisfaction)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItBackUp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientCustomerNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsCaries)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPedodontics)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsPulpaNecrosis)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientPersonalNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientName)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingDroppedFractured)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingGrinding)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingRemake)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsImpression)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsScan)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsHypersensibilityPercussion)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsDeliveryDentalLab)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsInstrumentFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsPerforation)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsCrownRootFracture)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsProvisoriumDislodged)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsShortRootfilling)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsRootFillingExcess)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsSymptomatic)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumSurgeryPostOpSymptom)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumSurgeryParesthesia)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayLostRadiograph)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayIo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayOpg)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayCbct)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsCaries)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsRootResorption)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPedodontics)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItBackUp)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItInfringementPrivacy)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItSystemOutOfOrder)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareNew)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareAudit)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareCalculations)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareDissatisfaction)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOther)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientCustomerNo)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsProvisorium)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsFitting)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsPulpaNecrosis)).BeginInit();
			((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
			// 
			// reportHeader
			// 
			this.reportHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
									this.lblDeviationReport,
									this.lblDateIntervall,
									this.txtDateIntervall,
									this.lblEmployeeBusinessEnterprise,
									this.txtEmployeeBusinessEnterprise,
									this.lblPatientCustomerNo,
									this.lblPatientPersonalNo,
									this.lblPatientName,
									this.lblFillingDroppedFracture,
									this.lblFillingHypersensibilityPercussion,
									this.lblFillingGrinding,
									this.lblFillingRemake,
									this.lblProstheticsImpression,
									this.lblProstheticsScan,
									this.lblProstheticsFracture,
									this.lblProstheticsHypersensibilityPercussion,
									this.lblProstheticsDeliveryDentalLab,
									this.lblProstheticsFitting,
									this.lblProstheticsProvisorium,
									this.lblEndodonticsInstrumentFracture,
									this.lblEndodonticsPerforation,
									this.lblEndodonticsCrownRootFracture,
									this.lblEndodonticsProvisoriumDislodged,
									this.lblEndodonticsShortRootfilling,
									this.lblEndodonticsRootFillingExcess,
									this.lblEndodonticsSymptomatic,
									this.lblSurgeryPostOpSymptom,
									this.lblSurgeryParesthesia,
									this.lblXrayLostRadiograph,
									this.lblXrayIo,
									this.lblXrayOpg,
									this.lblXrayCbct,
									this.lblOrthodonticsCaries,
									this.lblOrthodonticsPulpaNecrosis,
									this.lblOrthodonticsRootResorption,
									this.lblPedodontics,
									this.lblItBackUp,
									this.lblItInfringementPrivacy,
									this.lblItSystemOutOfOrder,
									this.lblCustomercareNew,
									this.lblCustomercareAudit,
									this.lblCustomercareCalculations,
									this.lblCustomercareDissatisfaction,
									this.lblOther});
			this.reportHeader.Height = 1.530417F;
			this.reportHeader.Name = "reportHeader";
			// 
			// lblDeviationReport
			// 
			this.lblDeviationReport.Height = 0.29F;
			this.lblDeviationReport.HyperLink = null;
			this.lblDeviationReport.Left = 0F;
			this.lblDeviationReport.Name = "lblDeviationReport";
			this.lblDeviationReport.Style = "font-size: 18pt; font-weight: bold; white-space: inherit";
			this.lblDeviationReport.Text = "Deviation Statistics Report - Individual data";
			this.lblDeviationReport.Top = 0.115F;
			this.lblDeviationReport.Width = 5.497F;
			// 
			// lblDateIntervall
			// 
			this.lblDateIntervall.Height = 0.2F;
			this.lblDateIntervall.HyperLink = null;
			this.lblDateIntervall.Left = 0F;
			this.lblDateIntervall.Name = "lblDateIntervall";
			this.lblDateIntervall.Style = "";
			this.lblDateIntervall.Text = "Date intervall";
			this.lblDateIntervall.Top = 0.489F;
			this.lblDateIntervall.Width = 1.821F;
			// 
			// txtDateIntervall
			// 
			this.txtDateIntervall.Height = 0.2F;
			this.txtDateIntervall.HyperLink = null;
			this.txtDateIntervall.Left = 1.821F;
			this.txtDateIntervall.Name = "txtDateIntervall";
			this.txtDateIntervall.Style = "";
			this.txtDateIntervall.Text = "";
			this.txtDateIntervall.Top = 0.489F;
			this.txtDateIntervall.Width = 1.937F;
			// 
			// lblEmployeeBusinessEnterprise
			// 
			this.lblEmployeeBusinessEnterprise.Height = 0.2F;
			this.lblEmployeeBusinessEnterprise.HyperLink = null;
			this.lblEmployeeBusinessEnterprise.Left = 0F;
			this.lblEmployeeBusinessEnterprise.Name = "lblEmployeeBusinessEnterprise";
			this.lblEmployeeBusinessEnterprise.Style = "";
			this.lblEmployeeBusinessEnterprise.Text = "Employee/Business/Enterprise";
			this.lblEmployeeBusinessEnterprise.Top = 0.689F;
			this.lblEmployeeBusinessEnterprise.Width = 1.821F;
			// 
			// txtEmployeeBusinessEnterprise
			// 
			this.txtEmployeeBusinessEnterprise.Height = 0.2F;
			this.txtEmployeeBusinessEnterprise.HyperLink = null;
			this.txtEmployeeBusinessEnterprise.Left = 1.821F;
			this.txtEmployeeBusinessEnterprise.Name = "txtEmployeeBusinessEnterprise";
			this.txtEmployeeBusinessEnterprise.Style = "";
			this.txtEmployeeBusinessEnterprise.Text = "";
			this.txtEmployeeBusinessEnterprise.Top = 0.689F;
			this.txtEmployeeBusinessEnterprise.Width = 2.677F;
			// 
			// lblPatientCustomerNo
			// 
			this.lblPatientCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientCustomerNo.Height = 0.5F;
			this.lblPatientCustomerNo.HyperLink = null;
			this.lblPatientCustomerNo.Left = 0F;
			this.lblPatientCustomerNo.Name = "lblPatientCustomerNo";
			this.lblPatientCustomerNo.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblPatientCustomerNo.Text = "Customer no";
			this.lblPatientCustomerNo.Top = 1.027F;
			this.lblPatientCustomerNo.Width = 0.7F;
			// 
			// lblPatientPersonalNo
			// 
			this.lblPatientPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientPersonalNo.Height = 0.5F;
			this.lblPatientPersonalNo.HyperLink = null;
			this.lblPatientPersonalNo.Left = 0.7F;
			this.lblPatientPersonalNo.Name = "lblPatientPersonalNo";
			this.lblPatientPersonalNo.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblPatientPersonalNo.Text = "Birth date";
			this.lblPatientPersonalNo.Top = 1.027F;
			this.lblPatientPersonalNo.Width = 1F;
			// 
			// lblPatientName
			// 
			this.lblPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPatientName.Height = 0.5F;
			this.lblPatientName.HyperLink = null;
			this.lblPatientName.Left = 1.7F;
			this.lblPatientName.Name = "lblPatientName";
			this.lblPatientName.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblPatientName.Text = "Name";
			this.lblPatientName.Top = 1.027F;
			this.lblPatientName.Width = 1F;
			// 
			// lblFillingDroppedFracture
			// 
			this.lblFillingDroppedFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingDroppedFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingDroppedFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingDroppedFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingDroppedFracture.Height = 0.5F;
			this.lblFillingDroppedFracture.HyperLink = null;
			this.lblFillingDroppedFracture.Left = 2.7F;
			this.lblFillingDroppedFracture.Name = "lblFillingDroppedFracture";
			this.lblFillingDroppedFracture.Style = "background-color: LightGrey; font-size: 8pt";
			this.lblFillingDroppedFracture.Text = "Dropped/fracture within 2 years";
			this.lblFillingDroppedFracture.Top = 1.027F;
			this.lblFillingDroppedFracture.Width = 1F;
			// 
			// lblFillingHypersensibilityPercussion
			// 
			this.lblFillingHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingHypersensibilityPercussion.Height = 0.5F;
			this.lblFillingHypersensibilityPercussion.HyperLink = null;
			this.lblFillingHypersensibilityPercussion.Left = 3.701999F;
			this.lblFillingHypersensibilityPercussion.Name = "lblFillingHypersensibilityPercussion";
			this.lblFillingHypersensibilityPercussion.Style = "background-color: LightGrey; font-size: 8.5pt";
			this.lblFillingHypersensibilityPercussion.Text = "Dental hypersensibility and/or percussion";
			this.lblFillingHypersensibilityPercussion.Top = 1.027F;
			this.lblFillingHypersensibilityPercussion.Width = 1F;
			// 
			// lblFillingGrinding
			// 
			this.lblFillingGrinding.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingGrinding.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingGrinding.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingGrinding.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingGrinding.Height = 0.5F;
			this.lblFillingGrinding.HyperLink = null;
			this.lblFillingGrinding.Left = 4.702F;
			this.lblFillingGrinding.Name = "lblFillingGrinding";
			this.lblFillingGrinding.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblFillingGrinding.Text = "Grinding postoperatively";
			this.lblFillingGrinding.Top = 1.027F;
			this.lblFillingGrinding.Width = 0.9F;
			// 
			// lblFillingRemake
			// 
			this.lblFillingRemake.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingRemake.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingRemake.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingRemake.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblFillingRemake.Height = 0.5F;
			this.lblFillingRemake.HyperLink = null;
			this.lblFillingRemake.Left = 5.602F;
			this.lblFillingRemake.Name = "lblFillingRemake";
			this.lblFillingRemake.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblFillingRemake.Text = "Remake within 2 years";
			this.lblFillingRemake.Top = 1.027F;
			this.lblFillingRemake.Width = 0.9F;
			// 
			// lblProstheticsImpression
			// 
			this.lblProstheticsImpression.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsImpression.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsImpression.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsImpression.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsImpression.Height = 0.5F;
			this.lblProstheticsImpression.HyperLink = null;
			this.lblProstheticsImpression.Left = 6.502F;
			this.lblProstheticsImpression.Name = "lblProstheticsImpression";
			this.lblProstheticsImpression.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsImpression.Text = "Impression";
			this.lblProstheticsImpression.Top = 1.027F;
			this.lblProstheticsImpression.Width = 0.6870003F;
			// 
			// lblProstheticsScan
			// 
			this.lblProstheticsScan.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsScan.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsScan.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsScan.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsScan.Height = 0.5F;
			this.lblProstheticsScan.HyperLink = null;
			this.lblProstheticsScan.Left = 7.189F;
			this.lblProstheticsScan.Name = "lblProstheticsScan";
			this.lblProstheticsScan.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsScan.Text = "Scan";
			this.lblProstheticsScan.Top = 1.027F;
			this.lblProstheticsScan.Width = 0.6F;
			// 
			// lblProstheticsFracture
			// 
			this.lblProstheticsFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFracture.Height = 0.5F;
			this.lblProstheticsFracture.HyperLink = null;
			this.lblProstheticsFracture.Left = 7.789001F;
			this.lblProstheticsFracture.Name = "lblProstheticsFracture";
			this.lblProstheticsFracture.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsFracture.Text = "Fracture";
			this.lblProstheticsFracture.Top = 1.027F;
			this.lblProstheticsFracture.Width = 0.5310001F;
			// 
			// lblProstheticsHypersensibilityPercussion
			// 
			this.lblProstheticsHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsHypersensibilityPercussion.Height = 0.5F;
			this.lblProstheticsHypersensibilityPercussion.HyperLink = null;
			this.lblProstheticsHypersensibilityPercussion.Left = 8.320001F;
			this.lblProstheticsHypersensibilityPercussion.Name = "lblProstheticsHypersensibilityPercussion";
			this.lblProstheticsHypersensibilityPercussion.Style = "background-color: LightGrey; font-size: 8.5pt";
			this.lblProstheticsHypersensibilityPercussion.Text = "Dental hypersensibility and/or percussion";
			this.lblProstheticsHypersensibilityPercussion.Top = 1.027F;
			this.lblProstheticsHypersensibilityPercussion.Width = 1F;
			// 
			// lblProstheticsDeliveryDentalLab
			// 
			this.lblProstheticsDeliveryDentalLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsDeliveryDentalLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsDeliveryDentalLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsDeliveryDentalLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsDeliveryDentalLab.Height = 0.5F;
			this.lblProstheticsDeliveryDentalLab.HyperLink = null;
			this.lblProstheticsDeliveryDentalLab.Left = 9.320001F;
			this.lblProstheticsDeliveryDentalLab.Name = "lblProstheticsDeliveryDentalLab";
			this.lblProstheticsDeliveryDentalLab.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsDeliveryDentalLab.Text = "Delivery dental lab";
			this.lblProstheticsDeliveryDentalLab.Top = 1.027F;
			this.lblProstheticsDeliveryDentalLab.Width = 0.6560001F;
			// 
			// lblProstheticsFitting
			// 
			this.lblProstheticsFitting.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFitting.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFitting.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFitting.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsFitting.Height = 0.5F;
			this.lblProstheticsFitting.HyperLink = null;
			this.lblProstheticsFitting.Left = 9.976001F;
			this.lblProstheticsFitting.Name = "lblProstheticsFitting";
			this.lblProstheticsFitting.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsFitting.Text = "Fitting";
			this.lblProstheticsFitting.Top = 1.027F;
			this.lblProstheticsFitting.Width = 0.6040001F;
			// 
			// lblProstheticsProvisorium
			// 
			this.lblProstheticsProvisorium.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsProvisorium.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsProvisorium.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsProvisorium.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblProstheticsProvisorium.Height = 0.5F;
			this.lblProstheticsProvisorium.HyperLink = null;
			this.lblProstheticsProvisorium.Left = 10.58F;
			this.lblProstheticsProvisorium.Name = "lblProstheticsProvisorium";
			this.lblProstheticsProvisorium.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblProstheticsProvisorium.Text = "Provisorium";
			this.lblProstheticsProvisorium.Top = 1.027F;
			this.lblProstheticsProvisorium.Width = 0.7419996F;
			// 
			// lblEndodonticsInstrumentFracture
			// 
			this.lblEndodonticsInstrumentFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsInstrumentFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsInstrumentFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsInstrumentFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsInstrumentFracture.Height = 0.5F;
			this.lblEndodonticsInstrumentFracture.HyperLink = null;
			this.lblEndodonticsInstrumentFracture.Left = 11.322F;
			this.lblEndodonticsInstrumentFracture.Name = "lblEndodonticsInstrumentFracture";
			this.lblEndodonticsInstrumentFracture.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsInstrumentFracture.Text = "Instrument fracture";
			this.lblEndodonticsInstrumentFracture.Top = 1.027F;
			this.lblEndodonticsInstrumentFracture.Width = 0.677F;
			// 
			// lblEndodonticsPerforation
			// 
			this.lblEndodonticsPerforation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsPerforation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsPerforation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsPerforation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsPerforation.Height = 0.5F;
			this.lblEndodonticsPerforation.HyperLink = null;
			this.lblEndodonticsPerforation.Left = 11.999F;
			this.lblEndodonticsPerforation.Name = "lblEndodonticsPerforation";
			this.lblEndodonticsPerforation.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsPerforation.Text = "Perforation";
			this.lblEndodonticsPerforation.Top = 1.027F;
			this.lblEndodonticsPerforation.Width = 0.677F;
			// 
			// lblEndodonticsCrownRootFracture
			// 
			this.lblEndodonticsCrownRootFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsCrownRootFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsCrownRootFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsCrownRootFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsCrownRootFracture.Height = 0.5F;
			this.lblEndodonticsCrownRootFracture.HyperLink = null;
			this.lblEndodonticsCrownRootFracture.Left = 12.676F;
			this.lblEndodonticsCrownRootFracture.Name = "lblEndodonticsCrownRootFracture";
			this.lblEndodonticsCrownRootFracture.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsCrownRootFracture.Text = "Crown/root fracture between visits";
			this.lblEndodonticsCrownRootFracture.Top = 1.027F;
			this.lblEndodonticsCrownRootFracture.Width = 1F;
			// 
			// lblEndodonticsProvisoriumDislodged
			// 
			this.lblEndodonticsProvisoriumDislodged.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsProvisoriumDislodged.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsProvisoriumDislodged.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsProvisoriumDislodged.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsProvisoriumDislodged.Height = 0.5F;
			this.lblEndodonticsProvisoriumDislodged.HyperLink = null;
			this.lblEndodonticsProvisoriumDislodged.Left = 13.676F;
			this.lblEndodonticsProvisoriumDislodged.Name = "lblEndodonticsProvisoriumDislodged";
			this.lblEndodonticsProvisoriumDislodged.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsProvisoriumDislodged.Text = "Provisorium dislodged";
			this.lblEndodonticsProvisoriumDislodged.Top = 1.027F;
			this.lblEndodonticsProvisoriumDislodged.Width = 0.7290001F;
			// 
			// lblEndodonticsShortRootfilling
			// 
			this.lblEndodonticsShortRootfilling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsShortRootfilling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsShortRootfilling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsShortRootfilling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsShortRootfilling.Height = 0.5F;
			this.lblEndodonticsShortRootfilling.HyperLink = null;
			this.lblEndodonticsShortRootfilling.Left = 14.405F;
			this.lblEndodonticsShortRootfilling.Name = "lblEndodonticsShortRootfilling";
			this.lblEndodonticsShortRootfilling.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsShortRootfilling.Text = "Short root filling";
			this.lblEndodonticsShortRootfilling.Top = 1.027F;
			this.lblEndodonticsShortRootfilling.Width = 0.6560001F;
			// 
			// lblEndodonticsRootFillingExcess
			// 
			this.lblEndodonticsRootFillingExcess.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsRootFillingExcess.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsRootFillingExcess.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsRootFillingExcess.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsRootFillingExcess.Height = 0.5F;
			this.lblEndodonticsRootFillingExcess.HyperLink = null;
			this.lblEndodonticsRootFillingExcess.Left = 15.061F;
			this.lblEndodonticsRootFillingExcess.Name = "lblEndodonticsRootFillingExcess";
			this.lblEndodonticsRootFillingExcess.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsRootFillingExcess.Text = "Root filling excess";
			this.lblEndodonticsRootFillingExcess.Top = 1.027F;
			this.lblEndodonticsRootFillingExcess.Width = 0.6560001F;
			// 
			// lblEndodonticsSymptomatic
			// 
			this.lblEndodonticsSymptomatic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsSymptomatic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsSymptomatic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsSymptomatic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblEndodonticsSymptomatic.Height = 0.5F;
			this.lblEndodonticsSymptomatic.HyperLink = null;
			this.lblEndodonticsSymptomatic.Left = 15.717F;
			this.lblEndodonticsSymptomatic.Name = "lblEndodonticsSymptomatic";
			this.lblEndodonticsSymptomatic.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblEndodonticsSymptomatic.Text = "Not symptom free (despite treatment)";
			this.lblEndodonticsSymptomatic.Top = 1.027F;
			this.lblEndodonticsSymptomatic.Width = 1F;
			// 
			// lblSurgeryPostOpSymptom
			// 
			this.lblSurgeryPostOpSymptom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryPostOpSymptom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryPostOpSymptom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryPostOpSymptom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryPostOpSymptom.Height = 0.5F;
			this.lblSurgeryPostOpSymptom.HyperLink = null;
			this.lblSurgeryPostOpSymptom.Left = 16.717F;
			this.lblSurgeryPostOpSymptom.Name = "lblSurgeryPostOpSymptom";
			this.lblSurgeryPostOpSymptom.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblSurgeryPostOpSymptom.Text = "Post op symptom > «normal»";
			this.lblSurgeryPostOpSymptom.Top = 1.027F;
			this.lblSurgeryPostOpSymptom.Width = 0.6569996F;
			// 
			// lblSurgeryParesthesia
			// 
			this.lblSurgeryParesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryParesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryParesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryParesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSurgeryParesthesia.Height = 0.5F;
			this.lblSurgeryParesthesia.HyperLink = null;
			this.lblSurgeryParesthesia.Left = 17.374F;
			this.lblSurgeryParesthesia.Name = "lblSurgeryParesthesia";
			this.lblSurgeryParesthesia.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblSurgeryParesthesia.Text = "Paresthesia";
			this.lblSurgeryParesthesia.Top = 1.027F;
			this.lblSurgeryParesthesia.Width = 0.7290001F;
			// 
			// lblXrayLostRadiograph
			// 
			this.lblXrayLostRadiograph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayLostRadiograph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayLostRadiograph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayLostRadiograph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayLostRadiograph.Height = 0.5F;
			this.lblXrayLostRadiograph.HyperLink = null;
			this.lblXrayLostRadiograph.Left = 18.103F;
			this.lblXrayLostRadiograph.Name = "lblXrayLostRadiograph";
			this.lblXrayLostRadiograph.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblXrayLostRadiograph.Text = "Lost radiograph";
			this.lblXrayLostRadiograph.Top = 1.027F;
			this.lblXrayLostRadiograph.Width = 0.7810001F;
			// 
			// lblXrayIo
			// 
			this.lblXrayIo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayIo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayIo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayIo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayIo.Height = 0.5F;
			this.lblXrayIo.HyperLink = null;
			this.lblXrayIo.Left = 18.884F;
			this.lblXrayIo.Name = "lblXrayIo";
			this.lblXrayIo.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblXrayIo.Text = "IO";
			this.lblXrayIo.Top = 1.027F;
			this.lblXrayIo.Width = 0.3700012F;
			// 
			// lblXrayOpg
			// 
			this.lblXrayOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayOpg.Height = 0.5F;
			this.lblXrayOpg.HyperLink = null;
			this.lblXrayOpg.Left = 19.254F;
			this.lblXrayOpg.Name = "lblXrayOpg";
			this.lblXrayOpg.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblXrayOpg.Text = "OPG";
			this.lblXrayOpg.Top = 1.027F;
			this.lblXrayOpg.Width = 0.3700008F;
			// 
			// lblXrayCbct
			// 
			this.lblXrayCbct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayCbct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayCbct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayCbct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblXrayCbct.Height = 0.5F;
			this.lblXrayCbct.HyperLink = null;
			this.lblXrayCbct.Left = 19.624F;
			this.lblXrayCbct.Name = "lblXrayCbct";
			this.lblXrayCbct.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblXrayCbct.Text = "CBCT";
			this.lblXrayCbct.Top = 1.027F;
			this.lblXrayCbct.Width = 0.37F;
			// 
			// lblOrthodonticsCaries
			// 
			this.lblOrthodonticsCaries.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsCaries.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsCaries.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsCaries.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsCaries.Height = 0.5F;
			this.lblOrthodonticsCaries.HyperLink = null;
			this.lblOrthodonticsCaries.Left = 19.994F;
			this.lblOrthodonticsCaries.Name = "lblOrthodonticsCaries";
			this.lblOrthodonticsCaries.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblOrthodonticsCaries.Text = "Caries";
			this.lblOrthodonticsCaries.Top = 1.027F;
			this.lblOrthodonticsCaries.Width = 0.4790001F;
			// 
			// lblOrthodonticsPulpaNecrosis
			// 
			this.lblOrthodonticsPulpaNecrosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsPulpaNecrosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsPulpaNecrosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsPulpaNecrosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsPulpaNecrosis.Height = 0.5F;
			this.lblOrthodonticsPulpaNecrosis.HyperLink = null;
			this.lblOrthodonticsPulpaNecrosis.Left = 20.473F;
			this.lblOrthodonticsPulpaNecrosis.Name = "lblOrthodonticsPulpaNecrosis";
			this.lblOrthodonticsPulpaNecrosis.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblOrthodonticsPulpaNecrosis.Text = "Pulpa necrosis";
			this.lblOrthodonticsPulpaNecrosis.Top = 1.027F;
			this.lblOrthodonticsPulpaNecrosis.Width = 0.698F;
			// 
			// lblOrthodonticsRootResorption
			// 
			this.lblOrthodonticsRootResorption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsRootResorption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsRootResorption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsRootResorption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOrthodonticsRootResorption.Height = 0.5F;
			this.lblOrthodonticsRootResorption.HyperLink = null;
			this.lblOrthodonticsRootResorption.Left = 21.171F;
			this.lblOrthodonticsRootResorption.Name = "lblOrthodonticsRootResorption";
			this.lblOrthodonticsRootResorption.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblOrthodonticsRootResorption.Text = "Root resorption";
			this.lblOrthodonticsRootResorption.Top = 1.027F;
			this.lblOrthodonticsRootResorption.Width = 0.698F;
			// 
			// lblPedodontics
			// 
			this.lblPedodontics.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPedodontics.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPedodontics.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPedodontics.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblPedodontics.Height = 0.5F;
			this.lblPedodontics.HyperLink = null;
			this.lblPedodontics.Left = 21.869F;
			this.lblPedodontics.Name = "lblPedodontics";
			this.lblPedodontics.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblPedodontics.Text = "Pedodontics";
			this.lblPedodontics.Top = 1.027F;
			this.lblPedodontics.Width = 0.7499993F;
			// 
			// lblItBackUp
			// 
			this.lblItBackUp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItBackUp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItBackUp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItBackUp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItBackUp.Height = 0.5F;
			this.lblItBackUp.HyperLink = null;
			this.lblItBackUp.Left = 22.619F;
			this.lblItBackUp.Name = "lblItBackUp";
			this.lblItBackUp.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblItBackUp.Text = "Back up";
			this.lblItBackUp.Top = 1.027F;
			this.lblItBackUp.Width = 0.5F;
			// 
			// lblItInfringementPrivacy
			// 
			this.lblItInfringementPrivacy.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItInfringementPrivacy.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItInfringementPrivacy.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItInfringementPrivacy.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItInfringementPrivacy.Height = 0.5F;
			this.lblItInfringementPrivacy.HyperLink = null;
			this.lblItInfringementPrivacy.Left = 23.119F;
			this.lblItInfringementPrivacy.Name = "lblItInfringementPrivacy";
			this.lblItInfringementPrivacy.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblItInfringementPrivacy.Text = "Infringement, privacy";
			this.lblItInfringementPrivacy.Top = 1.027F;
			this.lblItInfringementPrivacy.Width = 0.7709999F;
			// 
			// lblItSystemOutOfOrder
			// 
			this.lblItSystemOutOfOrder.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItSystemOutOfOrder.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItSystemOutOfOrder.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItSystemOutOfOrder.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblItSystemOutOfOrder.Height = 0.5F;
			this.lblItSystemOutOfOrder.HyperLink = null;
			this.lblItSystemOutOfOrder.Left = 23.89F;
			this.lblItSystemOutOfOrder.Name = "lblItSystemOutOfOrder";
			this.lblItSystemOutOfOrder.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblItSystemOutOfOrder.Text = "System out of order";
			this.lblItSystemOutOfOrder.Top = 1.027F;
			this.lblItSystemOutOfOrder.Width = 0.7709999F;
			// 
			// lblCustomercareNew
			// 
			this.lblCustomercareNew.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareNew.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareNew.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareNew.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareNew.Height = 0.5F;
			this.lblCustomercareNew.HyperLink = null;
			this.lblCustomercareNew.Left = 24.661F;
			this.lblCustomercareNew.Name = "lblCustomercareNew";
			this.lblCustomercareNew.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblCustomercareNew.Text = "New customer";
			this.lblCustomercareNew.Top = 1.027F;
			this.lblCustomercareNew.Width = 0.7399998F;
			// 
			// lblCustomercareAudit
			// 
			this.lblCustomercareAudit.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareAudit.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareAudit.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareAudit.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareAudit.Height = 0.5F;
			this.lblCustomercareAudit.HyperLink = null;
			this.lblCustomercareAudit.Left = 25.401F;
			this.lblCustomercareAudit.Name = "lblCustomercareAudit";
			this.lblCustomercareAudit.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblCustomercareAudit.Text = "Audit customer";
			this.lblCustomercareAudit.Top = 1.027F;
			this.lblCustomercareAudit.Width = 0.7399998F;
			// 
			// lblCustomercareCalculations
			// 
			this.lblCustomercareCalculations.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareCalculations.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareCalculations.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareCalculations.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareCalculations.Height = 0.5F;
			this.lblCustomercareCalculations.HyperLink = null;
			this.lblCustomercareCalculations.Left = 26.151F;
			this.lblCustomercareCalculations.Name = "lblCustomercareCalculations";
			this.lblCustomercareCalculations.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblCustomercareCalculations.Text = "Calculation of costs";
			this.lblCustomercareCalculations.Top = 1.027F;
			this.lblCustomercareCalculations.Width = 0.677F;
			// 
			// lblCustomercareDissatisfaction
			// 
			this.lblCustomercareDissatisfaction.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareDissatisfaction.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareDissatisfaction.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareDissatisfaction.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblCustomercareDissatisfaction.Height = 0.5F;
			this.lblCustomercareDissatisfaction.HyperLink = null;
			this.lblCustomercareDissatisfaction.Left = 26.828F;
			this.lblCustomercareDissatisfaction.Name = "lblCustomercareDissatisfaction";
			this.lblCustomercareDissatisfaction.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblCustomercareDissatisfaction.Text = "Dissatisfied customer";
			this.lblCustomercareDissatisfaction.Top = 1.027F;
			this.lblCustomercareDissatisfaction.Width = 0.7080002F;
			// 
			// lblOther
			// 
			this.lblOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblOther.Height = 0.5F;
			this.lblOther.HyperLink = null;
			this.lblOther.Left = 27.536F;
			this.lblOther.Name = "lblOther";
			this.lblOther.Style = "background-color: LightGrey; font-size: 9pt";
			this.lblOther.Text = "Other";
			this.lblOther.Top = 1.027F;
			this.lblOther.Width = 1.5F;
			// 
			// detail
			// 
			this.detail.ColumnSpacing = 0F;
			this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
									this.txtPatientPersonalNo,
									this.txtPatientName,
									this.txtFillingDroppedFractured,
									this.txtFillingHypersensibilityPercussion,
									this.txtFillingGrinding,
									this.txtFillingRemake,
									this.txtProstheticsImpression,
									this.txtProstheticsScan,
									this.txtProstheticsFracture,
									this.txtProstheticsHypersensibilityPercussion,
									this.txtProstheticsDeliveryDentalLab,
									this.txtProstheticsFitting,
									this.txtProstheticsProvisorium,
									this.txtEndodonticsInstrumentFracture,
									this.txtEndodonticsPerforation,
									this.txtEndodonticsCrownRootFracture,
									this.txtEndodonticsShortRootfilling,
									this.txtEndodonticsRootFillingExcess,
									this.txtEndodonticsSymptomatic,
									this.txtXrayOpg,
									this.txtSurgeryParesthesia,
									this.txtXrayLostRadiograph,
									this.txtXrayIo,
									this.txtSurgeryPostOpSymptom,
									this.txtXrayCbct,
									this.txtOrthodonticsRootResorption,
									this.txtEndodonticsProvisoriumDislodged,
									this.txtOther,
									this.txtItInfringementPrivacy,
									this.txtItSystemOutOfOrder,
									this.txtCustomercareNew,
									this.txtCustomercareAudit,
									this.txtCustomercareCalculations,
									this.txtCustomercareDissatisfaction,
									this.txtItBackUp,
									this.txtPatientCustomerNo,
									this.txtOrthodonticsCaries,
									this.txtPedodontics,
									this.txtOrthodonticsPulpaNecrosis});
			this.detail.Height = 0.2F;
			this.detail.Name = "detail";
			// 
			// txtPatientPersonalNo
			// 
			this.txtPatientPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientPersonalNo.DataField = "PatientPersonalNo";
			this.txtPatientPersonalNo.Height = 0.2F;
			this.txtPatientPersonalNo.HyperLink = null;
			this.txtPatientPersonalNo.Left = 0.7F;
			this.txtPatientPersonalNo.Name = "txtPatientPersonalNo";
			this.txtPatientPersonalNo.Style = "font-size: 9pt";
			this.txtPatientPersonalNo.Text = "";
			this.txtPatientPersonalNo.Top = 0F;
			this.txtPatientPersonalNo.Width = 1F;
			// 
			// txtPatientName
			// 
			this.txtPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientName.DataField = "PatientName";
			this.txtPatientName.Height = 0.2F;
			this.txtPatientName.HyperLink = null;
			this.txtPatientName.Left = 1.7F;
			this.txtPatientName.Name = "txtPatientName";
			this.txtPatientName.Style = "font-size: 9pt";
			this.txtPatientName.Text = "";
			this.txtPatientName.Top = 0F;
			this.txtPatientName.Width = 1F;
			// 
			// txtFillingDroppedFractured
			// 
			this.txtFillingDroppedFractured.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingDroppedFractured.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingDroppedFractured.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingDroppedFractured.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingDroppedFractured.DataField = "FillingDroppedFractured";
			this.txtFillingDroppedFractured.Height = 0.2F;
			this.txtFillingDroppedFractured.HyperLink = null;
			this.txtFillingDroppedFractured.Left = 2.702F;
			this.txtFillingDroppedFractured.Name = "txtFillingDroppedFractured";
			this.txtFillingDroppedFractured.Style = "font-size: 9pt";
			this.txtFillingDroppedFractured.Text = "";
			this.txtFillingDroppedFractured.Top = 0F;
			this.txtFillingDroppedFractured.Width = 1F;
			// 
			// txtFillingHypersensibilityPercussion
			// 
			this.txtFillingHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingHypersensibilityPercussion.DataField = "FillingHypersensibilityPercussion";
			this.txtFillingHypersensibilityPercussion.Height = 0.2F;
			this.txtFillingHypersensibilityPercussion.HyperLink = null;
			this.txtFillingHypersensibilityPercussion.Left = 3.7F;
			this.txtFillingHypersensibilityPercussion.Name = "txtFillingHypersensibilityPercussion";
			this.txtFillingHypersensibilityPercussion.Style = "font-size: 9pt";
			this.txtFillingHypersensibilityPercussion.Text = "";
			this.txtFillingHypersensibilityPercussion.Top = 0F;
			this.txtFillingHypersensibilityPercussion.Width = 1.002F;
			// 
			// txtFillingGrinding
			// 
			this.txtFillingGrinding.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingGrinding.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingGrinding.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingGrinding.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingGrinding.DataField = "FillingGrinding";
			this.txtFillingGrinding.Height = 0.2F;
			this.txtFillingGrinding.HyperLink = null;
			this.txtFillingGrinding.Left = 4.702F;
			this.txtFillingGrinding.Name = "txtFillingGrinding";
			this.txtFillingGrinding.Style = "font-size: 9pt";
			this.txtFillingGrinding.Text = "";
			this.txtFillingGrinding.Top = 0F;
			this.txtFillingGrinding.Width = 0.9000001F;
			// 
			// txtFillingRemake
			// 
			this.txtFillingRemake.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingRemake.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingRemake.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingRemake.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtFillingRemake.DataField = "FillingRemake";
			this.txtFillingRemake.Height = 0.2F;
			this.txtFillingRemake.HyperLink = "";
			this.txtFillingRemake.Left = 5.602F;
			this.txtFillingRemake.Name = "txtFillingRemake";
			this.txtFillingRemake.Style = "font-size: 9pt";
			this.txtFillingRemake.Text = "";
			this.txtFillingRemake.Top = 0F;
			this.txtFillingRemake.Width = 0.8999996F;
			// 
			// txtProstheticsImpression
			// 
			this.txtProstheticsImpression.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsImpression.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsImpression.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsImpression.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsImpression.DataField = "ProstheticsImpression";
			this.txtProstheticsImpression.Height = 0.2F;
			this.txtProstheticsImpression.HyperLink = null;
			this.txtProstheticsImpression.Left = 6.502F;
			this.txtProstheticsImpression.Name = "txtProstheticsImpression";
			this.txtProstheticsImpression.Style = "font-size: 9pt";
			this.txtProstheticsImpression.Text = "";
			this.txtProstheticsImpression.Top = 0F;
			this.txtProstheticsImpression.Width = 0.6870003F;
			// 
			// txtProstheticsScan
			// 
			this.txtProstheticsScan.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsScan.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsScan.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsScan.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsScan.DataField = "ProstheticsScan";
			this.txtProstheticsScan.Height = 0.2F;
			this.txtProstheticsScan.HyperLink = null;
			this.txtProstheticsScan.Left = 7.189F;
			this.txtProstheticsScan.Name = "txtProstheticsScan";
			this.txtProstheticsScan.Style = "font-size: 9pt";
			this.txtProstheticsScan.Text = "";
			this.txtProstheticsScan.Top = 0F;
			this.txtProstheticsScan.Width = 0.5999999F;
			// 
			// txtProstheticsFracture
			// 
			this.txtProstheticsFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFracture.DataField = "ProstheticsFracture";
			this.txtProstheticsFracture.Height = 0.2F;
			this.txtProstheticsFracture.HyperLink = null;
			this.txtProstheticsFracture.Left = 7.789001F;
			this.txtProstheticsFracture.Name = "txtProstheticsFracture";
			this.txtProstheticsFracture.Style = "font-size: 9pt";
			this.txtProstheticsFracture.Text = "";
			this.txtProstheticsFracture.Top = 0F;
			this.txtProstheticsFracture.Width = 0.5310001F;
			// 
			// txtProstheticsHypersensibilityPercussion
			// 
			this.txtProstheticsHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsHypersensibilityPercussion.DataField = "ProstheticsHypersensibilityPercussion";
			this.txtProstheticsHypersensibilityPercussion.Height = 0.2F;
			this.txtProstheticsHypersensibilityPercussion.HyperLink = null;
			this.txtProstheticsHypersensibilityPercussion.Left = 8.320001F;
			this.txtProstheticsHypersensibilityPercussion.Name = "txtProstheticsHypersensibilityPercussion";
			this.txtProstheticsHypersensibilityPercussion.Style = "font-size: 9pt";
			this.txtProstheticsHypersensibilityPercussion.Text = "";
			this.txtProstheticsHypersensibilityPercussion.Top = 0F;
			this.txtProstheticsHypersensibilityPercussion.Width = 1F;
			// 
			// txtProstheticsDeliveryDentalLab
			// 
			this.txtProstheticsDeliveryDentalLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsDeliveryDentalLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsDeliveryDentalLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsDeliveryDentalLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsDeliveryDentalLab.DataField = "ProstheticsDeliveryDentalLab";
			this.txtProstheticsDeliveryDentalLab.Height = 0.2F;
			this.txtProstheticsDeliveryDentalLab.HyperLink = null;
			this.txtProstheticsDeliveryDentalLab.Left = 9.320001F;
			this.txtProstheticsDeliveryDentalLab.Name = "txtProstheticsDeliveryDentalLab";
			this.txtProstheticsDeliveryDentalLab.Style = "font-size: 9pt";
			this.txtProstheticsDeliveryDentalLab.Text = "";
			this.txtProstheticsDeliveryDentalLab.Top = 0F;
			this.txtProstheticsDeliveryDentalLab.Width = 0.6560001F;
			// 
			// txtProstheticsFitting
			// 
			this.txtProstheticsFitting.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFitting.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFitting.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFitting.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsFitting.DataField = "ProstheticsFitting";
			this.txtProstheticsFitting.Height = 0.2F;
			this.txtProstheticsFitting.HyperLink = null;
			this.txtProstheticsFitting.Left = 9.976001F;
			this.txtProstheticsFitting.Name = "txtProstheticsFitting";
			this.txtProstheticsFitting.Style = "font-size: 9pt";
			this.txtProstheticsFitting.Text = "";
			this.txtProstheticsFitting.Top = 0F;
			this.txtProstheticsFitting.Width = 0.6040001F;
			// 
			// txtProstheticsProvisorium
			// 
			this.txtProstheticsProvisorium.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsProvisorium.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsProvisorium.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsProvisorium.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtProstheticsProvisorium.DataField = "ProstheticsProvisorium";
			this.txtProstheticsProvisorium.Height = 0.2F;
			this.txtProstheticsProvisorium.HyperLink = null;
			this.txtProstheticsProvisorium.Left = 10.58F;
			this.txtProstheticsProvisorium.Name = "txtProstheticsProvisorium";
			this.txtProstheticsProvisorium.Style = "font-size: 9pt";
			this.txtProstheticsProvisorium.Text = "";
			this.txtProstheticsProvisorium.Top = 0F;
			this.txtProstheticsProvisorium.Width = 0.7419996F;
			// 
			// txtEndodonticsInstrumentFracture
			// 
			this.txtEndodonticsInstrumentFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsInstrumentFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsInstrumentFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsInstrumentFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsInstrumentFracture.DataField = "EndodonticsInstrumentFracture";
			this.txtEndodonticsInstrumentFracture.Height = 0.2F;
			this.txtEndodonticsInstrumentFracture.HyperLink = null;
			this.txtEndodonticsInstrumentFracture.Left = 11.322F;
			this.txtEndodonticsInstrumentFracture.Name = "txtEndodonticsInstrumentFracture";
			this.txtEndodonticsInstrumentFracture.Style = "font-size: 9pt";
			this.txtEndodonticsInstrumentFracture.Text = "";
			this.txtEndodonticsInstrumentFracture.Top = 0F;
			this.txtEndodonticsInstrumentFracture.Width = 0.677F;
			// 
			// txtEndodonticsPerforation
			// 
			this.txtEndodonticsPerforation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsPerforation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsPerforation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsPerforation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsPerforation.DataField = "EndodonticsPerforation";
			this.txtEndodonticsPerforation.Height = 0.2F;
			this.txtEndodonticsPerforation.HyperLink = null;
			this.txtEndodonticsPerforation.Left = 11.999F;
			this.txtEndodonticsPerforation.Name = "txtEndodonticsPerforation";
			this.txtEndodonticsPerforation.Style = "font-size: 9pt";
			this.txtEndodonticsPerforation.Text = "";
			this.txtEndodonticsPerforation.Top = 0F;
			this.txtEndodonticsPerforation.Width = 0.677F;
			// 
			// txtEndodonticsCrownRootFracture
			// 
			this.txtEndodonticsCrownRootFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsCrownRootFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsCrownRootFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsCrownRootFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsCrownRootFracture.DataField = "EndodonticsCrownRootFracture";
			this.txtEndodonticsCrownRootFracture.Height = 0.2F;
			this.txtEndodonticsCrownRootFracture.HyperLink = null;
			this.txtEndodonticsCrownRootFracture.Left = 12.676F;
			this.txtEndodonticsCrownRootFracture.Name = "txtEndodonticsCrownRootFracture";
			this.txtEndodonticsCrownRootFracture.Style = "font-size: 9pt";
			this.txtEndodonticsCrownRootFracture.Text = "";
			this.txtEndodonticsCrownRootFracture.Top = 0F;
			this.txtEndodonticsCrownRootFracture.Width = 1F;
			// 
			// txtEndodonticsShortRootfilling
			// 
			this.txtEndodonticsShortRootfilling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsShortRootfilling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsShortRootfilling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsShortRootfilling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsShortRootfilling.DataField = "EndodonticsShortRootfilling";
			this.txtEndodonticsShortRootfilling.Height = 0.2F;
			this.txtEndodonticsShortRootfilling.HyperLink = null;
			this.txtEndodonticsShortRootfilling.Left = 14.405F;
			this.txtEndodonticsShortRootfilling.Name = "txtEndodonticsShortRootfilling";
			this.txtEndodonticsShortRootfilling.Style = "font-size: 9pt";
			this.txtEndodonticsShortRootfilling.Text = "";
			this.txtEndodonticsShortRootfilling.Top = 0F;
			this.txtEndodonticsShortRootfilling.Width = 0.6560001F;
			// 
			// txtEndodonticsRootFillingExcess
			// 
			this.txtEndodonticsRootFillingExcess.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsRootFillingExcess.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsRootFillingExcess.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsRootFillingExcess.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsRootFillingExcess.DataField = "EndodonticsRootFillingExcess";
			this.txtEndodonticsRootFillingExcess.Height = 0.2F;
			this.txtEndodonticsRootFillingExcess.HyperLink = null;
			this.txtEndodonticsRootFillingExcess.Left = 15.061F;
			this.txtEndodonticsRootFillingExcess.Name = "txtEndodonticsRootFillingExcess";
			this.txtEndodonticsRootFillingExcess.Style = "font-size: 9pt";
			this.txtEndodonticsRootFillingExcess.Text = "";
			this.txtEndodonticsRootFillingExcess.Top = 0F;
			this.txtEndodonticsRootFillingExcess.Width = 0.6560001F;
			// 
			// txtEndodonticsSymptomatic
			// 
			this.txtEndodonticsSymptomatic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsSymptomatic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsSymptomatic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsSymptomatic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsSymptomatic.DataField = "EndodonticsSymptomatic";
			this.txtEndodonticsSymptomatic.Height = 0.2F;
			this.txtEndodonticsSymptomatic.HyperLink = null;
			this.txtEndodonticsSymptomatic.Left = 15.717F;
			this.txtEndodonticsSymptomatic.Name = "txtEndodonticsSymptomatic";
			this.txtEndodonticsSymptomatic.Style = "font-size: 9pt";
			this.txtEndodonticsSymptomatic.Text = "";
			this.txtEndodonticsSymptomatic.Top = 0F;
			this.txtEndodonticsSymptomatic.Width = 1F;
			// 
			// txtXrayOpg
			// 
			this.txtXrayOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayOpg.DataField = "XrayOpg";
			this.txtXrayOpg.Height = 0.2F;
			this.txtXrayOpg.HyperLink = null;
			this.txtXrayOpg.Left = 19.254F;
			this.txtXrayOpg.Name = "txtXrayOpg";
			this.txtXrayOpg.Style = "font-size: 9pt";
			this.txtXrayOpg.Text = "";
			this.txtXrayOpg.Top = 0F;
			this.txtXrayOpg.Width = 0.3699989F;
			// 
			// txtSurgeryParesthesia
			// 
			this.txtSurgeryParesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryParesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryParesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryParesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryParesthesia.DataField = "SurgeryParesthesia";
			this.txtSurgeryParesthesia.Height = 0.2F;
			this.txtSurgeryParesthesia.HyperLink = null;
			this.txtSurgeryParesthesia.Left = 17.374F;
			this.txtSurgeryParesthesia.Name = "txtSurgeryParesthesia";
			this.txtSurgeryParesthesia.Style = "font-size: 9pt";
			this.txtSurgeryParesthesia.Text = "";
			this.txtSurgeryParesthesia.Top = 0F;
			this.txtSurgeryParesthesia.Width = 0.7290001F;
			// 
			// txtXrayLostRadiograph
			// 
			this.txtXrayLostRadiograph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayLostRadiograph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayLostRadiograph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayLostRadiograph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayLostRadiograph.DataField = "XrayLostRadiograph";
			this.txtXrayLostRadiograph.Height = 0.2F;
			this.txtXrayLostRadiograph.HyperLink = null;
			this.txtXrayLostRadiograph.Left = 18.103F;
			this.txtXrayLostRadiograph.Name = "txtXrayLostRadiograph";
			this.txtXrayLostRadiograph.Style = "font-size: 9pt";
			this.txtXrayLostRadiograph.Text = "";
			this.txtXrayLostRadiograph.Top = 0F;
			this.txtXrayLostRadiograph.Width = 0.7810001F;
			// 
			// txtXrayIo
			// 
			this.txtXrayIo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayIo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayIo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayIo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayIo.DataField = "XrayIo";
			this.txtXrayIo.Height = 0.2F;
			this.txtXrayIo.HyperLink = null;
			this.txtXrayIo.Left = 18.884F;
			this.txtXrayIo.Name = "txtXrayIo";
			this.txtXrayIo.Style = "font-size: 9pt";
			this.txtXrayIo.Text = "";
			this.txtXrayIo.Top = 0F;
			this.txtXrayIo.Width = 0.37F;
			// 
			// txtSurgeryPostOpSymptom
			// 
			this.txtSurgeryPostOpSymptom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryPostOpSymptom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryPostOpSymptom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryPostOpSymptom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtSurgeryPostOpSymptom.DataField = "SurgeryPostOpSymptom";
			this.txtSurgeryPostOpSymptom.Height = 0.2F;
			this.txtSurgeryPostOpSymptom.HyperLink = null;
			this.txtSurgeryPostOpSymptom.Left = 16.717F;
			this.txtSurgeryPostOpSymptom.Name = "txtSurgeryPostOpSymptom";
			this.txtSurgeryPostOpSymptom.Style = "font-size: 9pt; font-weight: bold";
			this.txtSurgeryPostOpSymptom.Text = "";
			this.txtSurgeryPostOpSymptom.Top = 0F;
			this.txtSurgeryPostOpSymptom.Width = 0.6569989F;
			// 
			// txtXrayCbct
			// 
			this.txtXrayCbct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayCbct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayCbct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayCbct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtXrayCbct.DataField = "XrayCbct";
			this.txtXrayCbct.Height = 0.2F;
			this.txtXrayCbct.HyperLink = null;
			this.txtXrayCbct.Left = 19.624F;
			this.txtXrayCbct.Name = "txtXrayCbct";
			this.txtXrayCbct.Style = "font-size: 9pt";
			this.txtXrayCbct.Text = "";
			this.txtXrayCbct.Top = 0F;
			this.txtXrayCbct.Width = 0.3700008F;
			// 
			// txtOrthodonticsRootResorption
			// 
			this.txtOrthodonticsRootResorption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsRootResorption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsRootResorption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsRootResorption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsRootResorption.DataField = "OrthodonticsRootResorption";
			this.txtOrthodonticsRootResorption.Height = 0.2F;
			this.txtOrthodonticsRootResorption.HyperLink = null;
			this.txtOrthodonticsRootResorption.Left = 21.171F;
			this.txtOrthodonticsRootResorption.Name = "txtOrthodonticsRootResorption";
			this.txtOrthodonticsRootResorption.Style = "font-size: 9pt";
			this.txtOrthodonticsRootResorption.Text = "";
			this.txtOrthodonticsRootResorption.Top = 0F;
			this.txtOrthodonticsRootResorption.Width = 0.698F;
			// 
			// txtEndodonticsProvisoriumDislodged
			// 
			this.txtEndodonticsProvisoriumDislodged.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsProvisoriumDislodged.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsProvisoriumDislodged.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsProvisoriumDislodged.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtEndodonticsProvisoriumDislodged.DataField = "EndodonticsProvisoriumDislodged";
			this.txtEndodonticsProvisoriumDislodged.Height = 0.2F;
			this.txtEndodonticsProvisoriumDislodged.HyperLink = null;
			this.txtEndodonticsProvisoriumDislodged.Left = 13.676F;
			this.txtEndodonticsProvisoriumDislodged.Name = "txtEndodonticsProvisoriumDislodged";
			this.txtEndodonticsProvisoriumDislodged.Style = "font-size: 9pt";
			this.txtEndodonticsProvisoriumDislodged.Text = "";
			this.txtEndodonticsProvisoriumDislodged.Top = 0F;
			this.txtEndodonticsProvisoriumDislodged.Width = 0.7290001F;
			// 
			// txtOther
			// 
			this.txtOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOther.DataField = "Other";
			this.txtOther.Height = 0.2F;
			this.txtOther.HyperLink = null;
			this.txtOther.Left = 27.536F;
			this.txtOther.Name = "txtOther";
			this.txtOther.Style = "font-size: 9pt";
			this.txtOther.Text = "";
			this.txtOther.Top = 0F;
			this.txtOther.Width = 1.5F;
			// 
			// txtItInfringementPrivacy
			// 
			this.txtItInfringementPrivacy.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItInfringementPrivacy.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItInfringementPrivacy.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItInfringementPrivacy.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItInfringementPrivacy.DataField = "ItInfringementPrivacy";
			this.txtItInfringementPrivacy.Height = 0.2F;
			this.txtItInfringementPrivacy.HyperLink = null;
			this.txtItInfringementPrivacy.Left = 23.119F;
			this.txtItInfringementPrivacy.Name = "txtItInfringementPrivacy";
			this.txtItInfringementPrivacy.Style = "font-size: 9pt";
			this.txtItInfringementPrivacy.Text = "";
			this.txtItInfringementPrivacy.Top = 0F;
			this.txtItInfringementPrivacy.Width = 0.7709999F;
			// 
			// txtItSystemOutOfOrder
			// 
			this.txtItSystemOutOfOrder.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItSystemOutOfOrder.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItSystemOutOfOrder.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItSystemOutOfOrder.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItSystemOutOfOrder.DataField = "ItSystemOutOfOrder";
			this.txtItSystemOutOfOrder.Height = 0.2F;
			this.txtItSystemOutOfOrder.HyperLink = null;
			this.txtItSystemOutOfOrder.Left = 23.89F;
			this.txtItSystemOutOfOrder.Name = "txtItSystemOutOfOrder";
			this.txtItSystemOutOfOrder.Style = "font-size: 9pt";
			this.txtItSystemOutOfOrder.Text = "";
			this.txtItSystemOutOfOrder.Top = 0F;
			this.txtItSystemOutOfOrder.Width = 0.7709999F;
			// 
			// txtCustomercareNew
			// 
			this.txtCustomercareNew.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareNew.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareNew.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareNew.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareNew.DataField = "CustomercareNew";
			this.txtCustomercareNew.Height = 0.2F;
			this.txtCustomercareNew.HyperLink = null;
			this.txtCustomercareNew.Left = 24.661F;
			this.txtCustomercareNew.Name = "txtCustomercareNew";
			this.txtCustomercareNew.Style = "font-size: 9pt";
			this.txtCustomercareNew.Text = "";
			this.txtCustomercareNew.Top = 0F;
			this.txtCustomercareNew.Width = 0.7399998F;
			// 
			// txtCustomercareAudit
			// 
			this.txtCustomercareAudit.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareAudit.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareAudit.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareAudit.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareAudit.DataField = "CustomercareAudit";
			this.txtCustomercareAudit.Height = 0.2F;
			this.txtCustomercareAudit.HyperLink = null;
			this.txtCustomercareAudit.Left = 25.401F;
			this.txtCustomercareAudit.Name = "txtCustomercareAudit";
			this.txtCustomercareAudit.Style = "font-size: 9pt";
			this.txtCustomercareAudit.Text = "";
			this.txtCustomercareAudit.Top = 0F;
			this.txtCustomercareAudit.Width = 0.7399998F;
			// 
			// txtCustomercareCalculations
			// 
			this.txtCustomercareCalculations.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareCalculations.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareCalculations.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareCalculations.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareCalculations.DataField = "CustomercareCalculations";
			this.txtCustomercareCalculations.Height = 0.2F;
			this.txtCustomercareCalculations.HyperLink = null;
			this.txtCustomercareCalculations.Left = 26.151F;
			this.txtCustomercareCalculations.Name = "txtCustomercareCalculations";
			this.txtCustomercareCalculations.Style = "font-size: 9pt";
			this.txtCustomercareCalculations.Text = "";
			this.txtCustomercareCalculations.Top = 0F;
			this.txtCustomercareCalculations.Width = 0.677F;
			// 
			// txtCustomercareDissatisfaction
			// 
			this.txtCustomercareDissatisfaction.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareDissatisfaction.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareDissatisfaction.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareDissatisfaction.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtCustomercareDissatisfaction.DataField = "CustomercareDissatisfaction";
			this.txtCustomercareDissatisfaction.Height = 0.2F;
			this.txtCustomercareDissatisfaction.HyperLink = null;
			this.txtCustomercareDissatisfaction.Left = 26.828F;
			this.txtCustomercareDissatisfaction.Name = "txtCustomercareDissatisfaction";
			this.txtCustomercareDissatisfaction.Style = "font-size: 9pt";
			this.txtCustomercareDissatisfaction.Text = "";
			this.txtCustomercareDissatisfaction.Top = 0F;
			this.txtCustomercareDissatisfaction.Width = 0.7080002F;
			// 
			// txtItBackUp
			// 
			this.txtItBackUp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItBackUp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItBackUp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItBackUp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtItBackUp.DataField = "ItBackUp";
			this.txtItBackUp.Height = 0.2F;
			this.txtItBackUp.HyperLink = null;
			this.txtItBackUp.Left = 22.619F;
			this.txtItBackUp.Name = "txtItBackUp";
			this.txtItBackUp.Style = "font-size: 9pt";
			this.txtItBackUp.Text = "";
			this.txtItBackUp.Top = 0F;
			this.txtItBackUp.Width = 0.5F;
			// 
			// txtPatientCustomerNo
			// 
			this.txtPatientCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPatientCustomerNo.DataField = "PatientCustomerNo";
			this.txtPatientCustomerNo.Height = 0.2F;
			this.txtPatientCustomerNo.HyperLink = null;
			this.txtPatientCustomerNo.Left = 0F;
			this.txtPatientCustomerNo.Name = "txtPatientCustomerNo";
			this.txtPatientCustomerNo.Style = "font-size: 9pt";
			this.txtPatientCustomerNo.Text = "";
			this.txtPatientCustomerNo.Top = 0F;
			this.txtPatientCustomerNo.Width = 0.7F;
			// 
			// txtOrthodonticsCaries
			// 
			this.txtOrthodonticsCaries.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsCaries.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsCaries.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsCaries.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsCaries.DataField = "OrthodonticsCaries";
			this.txtOrthodonticsCaries.Height = 0.2F;
			this.txtOrthodonticsCaries.HyperLink = null;
			this.txtOrthodonticsCaries.Left = 19.994F;
			this.txtOrthodonticsCaries.Name = "txtOrthodonticsCaries";
			this.txtOrthodonticsCaries.Style = "font-size: 9pt";
			this.txtOrthodonticsCaries.Text = "";
			this.txtOrthodonticsCaries.Top = 0F;
			this.txtOrthodonticsCaries.Width = 0.479F;
			// 
			// txtPedodontics
			// 
			this.txtPedodontics.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPedodontics.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPedodontics.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPedodontics.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtPedodontics.DataField = "Pedodontics";
			this.txtPedodontics.Height = 0.2F;
			this.txtPedodontics.HyperLink = null;
			this.txtPedodontics.Left = 21.869F;
			this.txtPedodontics.Name = "txtPedodontics";
			this.txtPedodontics.Style = "font-size: 9pt";
			this.txtPedodontics.Text = "";
			this.txtPedodontics.Top = 0F;
			this.txtPedodontics.Width = 0.75F;
			// 
			// txtOrthodonticsPulpaNecrosis
			// 
			this.txtOrthodonticsPulpaNecrosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsPulpaNecrosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsPulpaNecrosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsPulpaNecrosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.txtOrthodonticsPulpaNecrosis.DataField = "OrthodonticsPulpaNecrosis";
			this.txtOrthodonticsPulpaNecrosis.Height = 0.2F;
			this.txtOrthodonticsPulpaNecrosis.HyperLink = null;
			this.txtOrthodonticsPulpaNecrosis.Left = 20.473F;
			this.txtOrthodonticsPulpaNecrosis.Name = "txtOrthodonticsPulpaNecrosis";
			this.txtOrthodonticsPulpaNecrosis.Style = "font-size: 9pt";
			this.txtOrthodonticsPulpaNecrosis.Text = "";
			this.txtOrthodonticsPulpaNecrosis.Top = 0F;
			this.txtOrthodonticsPulpaNecrosis.Width = 0.698F;
			// 
			// reportFooter
			// 
			this.reportFooter.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
									this.lblSumPatientPersonalNo,
									this.lblSumPatientName,
									this.lblSumFillingDroppedFractured,
									this.lblSumFillingHypersensibilityPercussion,
									this.lblSumFillingGrinding,
									this.lblSumFillingRemake,
									this.lblSumProstheticsImpression,
									this.lblSumProstheticsScan,
									this.lblSumProstheticsFracture,
									this.lblSumProstheticsHypersensibilityPercussion,
									this.lblSumProstheticsDeliveryDentalLab,
									this.lblSumEndodonticsInstrumentFracture,
									this.lblSumEndodonticsPerforation,
									this.lblSumEndodonticsCrownRootFracture,
									this.lblSumEndodonticsProvisoriumDislodged,
									this.lblSumEndodonticsShortRootfilling,
									this.lblSumEndodonticsRootFillingExcess,
									this.lblSumEndodonticsSymptomatic,
									this.lblSumSurgeryPostOpSymptom,
									this.lblSumSurgeryParesthesia,
									this.lblSumXrayLostRadiograph,
									this.lblSumXrayIo,
									this.lblSumXrayOpg,
									this.lblSumXrayCbct,
									this.lblSumOrthodonticsCaries,
									this.lblSumOrthodonticsRootResorption,
									this.lblSumPedodontics,
									this.lblSumItBackUp,
									this.lblSumItInfringementPrivacy,
									this.lblSumItSystemOutOfOrder,
									this.lblSumCustomercareNew,
									this.lblSumCustomercareAudit,
									this.lblSumCustomercareCalculations,
									this.lblSumCustomercareDissatisfaction,
									this.lblSumOther,
									this.lblSumPatientCustomerNo,
									this.lblSumProstheticsProvisorium,
									this.lblSumProstheticsFitting,
									this.lblSumOrthodonticsPulpaNecrosis});
			this.reportFooter.Height = 0.2F;
			this.reportFooter.Name = "reportFooter";
			// 
			// lblSumPatientPersonalNo
			// 
			this.lblSumPatientPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientPersonalNo.Height = 0.2F;
			this.lblSumPatientPersonalNo.HyperLink = null;
			this.lblSumPatientPersonalNo.Left = 0.7F;
			this.lblSumPatientPersonalNo.Name = "lblSumPatientPersonalNo";
			this.lblSumPatientPersonalNo.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumPatientPersonalNo.Text = "";
			this.lblSumPatientPersonalNo.Top = 0F;
			this.lblSumPatientPersonalNo.Width = 1F;
			// 
			// lblSumPatientName
			// 
			this.lblSumPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientName.Height = 0.2F;
			this.lblSumPatientName.HyperLink = null;
			this.lblSumPatientName.Left = 1.7F;
			this.lblSumPatientName.Name = "lblSumPatientName";
			this.lblSumPatientName.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumPatientName.Text = "";
			this.lblSumPatientName.Top = 0F;
			this.lblSumPatientName.Width = 1F;
			// 
			// lblSumFillingDroppedFractured
			// 
			this.lblSumFillingDroppedFractured.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingDroppedFractured.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingDroppedFractured.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingDroppedFractured.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingDroppedFractured.Height = 0.2F;
			this.lblSumFillingDroppedFractured.HyperLink = null;
			this.lblSumFillingDroppedFractured.Left = 2.7F;
			this.lblSumFillingDroppedFractured.Name = "lblSumFillingDroppedFractured";
			this.lblSumFillingDroppedFractured.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumFillingDroppedFractured.Text = "";
			this.lblSumFillingDroppedFractured.Top = 0F;
			this.lblSumFillingDroppedFractured.Width = 1F;
			// 
			// lblSumFillingHypersensibilityPercussion
			// 
			this.lblSumFillingHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingHypersensibilityPercussion.Height = 0.2F;
			this.lblSumFillingHypersensibilityPercussion.HyperLink = null;
			this.lblSumFillingHypersensibilityPercussion.Left = 3.7F;
			this.lblSumFillingHypersensibilityPercussion.Name = "lblSumFillingHypersensibilityPercussion";
			this.lblSumFillingHypersensibilityPercussion.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumFillingHypersensibilityPercussion.Text = "";
			this.lblSumFillingHypersensibilityPercussion.Top = 0F;
			this.lblSumFillingHypersensibilityPercussion.Width = 1.002F;
			// 
			// lblSumFillingGrinding
			// 
			this.lblSumFillingGrinding.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingGrinding.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingGrinding.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingGrinding.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingGrinding.Height = 0.2F;
			this.lblSumFillingGrinding.HyperLink = null;
			this.lblSumFillingGrinding.Left = 4.702F;
			this.lblSumFillingGrinding.Name = "lblSumFillingGrinding";
			this.lblSumFillingGrinding.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumFillingGrinding.Text = "";
			this.lblSumFillingGrinding.Top = 0F;
			this.lblSumFillingGrinding.Width = 0.9000001F;
			// 
			// lblSumFillingRemake
			// 
			this.lblSumFillingRemake.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingRemake.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingRemake.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingRemake.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumFillingRemake.Height = 0.2F;
			this.lblSumFillingRemake.HyperLink = null;
			this.lblSumFillingRemake.Left = 5.602F;
			this.lblSumFillingRemake.Name = "lblSumFillingRemake";
			this.lblSumFillingRemake.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumFillingRemake.Text = "";
			this.lblSumFillingRemake.Top = 0F;
			this.lblSumFillingRemake.Width = 0.9000002F;
			// 
			// lblSumProstheticsImpression
			// 
			this.lblSumProstheticsImpression.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsImpression.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsImpression.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsImpression.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsImpression.Height = 0.2F;
			this.lblSumProstheticsImpression.HyperLink = null;
			this.lblSumProstheticsImpression.Left = 6.502F;
			this.lblSumProstheticsImpression.Name = "lblSumProstheticsImpression";
			this.lblSumProstheticsImpression.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsImpression.Text = "";
			this.lblSumProstheticsImpression.Top = 0F;
			this.lblSumProstheticsImpression.Width = 0.6870003F;
			// 
			// lblSumProstheticsScan
			// 
			this.lblSumProstheticsScan.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsScan.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsScan.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsScan.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsScan.Height = 0.2F;
			this.lblSumProstheticsScan.HyperLink = null;
			this.lblSumProstheticsScan.Left = 7.189F;
			this.lblSumProstheticsScan.Name = "lblSumProstheticsScan";
			this.lblSumProstheticsScan.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsScan.Text = "";
			this.lblSumProstheticsScan.Top = 0F;
			this.lblSumProstheticsScan.Width = 0.5999999F;
			// 
			// lblSumProstheticsFracture
			// 
			this.lblSumProstheticsFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFracture.Height = 0.2F;
			this.lblSumProstheticsFracture.HyperLink = null;
			this.lblSumProstheticsFracture.Left = 7.789001F;
			this.lblSumProstheticsFracture.Name = "lblSumProstheticsFracture";
			this.lblSumProstheticsFracture.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsFracture.Text = "";
			this.lblSumProstheticsFracture.Top = 0F;
			this.lblSumProstheticsFracture.Width = 0.5310001F;
			// 
			// lblSumProstheticsHypersensibilityPercussion
			// 
			this.lblSumProstheticsHypersensibilityPercussion.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsHypersensibilityPercussion.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsHypersensibilityPercussion.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsHypersensibilityPercussion.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsHypersensibilityPercussion.Height = 0.2F;
			this.lblSumProstheticsHypersensibilityPercussion.HyperLink = null;
			this.lblSumProstheticsHypersensibilityPercussion.Left = 8.320001F;
			this.lblSumProstheticsHypersensibilityPercussion.Name = "lblSumProstheticsHypersensibilityPercussion";
			this.lblSumProstheticsHypersensibilityPercussion.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsHypersensibilityPercussion.Text = "";
			this.lblSumProstheticsHypersensibilityPercussion.Top = 0F;
			this.lblSumProstheticsHypersensibilityPercussion.Width = 1F;
			// 
			// lblSumProstheticsDeliveryDentalLab
			// 
			this.lblSumProstheticsDeliveryDentalLab.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsDeliveryDentalLab.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsDeliveryDentalLab.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsDeliveryDentalLab.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsDeliveryDentalLab.Height = 0.2F;
			this.lblSumProstheticsDeliveryDentalLab.HyperLink = null;
			this.lblSumProstheticsDeliveryDentalLab.Left = 9.320001F;
			this.lblSumProstheticsDeliveryDentalLab.Name = "lblSumProstheticsDeliveryDentalLab";
			this.lblSumProstheticsDeliveryDentalLab.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsDeliveryDentalLab.Text = "";
			this.lblSumProstheticsDeliveryDentalLab.Top = 0F;
			this.lblSumProstheticsDeliveryDentalLab.Width = 0.6560001F;
			// 
			// lblSumEndodonticsInstrumentFracture
			// 
			this.lblSumEndodonticsInstrumentFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsInstrumentFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsInstrumentFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsInstrumentFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsInstrumentFracture.Height = 0.2F;
			this.lblSumEndodonticsInstrumentFracture.HyperLink = null;
			this.lblSumEndodonticsInstrumentFracture.Left = 11.322F;
			this.lblSumEndodonticsInstrumentFracture.Name = "lblSumEndodonticsInstrumentFracture";
			this.lblSumEndodonticsInstrumentFracture.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsInstrumentFracture.Text = "";
			this.lblSumEndodonticsInstrumentFracture.Top = 0F;
			this.lblSumEndodonticsInstrumentFracture.Width = 0.677F;
			// 
			// lblSumEndodonticsPerforation
			// 
			this.lblSumEndodonticsPerforation.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsPerforation.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsPerforation.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsPerforation.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsPerforation.Height = 0.2F;
			this.lblSumEndodonticsPerforation.HyperLink = null;
			this.lblSumEndodonticsPerforation.Left = 11.999F;
			this.lblSumEndodonticsPerforation.Name = "lblSumEndodonticsPerforation";
			this.lblSumEndodonticsPerforation.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsPerforation.Text = "";
			this.lblSumEndodonticsPerforation.Top = 0F;
			this.lblSumEndodonticsPerforation.Width = 0.677F;
			// 
			// lblSumEndodonticsCrownRootFracture
			// 
			this.lblSumEndodonticsCrownRootFracture.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsCrownRootFracture.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsCrownRootFracture.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsCrownRootFracture.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsCrownRootFracture.Height = 0.2F;
			this.lblSumEndodonticsCrownRootFracture.HyperLink = null;
			this.lblSumEndodonticsCrownRootFracture.Left = 12.676F;
			this.lblSumEndodonticsCrownRootFracture.Name = "lblSumEndodonticsCrownRootFracture";
			this.lblSumEndodonticsCrownRootFracture.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsCrownRootFracture.Text = "";
			this.lblSumEndodonticsCrownRootFracture.Top = 0F;
			this.lblSumEndodonticsCrownRootFracture.Width = 1F;
			// 
			// lblSumEndodonticsProvisoriumDislodged
			// 
			this.lblSumEndodonticsProvisoriumDislodged.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsProvisoriumDislodged.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsProvisoriumDislodged.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsProvisoriumDislodged.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsProvisoriumDislodged.Height = 0.2F;
			this.lblSumEndodonticsProvisoriumDislodged.HyperLink = null;
			this.lblSumEndodonticsProvisoriumDislodged.Left = 13.676F;
			this.lblSumEndodonticsProvisoriumDislodged.Name = "lblSumEndodonticsProvisoriumDislodged";
			this.lblSumEndodonticsProvisoriumDislodged.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsProvisoriumDislodged.Text = "";
			this.lblSumEndodonticsProvisoriumDislodged.Top = 0F;
			this.lblSumEndodonticsProvisoriumDislodged.Width = 0.7290001F;
			// 
			// lblSumEndodonticsShortRootfilling
			// 
			this.lblSumEndodonticsShortRootfilling.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsShortRootfilling.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsShortRootfilling.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsShortRootfilling.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsShortRootfilling.Height = 0.2F;
			this.lblSumEndodonticsShortRootfilling.HyperLink = null;
			this.lblSumEndodonticsShortRootfilling.Left = 14.405F;
			this.lblSumEndodonticsShortRootfilling.Name = "lblSumEndodonticsShortRootfilling";
			this.lblSumEndodonticsShortRootfilling.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsShortRootfilling.Text = "";
			this.lblSumEndodonticsShortRootfilling.Top = 0F;
			this.lblSumEndodonticsShortRootfilling.Width = 0.6560001F;
			// 
			// lblSumEndodonticsRootFillingExcess
			// 
			this.lblSumEndodonticsRootFillingExcess.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsRootFillingExcess.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsRootFillingExcess.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsRootFillingExcess.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsRootFillingExcess.Height = 0.2F;
			this.lblSumEndodonticsRootFillingExcess.HyperLink = null;
			this.lblSumEndodonticsRootFillingExcess.Left = 15.061F;
			this.lblSumEndodonticsRootFillingExcess.Name = "lblSumEndodonticsRootFillingExcess";
			this.lblSumEndodonticsRootFillingExcess.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsRootFillingExcess.Text = "";
			this.lblSumEndodonticsRootFillingExcess.Top = 0F;
			this.lblSumEndodonticsRootFillingExcess.Width = 0.6560001F;
			// 
			// lblSumEndodonticsSymptomatic
			// 
			this.lblSumEndodonticsSymptomatic.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsSymptomatic.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsSymptomatic.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsSymptomatic.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumEndodonticsSymptomatic.Height = 0.2F;
			this.lblSumEndodonticsSymptomatic.HyperLink = null;
			this.lblSumEndodonticsSymptomatic.Left = 15.717F;
			this.lblSumEndodonticsSymptomatic.Name = "lblSumEndodonticsSymptomatic";
			this.lblSumEndodonticsSymptomatic.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumEndodonticsSymptomatic.Text = "";
			this.lblSumEndodonticsSymptomatic.Top = 0F;
			this.lblSumEndodonticsSymptomatic.Width = 1F;
			// 
			// lblSumSurgeryPostOpSymptom
			// 
			this.lblSumSurgeryPostOpSymptom.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryPostOpSymptom.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryPostOpSymptom.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryPostOpSymptom.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryPostOpSymptom.Height = 0.2F;
			this.lblSumSurgeryPostOpSymptom.HyperLink = null;
			this.lblSumSurgeryPostOpSymptom.Left = 16.717F;
			this.lblSumSurgeryPostOpSymptom.Name = "lblSumSurgeryPostOpSymptom";
			this.lblSumSurgeryPostOpSymptom.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumSurgeryPostOpSymptom.Text = "";
			this.lblSumSurgeryPostOpSymptom.Top = 0F;
			this.lblSumSurgeryPostOpSymptom.Width = 0.6569996F;
			// 
			// lblSumSurgeryParesthesia
			// 
			this.lblSumSurgeryParesthesia.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryParesthesia.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryParesthesia.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryParesthesia.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumSurgeryParesthesia.Height = 0.2F;
			this.lblSumSurgeryParesthesia.HyperLink = null;
			this.lblSumSurgeryParesthesia.Left = 17.374F;
			this.lblSumSurgeryParesthesia.Name = "lblSumSurgeryParesthesia";
			this.lblSumSurgeryParesthesia.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumSurgeryParesthesia.Text = "";
			this.lblSumSurgeryParesthesia.Top = 0F;
			this.lblSumSurgeryParesthesia.Width = 0.7290001F;
			// 
			// lblSumXrayLostRadiograph
			// 
			this.lblSumXrayLostRadiograph.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayLostRadiograph.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayLostRadiograph.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayLostRadiograph.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayLostRadiograph.Height = 0.2F;
			this.lblSumXrayLostRadiograph.HyperLink = null;
			this.lblSumXrayLostRadiograph.Left = 18.103F;
			this.lblSumXrayLostRadiograph.Name = "lblSumXrayLostRadiograph";
			this.lblSumXrayLostRadiograph.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumXrayLostRadiograph.Text = "";
			this.lblSumXrayLostRadiograph.Top = 0F;
			this.lblSumXrayLostRadiograph.Width = 0.7810001F;
			// 
			// lblSumXrayIo
			// 
			this.lblSumXrayIo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayIo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayIo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayIo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayIo.Height = 0.2F;
			this.lblSumXrayIo.HyperLink = null;
			this.lblSumXrayIo.Left = 18.884F;
			this.lblSumXrayIo.Name = "lblSumXrayIo";
			this.lblSumXrayIo.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumXrayIo.Text = "";
			this.lblSumXrayIo.Top = 0F;
			this.lblSumXrayIo.Width = 0.3700009F;
			// 
			// lblSumXrayOpg
			// 
			this.lblSumXrayOpg.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayOpg.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayOpg.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayOpg.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayOpg.Height = 0.2F;
			this.lblSumXrayOpg.HyperLink = null;
			this.lblSumXrayOpg.Left = 19.254F;
			this.lblSumXrayOpg.Name = "lblSumXrayOpg";
			this.lblSumXrayOpg.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumXrayOpg.Text = "";
			this.lblSumXrayOpg.Top = 0F;
			this.lblSumXrayOpg.Width = 0.3700008F;
			// 
			// lblSumXrayCbct
			// 
			this.lblSumXrayCbct.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayCbct.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayCbct.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayCbct.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumXrayCbct.Height = 0.2F;
			this.lblSumXrayCbct.HyperLink = null;
			this.lblSumXrayCbct.Left = 19.624F;
			this.lblSumXrayCbct.Name = "lblSumXrayCbct";
			this.lblSumXrayCbct.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumXrayCbct.Text = "";
			this.lblSumXrayCbct.Top = 0F;
			this.lblSumXrayCbct.Width = 0.3700008F;
			// 
			// lblSumOrthodonticsCaries
			// 
			this.lblSumOrthodonticsCaries.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsCaries.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsCaries.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsCaries.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsCaries.Height = 0.2F;
			this.lblSumOrthodonticsCaries.HyperLink = null;
			this.lblSumOrthodonticsCaries.Left = 19.994F;
			this.lblSumOrthodonticsCaries.Name = "lblSumOrthodonticsCaries";
			this.lblSumOrthodonticsCaries.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumOrthodonticsCaries.Text = "";
			this.lblSumOrthodonticsCaries.Top = 0F;
			this.lblSumOrthodonticsCaries.Width = 0.4790001F;
			// 
			// lblSumOrthodonticsRootResorption
			// 
			this.lblSumOrthodonticsRootResorption.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsRootResorption.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsRootResorption.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsRootResorption.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsRootResorption.Height = 0.2F;
			this.lblSumOrthodonticsRootResorption.HyperLink = null;
			this.lblSumOrthodonticsRootResorption.Left = 21.171F;
			this.lblSumOrthodonticsRootResorption.Name = "lblSumOrthodonticsRootResorption";
			this.lblSumOrthodonticsRootResorption.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumOrthodonticsRootResorption.Text = "";
			this.lblSumOrthodonticsRootResorption.Top = 0F;
			this.lblSumOrthodonticsRootResorption.Width = 0.698F;
			// 
			// lblSumPedodontics
			// 
			this.lblSumPedodontics.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPedodontics.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPedodontics.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPedodontics.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPedodontics.Height = 0.2F;
			this.lblSumPedodontics.HyperLink = null;
			this.lblSumPedodontics.Left = 21.869F;
			this.lblSumPedodontics.Name = "lblSumPedodontics";
			this.lblSumPedodontics.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumPedodontics.Text = "";
			this.lblSumPedodontics.Top = 0F;
			this.lblSumPedodontics.Width = 0.75F;
			// 
			// lblSumItBackUp
			// 
			this.lblSumItBackUp.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItBackUp.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItBackUp.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItBackUp.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItBackUp.Height = 0.2F;
			this.lblSumItBackUp.HyperLink = null;
			this.lblSumItBackUp.Left = 22.619F;
			this.lblSumItBackUp.Name = "lblSumItBackUp";
			this.lblSumItBackUp.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumItBackUp.Text = "";
			this.lblSumItBackUp.Top = 0F;
			this.lblSumItBackUp.Width = 0.5F;
			// 
			// lblSumItInfringementPrivacy
			// 
			this.lblSumItInfringementPrivacy.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItInfringementPrivacy.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItInfringementPrivacy.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItInfringementPrivacy.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItInfringementPrivacy.Height = 0.2F;
			this.lblSumItInfringementPrivacy.HyperLink = null;
			this.lblSumItInfringementPrivacy.Left = 23.119F;
			this.lblSumItInfringementPrivacy.Name = "lblSumItInfringementPrivacy";
			this.lblSumItInfringementPrivacy.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumItInfringementPrivacy.Text = "";
			this.lblSumItInfringementPrivacy.Top = 0F;
			this.lblSumItInfringementPrivacy.Width = 0.7709999F;
			// 
			// lblSumItSystemOutOfOrder
			// 
			this.lblSumItSystemOutOfOrder.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItSystemOutOfOrder.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItSystemOutOfOrder.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItSystemOutOfOrder.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumItSystemOutOfOrder.Height = 0.2F;
			this.lblSumItSystemOutOfOrder.HyperLink = null;
			this.lblSumItSystemOutOfOrder.Left = 23.89F;
			this.lblSumItSystemOutOfOrder.Name = "lblSumItSystemOutOfOrder";
			this.lblSumItSystemOutOfOrder.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumItSystemOutOfOrder.Text = "";
			this.lblSumItSystemOutOfOrder.Top = 0F;
			this.lblSumItSystemOutOfOrder.Width = 0.7709999F;
			// 
			// lblSumCustomercareNew
			// 
			this.lblSumCustomercareNew.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareNew.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareNew.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareNew.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareNew.Height = 0.2F;
			this.lblSumCustomercareNew.HyperLink = null;
			this.lblSumCustomercareNew.Left = 24.661F;
			this.lblSumCustomercareNew.Name = "lblSumCustomercareNew";
			this.lblSumCustomercareNew.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumCustomercareNew.Text = "";
			this.lblSumCustomercareNew.Top = 0F;
			this.lblSumCustomercareNew.Width = 0.7399998F;
			// 
			// lblSumCustomercareAudit
			// 
			this.lblSumCustomercareAudit.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareAudit.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareAudit.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareAudit.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareAudit.Height = 0.2F;
			this.lblSumCustomercareAudit.HyperLink = null;
			this.lblSumCustomercareAudit.Left = 25.401F;
			this.lblSumCustomercareAudit.Name = "lblSumCustomercareAudit";
			this.lblSumCustomercareAudit.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumCustomercareAudit.Text = "";
			this.lblSumCustomercareAudit.Top = 0F;
			this.lblSumCustomercareAudit.Width = 0.7399998F;
			// 
			// lblSumCustomercareCalculations
			// 
			this.lblSumCustomercareCalculations.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareCalculations.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareCalculations.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareCalculations.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareCalculations.Height = 0.2F;
			this.lblSumCustomercareCalculations.HyperLink = null;
			this.lblSumCustomercareCalculations.Left = 26.151F;
			this.lblSumCustomercareCalculations.Name = "lblSumCustomercareCalculations";
			this.lblSumCustomercareCalculations.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumCustomercareCalculations.Text = "";
			this.lblSumCustomercareCalculations.Top = 0F;
			this.lblSumCustomercareCalculations.Width = 0.677F;
			// 
			// lblSumCustomercareDissatisfaction
			// 
			this.lblSumCustomercareDissatisfaction.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareDissatisfaction.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareDissatisfaction.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareDissatisfaction.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumCustomercareDissatisfaction.Height = 0.2F;
			this.lblSumCustomercareDissatisfaction.HyperLink = null;
			this.lblSumCustomercareDissatisfaction.Left = 26.828F;
			this.lblSumCustomercareDissatisfaction.Name = "lblSumCustomercareDissatisfaction";
			this.lblSumCustomercareDissatisfaction.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumCustomercareDissatisfaction.Text = "";
			this.lblSumCustomercareDissatisfaction.Top = 0F;
			this.lblSumCustomercareDissatisfaction.Width = 0.7080002F;
			// 
			// lblSumOther
			// 
			this.lblSumOther.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOther.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOther.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOther.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOther.Height = 0.2F;
			this.lblSumOther.HyperLink = null;
			this.lblSumOther.Left = 27.536F;
			this.lblSumOther.Name = "lblSumOther";
			this.lblSumOther.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumOther.Text = "";
			this.lblSumOther.Top = 0F;
			this.lblSumOther.Width = 1.5F;
			// 
			// lblSumPatientCustomerNo
			// 
			this.lblSumPatientCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumPatientCustomerNo.Height = 0.2F;
			this.lblSumPatientCustomerNo.HyperLink = null;
			this.lblSumPatientCustomerNo.Left = 0F;
			this.lblSumPatientCustomerNo.Name = "lblSumPatientCustomerNo";
			this.lblSumPatientCustomerNo.Style = "background-color: Yellow; font-size: 9pt; font-weight: bold";
			this.lblSumPatientCustomerNo.Text = "Sum";
			this.lblSumPatientCustomerNo.Top = 0F;
			this.lblSumPatientCustomerNo.Width = 0.7F;
			// 
			// lblSumProstheticsProvisorium
			// 
			this.lblSumProstheticsProvisorium.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsProvisorium.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsProvisorium.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsProvisorium.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsProvisorium.Height = 0.2F;
			this.lblSumProstheticsProvisorium.HyperLink = null;
			this.lblSumProstheticsProvisorium.Left = 10.58F;
			this.lblSumProstheticsProvisorium.Name = "lblSumProstheticsProvisorium";
			this.lblSumProstheticsProvisorium.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsProvisorium.Text = "";
			this.lblSumProstheticsProvisorium.Top = 0F;
			this.lblSumProstheticsProvisorium.Width = 0.7419996F;
			// 
			// lblSumProstheticsFitting
			// 
			this.lblSumProstheticsFitting.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFitting.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFitting.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFitting.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumProstheticsFitting.Height = 0.2F;
			this.lblSumProstheticsFitting.HyperLink = null;
			this.lblSumProstheticsFitting.Left = 9.976001F;
			this.lblSumProstheticsFitting.Name = "lblSumProstheticsFitting";
			this.lblSumProstheticsFitting.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumProstheticsFitting.Text = "";
			this.lblSumProstheticsFitting.Top = 0F;
			this.lblSumProstheticsFitting.Width = 0.6040001F;
			// 
			// lblSumOrthodonticsPulpaNecrosis
			// 
			this.lblSumOrthodonticsPulpaNecrosis.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsPulpaNecrosis.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsPulpaNecrosis.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsPulpaNecrosis.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
			this.lblSumOrthodonticsPulpaNecrosis.Height = 0.2F;
			this.lblSumOrthodonticsPulpaNecrosis.HyperLink = null;
			this.lblSumOrthodonticsPulpaNecrosis.Left = 20.473F;
			this.lblSumOrthodonticsPulpaNecrosis.Name = "lblSumOrthodonticsPulpaNecrosis";
			this.lblSumOrthodonticsPulpaNecrosis.Style = "background-color: Yellow; font-size: 9pt";
			this.lblSumOrthodonticsPulpaNecrosis.Text = "";
			this.lblSumOrthodonticsPulpaNecrosis.Top = 0F;
			this.lblSumOrthodonticsPulpaNecrosis.Width = 0.698F;
			// 
			// rptDeviationStatisticsIndividual
			// 
			this.MasterReport = false;
			this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Portrait;
			this.PageSettings.PaperHeight = 11F;
			this.PageSettings.PaperWidth = 8.5F;
			this.PrintWidth = 29.10375F;
			this.Sections.Add(this.reportHeader);
			this.Sections.Add(this.detail);
			this.Sections.Add(this.reportFooter);
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
			this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
			((System.ComponentModel.ISupportInitialize)(this.lblDeviationReport)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblDateIntervall)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtDateIntervall)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEmployeeBusinessEnterprise)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEmployeeBusinessEnterprise)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientCustomerNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientPersonalNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingDroppedFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingGrinding)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblFillingRemake)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsImpression)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsScan)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsDeliveryDentalLab)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsFitting)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblProstheticsProvisorium)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsInstrumentFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsPerforation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsCrownRootFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsProvisoriumDislodged)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsShortRootfilling)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsRootFillingExcess)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblEndodonticsSymptomatic)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSurgeryPostOpSymptom)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSurgeryParesthesia)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayLostRadiograph)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayIo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayOpg)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblXrayCbct)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsCaries)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsPulpaNecrosis)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOrthodonticsRootResorption)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblPedodontics)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItBackUp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItInfringementPrivacy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblItSystemOutOfOrder)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareNew)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareAudit)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareCalculations)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblCustomercareDissatisfaction)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblOther)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientPersonalNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingDroppedFractured)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingGrinding)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtFillingRemake)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsImpression)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsScan)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsDeliveryDentalLab)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsFitting)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtProstheticsProvisorium)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsInstrumentFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsPerforation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsCrownRootFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsShortRootfilling)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsRootFillingExcess)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsSymptomatic)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayOpg)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSurgeryParesthesia)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayLostRadiograph)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayIo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtSurgeryPostOpSymptom)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtXrayCbct)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsRootResorption)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtEndodonticsProvisoriumDislodged)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOther)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItInfringementPrivacy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItSystemOutOfOrder)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareNew)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareAudit)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareCalculations)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtCustomercareDissatisfaction)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtItBackUp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPatientCustomerNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsCaries)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtPedodontics)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.txtOrthodonticsPulpaNecrosis)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientPersonalNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientName)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingDroppedFractured)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingGrinding)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumFillingRemake)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsImpression)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsScan)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsHypersensibilityPercussion)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsDeliveryDentalLab)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsInstrumentFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsPerforation)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsCrownRootFracture)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsProvisoriumDislodged)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsShortRootfilling)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsRootFillingExcess)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumEndodonticsSymptomatic)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumSurgeryPostOpSymptom)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumSurgeryParesthesia)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayLostRadiograph)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayIo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayOpg)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumXrayCbct)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsCaries)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsRootResorption)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPedodontics)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItBackUp)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItInfringementPrivacy)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumItSystemOutOfOrder)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareNew)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareAudit)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareCalculations)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumCustomercareDissatisfaction)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOther)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumPatientCustomerNo)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsProvisorium)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumProstheticsFitting)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this.lblSumOrthodonticsPulpaNecrosis)).EndInit();
			((System.ComponentModel.ISupportInitialize)(this)).EndInit();
			
		}
	}
}
