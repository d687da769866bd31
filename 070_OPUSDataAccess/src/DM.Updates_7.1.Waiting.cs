// steps of DM.Updates_7.1 that wait for what stands nowhere: SettingID, Entity.Resource, EntityGroup.PacsPermissions, PermissionType.Economy (numbers that go into the database), Supply.SpecialFunction* with eSpecialFunctionUpdateOption.redundantUpdate
using System;
using System.Linq;
using System.Text;
using System.Windows.Forms;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {
		[OpusDB(2176, OpusAppVer.Opus71, 2176, OPUS.Main.OpusBuild.General)]
		public void Update2176()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.User_PKI_Support, true);

			// Add column to User table
			if (!DM.ObjectExist(ObjectType.Column, "User", "UsePKILogin")) {
				DM.CreateField("User", "UsePKILogin");
			}

			// Add column to ExternalUser table
			if (!DM.ObjectExist(ObjectType.Column, "ExternalUser", "PKIData")) {
				DM.CreateField("ExternalUser", "PKIData");
			}

			// Create procedures
			DM.CreateSP("SelectUserList");
			// Created after the new columns exist.
			DM.CreateSP("SelectExternalUserByUserName");
			DM.CreateSP("SelectUserByUsername");
		}
		[OpusDB(2177, OpusAppVer.Opus71, 2177, OPUS.Main.OpusBuild.General)]
		public void Update2177()
		{
			// The column is added before the permission entity is registered.
			if (!DM.ObjectExist(ObjectType.Column, "Resource", "Active")) {
				DM.CreateField("Resource", "Active");
			}

			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)OPUS.Main.Entity.Resource, true);
		}
		[OpusDB(2208, OpusAppVer.Opus71, 2208, OPUS.Main.OpusBuild.General)]
		public void Update2208()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.Grid_AllowFiltering, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.Grid_AllowGroupSummaryEdit, true);
		}
		[OpusDB(2216, OpusAppVer.Opus71, 2216, OPUS.Main.OpusBuild.General)]
		public void Update2216()
		{
			// Created only when missing. The two settings are registered in either case.
			if (!DM.ObjectExist(ObjectType.Table, "XRaySettings", "XRaySettings")) {
				DM.CreateTable("XRaySettings");
			}

			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.XRayDentCamServerURL, true);            
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.XRayDentCamServerPath, true);                        
		}
		[OpusDB(2219, OpusAppVer.Opus71, 2219, OPUS.Main.OpusBuild.General)]
		public void Update2219()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Administration, true);

			// Created only when missing. District is created before its link table.
			if (!DM.ObjectExist(ObjectType.Table, "District", "District")) {
				DM.CreateTable("District");
			}

			if (!DM.ObjectExist(ObjectType.Table, "lnkDistrictBusiness", "lnkDistrictBusiness")) {
				DM.CreateTable("lnkDistrictBusiness");
			}

			// The Economy permission type is registered before the permission rows are changed
			// below.
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionType"], (int)PermissionType.Economy, true);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Prisgrupp, false);
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["PermissionEntity"], (int)Entity.Prismatris, false);

			StringBuilder cmd = new StringBuilder();
			cmd.Append("UPDATE Permission \n");
			// OR sets the 512 bit and keeps every other bit. For example, 128 becomes 640 and 192
			// becomes 704. A row that already has 512 is unchanged, so running this again alters
			// nothing.
			cmd.Append("SET    Permission = ( Permission | 512 ) \n");
			// Only rows whose 128 bit is set get the extra bit. Rows without it, such as 0 or 64,
			// are left alone.
			cmd.Append("WHERE  ( Permission & 128 ) = 128 \n");
			cmd.Append("       AND PermissionEntity_ID IN ( 35, 99 ) ");

			this.MSSQLDM.ExecuteSQL(cmd.ToString());

			// Recreated after the District tables and the permission changes are in place.
			DM.CreateSP("SelectUserPermissionList");
			DM.CreateSP("SelectMainDataControlFiller");
		}
		[OpusDB(2232, OpusAppVer.Opus71, 2232, OPUS.Main.OpusBuild.General)]
		public void Update2232()
		{
			DM.UpdatePreDefValue(DM.DB.PreDefinedDataTables["Setting"], (int)SettingID.ScheduleModulePallet_ReBookInsteadOfUnbook, true);
		}
		[OpusDB(2253, OpusAppVer.Opus71, 2253, OPUS.Main.OpusBuild.General)]
		public void Update2253()
		{
			// The updater is built with the database culture and the same login info as this data
			// access object, so it works against the database being upgraded.
			Supply supplyUpdater = new Supply(this.MSSQLDM.LoginInfo.DBCulture);
			supplyUpdater.LoginInfo = this.MSSQLDM.LoginInfo;

			// Social insurance data is updated before planned/completed, matching the call order
			// here.
			supplyUpdater.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.redundantUpdate);
			supplyUpdater.SpecialFunctionUpdatePlannedCompleted(eSpecialFunctionUpdateOption.redundantUpdate);
		}
    }
}
