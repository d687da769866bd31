// steps of OpusUpdate.7.3 that wait for what stands nowhere: Setting, Supply.SpecialFunctionUpdateSocialInsurance, eSpecialFunctionUpdateOption.UpdateExistingSocialInsuranceInformation (special functions whose callers do not tell what they copy; enum numbers that go into the database and are not invented)
using System;
using System.Collections;
using System.Data;
using System.Text;
using OPUS.DataAccess.General;
using OPUS.DataAccess.Main;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusUpdate
    {
		[OpusDB(1562, OpusAppVer.Opus62, 1562, OPUS.Main.OpusBuild.General)]
		public void Update1562() {
			//01 RegPhone	
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneClinic, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneReception, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneAfternoon, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneEvening, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneMornings, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneCleaning, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneDentistSR, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneTimeDesk, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneDentist, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.RegPhoneCallBack, true);
			//02 RegAppointment
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancels, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentMissedDeadline, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelList, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelComment, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelDaySave, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelledList, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentWarnNoAutoAtCancel, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentPatientEdit, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentPatientNotes, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentBackgroundDays, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.AppointmentCancelLabel, true);

			DM.CreateSP("GetRegSettingGroup");

		}

		[OpusDB(1550, OpusAppVer.Opus62, 1550, OPUS.Main.OpusBuild.General)]
		public void Update1550() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ECGVisibilityLimit, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HPIVisibilityLimit, true);
		}

		[OpusDB(1549, OpusAppVer.Opus62, 1549, OPUS.Main.OpusBuild.General)]
		public void Update1549() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ThursdaysCloseTime, true);
		}

		[OpusDB(1539, OpusAppVer.Opus62, 1539, OPUS.Main.OpusBuild.General)]
		public void Update1539() {
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaOrganizationNumber, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaPaymentNumber, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaProduktionsEnhet, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaTestFarm, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansSkyddsorgNummer, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansVardenhetsID, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansPatienthandlareID, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.HalsansEgenuppdrag, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ScandiaVersion, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanOrgNr, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanLevId, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanLevNamn, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanIT_LevId, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanIT_LevNamn, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.ForsakringskassanFelHanterare, true);
		}

		[OpusDB(1534, OpusAppVer.Opus62, 1534, OPUS.Main.OpusBuild.General)]
		public void Update1534() {
			// Each UpdatePreDefValue call registers or refreshes one predefined row, here a
			// Setting or a PermissionEntity entry, chosen by the enum's integer value.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)Setting.PaymentNr, true);
		}

		[OpusDB(1529, OpusAppVer.Opus62, 1529, OPUS.Main.OpusBuild.General)]
		public void Update1529() {
			// The Supply object uses the same login and database culture as this update session.
			// It then refreshes the social insurance data that already exists.
			Supply sSupply = new Supply(MSSQLDM.LoginInfo.DBCulture);
			sSupply.LoginInfo = MSSQLDM.LoginInfo;
			sSupply.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.UpdateExistingSocialInsuranceInformation);            
		}
    }
}
