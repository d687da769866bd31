using System;
using System.Data;
using OPUS.DataAccess.General;


namespace OPUS.DataAccess.Internal
{
	/// <summary>
	/// Entry point that sends each table of a DataSet to its own modifier, each carrying the
	/// caller's LoginInfo.
	/// </summary>
	public class Facade : Base
	{
		#region BusinessInt

		public virtual DataSet UpdateDynamicBusinessInt(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				BusinessModifier businessModifier = new BusinessModifier();
				businessModifier.LoginInfo = this.LoginInfo;
				
				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("BusinessInt") && updatedDataSet.Tables["BusinessInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
				    updatedDataSet = businessModifier.UpdateBusinessToSource(updatedDataSet);
				}			
			}
			return updatedDataSet;				
		}
		#endregion

		#region EmployeeInt


		public virtual DataSet UpdateDynamicEmployeeInt(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				EmployeeModifier modifier = new EmployeeModifier();
				modifier.LoginInfo = this.LoginInfo;
				
				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("EmployeeInt") && updatedDataSet.Tables["EmployeeInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifier.UpdateEmployeeToSource(updatedDataSet);
				}			
			}
			return updatedDataSet;		
		}

		#endregion

		#region LicenseProfileInt

		/// <summary>
		/// Saves the whole profile tree from one DataSet. The profile row is saved first so that
		/// companies, permissions, employees and registry settings rows that point to it see its
		/// database key.
		/// </summary>
		public virtual DataSet UpdateDynamicLicenseProfile(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				RegSettingModifier regSettingModifier = new RegSettingModifier();
				regSettingModifier.LoginInfo = this.LoginInfo;
				PermissionModifier modifierPerm = new PermissionModifier();
				modifierPerm.LoginInfo = this.LoginInfo;
				LicenseProfileModifier modifier = new LicenseProfileModifier();
				modifier.LoginInfo = this.LoginInfo;
				EmployeeModifier modifierEmp = new EmployeeModifier();
				modifierEmp.LoginInfo = this.LoginInfo;
				BusinessModifier modifierBus = new BusinessModifier();
				modifierBus.LoginInfo = this.LoginInfo;

				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("LicenseProfileInt") && updatedDataSet.Tables["LicenseProfileInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifier.UpdateLicenseProfileToSource(updatedDataSet);
				}	
				if (updatedDataSet.Tables.Contains("BusinessInt") && updatedDataSet.Tables["BusinessInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifierBus.UpdateBusinessToSource(updatedDataSet);
				}	
				if (updatedDataSet.Tables.Contains("PermissionInt") && updatedDataSet.Tables["PermissionInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifierPerm.UpdatePermissionToSource(updatedDataSet);
				}
				if (updatedDataSet.Tables.Contains("EmployeeInt") && updatedDataSet.Tables["EmployeeInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifierEmp.UpdateEmployeeToSource(updatedDataSet);
				}
				if (updatedDataSet.Tables.Contains("RegSettingInt") && updatedDataSet.Tables["RegSettingInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = regSettingModifier.UpdateRegSettingToSource(updatedDataSet);
				}
			}
			return updatedDataSet;		
		}
		#endregion

		#region UpdateDynamicAndGenerateXml
		public virtual DataSet UpdateDynamicAndGenerateXml(DataSet updatedDataSet, int userID, string notes) 
		{
			
			// Assumes a LicenseProfileInt table exists; only a null DataSet is checked here, and
			// only the first profile row gets a new code and a snapshot.
			if (updatedDataSet != null && updatedDataSet.Tables["LicenseProfileInt"].Rows.Count != 0 )
			{
				//Replace current profile's License Code with a new one when Applying to Registry
				updatedDataSet.Tables["LicenseProfileInt"].Rows[0]["LicenseCode"] = Guid.NewGuid();
				// Runs before the snapshot so the XML and the LicenseProfileIntID hold the values
				// saved to the database rather than the temporary negative ids.
				UpdateDynamicLicenseProfile(updatedDataSet);
                
				LicenseProfileXmlModifier licenseProfileXmlModfier = new LicenseProfileXmlModifier();
				licenseProfileXmlModfier.LoginInfo = this.LoginInfo;

				LicenseProfileXmlDS licenseProfileXmlDs = new LicenseProfileXmlDS();

				// notes must not be null, because Length is read; an empty string is stored as a
				// null Notes value instead.
				if (notes.Length != 0)
				{
					licenseProfileXmlDs.LicenseProfileXMLInt.AddLicenseProfileXMLIntRow((int)updatedDataSet.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"],userID,DateTime.Now,notes,updatedDataSet.GetXml());
				}
				else
				{
					licenseProfileXmlDs.LicenseProfileXMLInt.AddLicenseProfileXMLIntRow((int)updatedDataSet.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"],userID,DateTime.Now,null,updatedDataSet.GetXml());
				}
				licenseProfileXmlModfier.UpdateLicenseProfileXmlToSource(licenseProfileXmlDs);						
							
				//Merge the Return table into the passed in dataset	for both the newly added rows and identity values for the updated rows.
				DataTable LicenseProfileXmlTable = licenseProfileXmlDs.Tables["LicenseProfileXMLInt"];			
				// The snapshot row is merged into the caller's DataSet after the save, so it
				// carries its database id; AcceptChanges then marks every row as unchanged.
				updatedDataSet.Merge(LicenseProfileXmlTable);
				updatedDataSet.AcceptChanges();
			}
			return updatedDataSet;		
		}
		#endregion

		#region LicenseProfileXmlInt Dynamic


		public virtual DataSet UpdateLicenseProfileXml(DataSet updatedDataSet) 
		{
			// The table name is matched exactly here and a missing table or null DataSet throws,
			// unlike the Dynamic variant below.
			if (updatedDataSet.Tables["LicenseProfileXMLInt"].Rows.Count > 0)
			{
				LicenseProfileXmlModifier modifier = new LicenseProfileXmlModifier();
				modifier.LoginInfo = this.LoginInfo;

				updatedDataSet = modifier.UpdateLicenseProfileXmlToSource(updatedDataSet);
				updatedDataSet.AcceptChanges();
			}
			return updatedDataSet;		
		}


		public virtual DataSet UpdateDynamicLicenseProfileXml(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				LicenseProfileXmlModifier modifier = new LicenseProfileXmlModifier();
				modifier.LoginInfo = this.LoginInfo;

				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("LicenseProfileXmlInt") && updatedDataSet.Tables["LicenseProfileXmlInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifier.UpdateLicenseProfileXmlToSource(updatedDataSet);
				}				
			}
			return updatedDataSet;		
		}
		#endregion

		#region PermissionInt

		public virtual DataSet UpdateDynamicPermissionInt(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				PermissionModifier modifier = new PermissionModifier();
				modifier.LoginInfo = this.LoginInfo;

				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("PermissionInt") && updatedDataSet.Tables["PermissionInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifier.UpdatePermissionToSource(updatedDataSet);
				}				
			}
			return updatedDataSet;		
		}
		#endregion

		#region RegSettingInt
		public virtual DataSet UpdateDynamicRegSetting(DataSet updatedDataSet) 
		{
			if (updatedDataSet != null)
			{
				RegSettingModifier modifier = new RegSettingModifier();
				modifier.LoginInfo = this.LoginInfo;

				//check to see if the datasetToUpdate contains any of the tables
				if (updatedDataSet.Tables.Contains("RegSettingInt") && updatedDataSet.Tables["RegSettingInt"].Rows.Count > 0)
				{
					//if it has any information in any of the tables, call the modifier to update the database
					updatedDataSet = modifier.UpdateRegSettingToSource(updatedDataSet);
				}				
			}
			return updatedDataSet;		
		}
		#endregion
	}
}
