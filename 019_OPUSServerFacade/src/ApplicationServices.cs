/*
 * Applies an encrypted license profile to the application database. The profile bytes are read
 * from the first Application row, decrypted to XML and loaded into a LicenseDS whose employee and
 * business ids are first renumbered to temporary negative keys. CheckLicense then runs
 * CheckEmployee, CheckBusiness, CheckPermission and CheckRegSetting in that order on the same
 * LicenseDS. The employee and business steps save database rows and write the resulting ActorIDs
 * back into the profile, which the permission step needs because it matches rows by those ids.
 * Each data accessor property creates its object on first use and stamps the current LoginInfo on
 * it at every get.
 */
using System;
using System.Collections;

using System.Data;
using System.Diagnostics;

using System.IO;
using System.Runtime.Remoting.Messaging;
using System.Windows.Forms;
using System.Xml;
using System.Xml.Serialization;
using OPUS.DataAccess.Main;
using OPUS.Data.Main;

using OPUS.General;
using OPUS.Main;

namespace OPUS.Server.Facade
{
	internal class ApplicationServices : BaseServices
	{
		#region Declarations

		/// <summary>
		/// Backing fields for the lazily created accessors below; the property setters let a
		/// subclass or caller put in its own instance.
		/// </summary>
		private ApplicationFetcher _objDBApplicationFet;
		private BusinessFetcher _objDBBusinessFet;
		private EmployeeFetcher _objDBEmployeeFet;
		private EmployeeModifier _objDBEmployeeMod;
		private PermissionFetcher _objDBPermissionFet;
		private SettingFetcher _objDBSettingFet;
		private OPUS.DataAccess.Main.Facade _objFacade;

		#endregion Declarations

		#region Constructors

		public ApplicationServices()
		{
		}

		#endregion Constructors

		#region Properties

		/// <summary>
		/// Created once, but LoginInfo is reassigned on every get, so a LoginInfo set on this
		/// service after the facade was created still reaches it.
		/// </summary>
		protected virtual OPUS.DataAccess.Main.Facade objFacade
		{
			get
			{
				if (_objFacade == null)
				{
					_objFacade = new OPUS.DataAccess.Main.Facade();
				}
				_objFacade.LoginInfo = this.LoginInfo;
				return _objFacade;
			}
			set { _objFacade = value; }
		}

		protected virtual OPUS.DataAccess.Main.SettingFetcher objDBSettingFet
		{
			get
			{
				if (_objDBSettingFet == null)
				{
					_objDBSettingFet = new OPUS.DataAccess.Main.SettingFetcher();
				}
				// IniDataAccessor copies this.LoginInfo onto the accessor on every get, the same
				// pattern the other accessor properties use.
				IniDataAccessor(_objDBSettingFet);
				return _objDBSettingFet;
			}
			set { _objDBSettingFet = value; }
		}

		protected virtual PermissionFetcher objDBPermissionFetcher
		{
			get
			{
				if (_objDBPermissionFet == null)
				{
					_objDBPermissionFet = new PermissionFetcher();
				}
				IniDataAccessor(_objDBPermissionFet);
				return _objDBPermissionFet;
			}
			set { _objDBPermissionFet = value; }
		}

		protected virtual EmployeeFetcher objDBEmployeeFet
		{
			get
			{
				if (_objDBEmployeeFet == null)
				{
					_objDBEmployeeFet = new EmployeeFetcher();
				}
				IniDataAccessor(_objDBEmployeeFet);
				return _objDBEmployeeFet;
			}
			set { _objDBEmployeeFet = value; }
		}

		protected virtual EmployeeModifier objDBEmployeeMod
		{
			get
			{
				if (_objDBEmployeeMod == null)
				{
					_objDBEmployeeMod = new EmployeeModifier();
				}
				IniDataAccessor(_objDBEmployeeMod);
				return _objDBEmployeeMod;
			}
			set { _objDBEmployeeMod = value; }
		}

		protected virtual BusinessFetcher objDBBusinessFet
		{
			get
			{
				if (_objDBBusinessFet == null)
				{
					_objDBBusinessFet = new OPUS.DataAccess.Main.BusinessFetcher();
				}
				IniDataAccessor(_objDBBusinessFet);
				return _objDBBusinessFet;
			}
			set { _objDBBusinessFet = value; }
		}

		protected virtual ApplicationFetcher objDBApplicationFet
		{
			get
			{
				if (_objDBApplicationFet == null)
				{
					_objDBApplicationFet = new ApplicationFetcher();
				}
				IniDataAccessor(_objDBApplicationFet);
				return _objDBApplicationFet;
			}
			set { _objDBApplicationFet = value; }
		}

		#endregion Properties

		/// <summary>
		/// Throws OpusException when the profile blob is absent or empty, and XmlException from
		/// LoadXml when the decrypted text is not well-formed XML.
		/// </summary>
		public XmlDocument GetApplicationXmlDoc()
		{
			XmlDocument xmlDoc = new XmlDocument();
			byte[] encryptedXMLString = GetEncryptedApplicationXMLString();
			string decryptedXMLString = GetDecryptedXMLString(encryptedXMLString);
			xmlDoc.LoadXml(decryptedXMLString);
			return xmlDoc;
		}

		/// <summary>
		/// Reads the encrypted profile from the database and hands it to the overload below, which
		/// does the decryption and id renumbering.
		/// </summary>
		public LicenseDS GetLicenseProfileDataSet()
		{
			try
			{
				byte[] encryptedXmlString = GetEncryptedApplicationXMLString();
				return GetLicenseProfileDataSet(encryptedXmlString);
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// The bytes passed in are the encrypted profile, and they are decrypted here. The method
		/// returns a LicenseDS whose non-negative employee and business ids are replaced by
		/// negative placeholders, with permission references remapped to match.
		/// </summary>
		public LicenseDS GetLicenseProfileDataSet(byte[] decryptedXmlString)
		{
			try
			{
				OPUS.Data.Main.LicenseDS dsProfile = new OPUS.Data.Main.LicenseDS();
				string xmlProfileString = GetDecryptedXMLString(decryptedXmlString);
				// Plain text replacement on the whole XML so the names match the LicenseDS columns
				// before ReadXml; every occurrence of these substrings is replaced, not only
				// element names.
				xmlProfileString = xmlProfileString.Replace("EmployeeIntID", "EmployeeID");
				xmlProfileString = xmlProfileString.Replace("BusinessIntID", "BusinessID");
				// Constraints stay off while ids are rewritten; turning them back on before
				// returning validates the result and throws ConstraintException if the keys now
				// clash.
				dsProfile.EnforceConstraints = false;
				dsProfile.ReadXml(new XmlTextReader(new StringReader(xmlProfileString)));

				// Parallel lists: listBusiness[i] and listEmployee[i] hold the id as read from the
				// profile, and listBusinessInt[i] and listEmployeeInt[i] hold the id the same row
				// ended with.
				ArrayList listEmployee = new ArrayList();
				ArrayList listEmployeeInt = new ArrayList();
				ArrayList listBusiness = new ArrayList();
				ArrayList listBusinessInt = new ArrayList();

				//Busines
				int businessItNegativStart = -1;
				// The counter falls by one for every row, renumbered or not. Example: BusinessIDs
				// 5, -7, 9 become -1, -7, -3. A non-positive BusinessID later tells CheckBusiness
				// the row may still need inserting.
				foreach (OPUS.Data.Main.LicenseDS.BusinessIntRow row in dsProfile.BusinessInt)
				{
					listBusiness.Add(Convert.ToInt32(row["BusinessID"]));
					if ((int)row.BusinessID >= 0)
					{
						row["BusinessID"] = businessItNegativStart;
					}
					listBusinessInt.Add(Convert.ToInt32(row["BusinessID"]));
					businessItNegativStart--;
				}
				// Employee
				int employeeItNegativStart = -1;
				// Same renumbering for employees; CheckEmployee treats a non-positive EmployeeID
				// as not yet linked to a database actor.
				foreach (OPUS.Data.Main.LicenseDS.EmployeeIntRow row in dsProfile.EmployeeInt)
				{
					listEmployee.Add(Convert.ToInt32(row["EmployeeID"]));
					if ((int)row.EmployeeID >= 0)
					{
						row["EmployeeID"] = employeeItNegativStart;
					}
					listEmployeeInt.Add(Convert.ToInt32(row["EmployeeID"]));
					employeeItNegativStart--;
				}

				//Permission
				foreach (OPUS.Data.Main.LicenseDS.PermissionIntRow row in dsProfile.PermissionInt)
				{
					// A permission row refers to either an employee or a business; the business
					// reference is only examined when Employee_ID is DBNull.
					if (row["Employee_ID"] != System.DBNull.Value)
					{
						// When the stored value matches some EmployeeOPUSID but no longer matches
						// any EmployeeID, it is read as a license id and replaced by that row's
						// new negative EmployeeID; otherwise the parallel lists are consulted.
						DataRow[] dr1 = dsProfile.EmployeeInt.Select("EmployeeOPUSID = " + row["Employee_ID"]);
						DataRow[] dr2 = dsProfile.EmployeeInt.Select("EmployeeID = " + row["Employee_ID"]);
						if (dr1.Length > 0 && dr2.Length == 0)
							row["Employee_ID"] = dr1[0]["EmployeeID"];
						else
							for (int i = 0; i < listEmployeeInt.Count; i++)
							{
								if (listEmployee[i] == row["Employee_ID"])
									row["Employee_ID"] = listEmployeeInt[i];
							}
					}
					else if (row["Business_ID"] != System.DBNull.Value)
					{
						DataRow[] dr1 = dsProfile.BusinessInt.Select("BusinessOPUSID = " + row["Business_ID"]);
						DataRow[] dr2 = dsProfile.BusinessInt.Select("BusinessID = " + row["Business_ID"]);
						if (dr1.Length > 0 && dr2.Length == 0)
							row["Business_ID"] = dr1[0]["BusinessID"];
						else
							for (int i = 0; i < listBusinessInt.Count; i++)
							{
								if (listBusiness[i] == row["Business_ID"])
									row["Business_ID"] = listBusinessInt[i];
							}
					}
				}
				dsProfile.EnforceConstraints = true;
				return dsProfile;
			}
			catch
			{
				throw;
			}
		}

		/// <summary>
		/// Reads the LicenseProfile column of the first Application row. A missing row or a
		/// zero-length blob throws an OpusException of subtype UserLicenseException; a DBNull
		/// column fails the byte[] cast instead.
		/// </summary>
		private byte[] GetEncryptedApplicationXMLString()
		{
			byte[] encryptedXmlString = null;
			OPUS.Data.Main.ApplicationDS dsApplication = (OPUS.Data.Main.ApplicationDS)objDBApplicationFet.GetApplication(new OPUS.Data.Main.ApplicationDS());
			if (dsApplication != null && dsApplication.Application != null && dsApplication.Application.Rows.Count > 0)
			{
				encryptedXmlString = (byte[])dsApplication.Application.Rows[0]["LicenseProfile"];
				if (encryptedXmlString.Length == 0)
					throw new OpusException("UserLicense is missing", OpusExceptionType.Error, OpusExceptionSubType.UserLicenseException);
			}
			else
			{
				throw new OpusException("UserLicense is missing", OpusExceptionType.Error, OpusExceptionSubType.UserLicenseException);
			}

			return encryptedXmlString;
		}

		/// <summary>
		/// A new Cryptography instance is made per call; the decrypted text is returned as is.
		/// </summary>
		private string GetDecryptedXMLString(byte[] byteArr)
		{
			Cryptography crypto = new Cryptography();
			return crypto.DecryptToString(byteArr);
		}

	    /// <summary>
	    /// Reconciles the database with the license unless the major type is ServiceForMore and
	    /// overrideConditions is false, in which case only the SFM external services are added. It
	    /// returns true on success, and every failure path throws instead of returning false.
	    /// Non-Opus exceptions are rethrown wrapped in an OpusException.
	    /// </summary>
	    public bool CheckLicense(bool overrideConditions)
		{
			bool dbSuccess = false;
			try
			{
				// A separate ApplicationFetcher is created here instead of the cached property, so
				// LoginInfo is set on it directly.
				ApplicationFetcher dbApplication = new OPUS.DataAccess.Main.ApplicationFetcher();
				dbApplication.LoginInfo = this.LoginInfo;
				// Check which application that is running
				MajorApplicationType mat = dbApplication.GetDBMainApplicationType();
				// If sfm and not override, only update external services
				if (mat != MajorApplicationType.ServiceForMore || overrideConditions)
				{
					// Throws OpusException if the stored license blob is missing or empty.
					// dataTableChanges is captured before any AcceptChanges, and external services
					// are added only when BusinessInt has rows in Added state at that point.
					LicenseDS dsProfile = this.GetLicenseProfileDataSet();

					// Save changes
					DataTable dataTableChanges = dsProfile.Tables["BusinessInt"].GetChanges(DataRowState.Added);

					// Set database to minor version
					MinorApplicationType mit = dbApplication.GetDBMinorApplicationType(dsProfile);

					// Check employees and their permissions. If scheduler is running, employees aren't allowed to be changed
					if (mit != MinorApplicationType.Shop)
					{
						// Outside Shop mode, employees are fully reconciled. In Shop mode this
						// happens only with overrideConditions, and then without the pass that
						// deactivates employees missing from the license.
						this.CheckEmployee(dsProfile);
						dsProfile.AcceptChanges();
					}
					else if (overrideConditions)
					{
						this.CheckEmployee(dsProfile, EmployeeUpdate.Add | EmployeeUpdate.Update);
						dsProfile.AcceptChanges();
					}

					// Check businesses and their permissions
					this.CheckBusiness(dsProfile);
					dsProfile.AcceptChanges();

					// Check permissions
					this.CheckPermission(dsProfile);
					dsProfile.AcceptChanges();

					// Check regsettings
					this.CheckRegSetting(dsProfile);
					dsProfile.AcceptChanges();

					// If any new businesses was added (or possibly deleted), retreive basic services for music and home delivery
					if (dataTableChanges != null)
						objFacade.AddExternalServices();
				}
				else if (mat == MajorApplicationType.ServiceForMore)
				{
					// ServiceForMore without override: no license reconciliation at all, only the
					// SFM external services.
					objFacade.AddExternalServicesSFM();
				}

				dbSuccess = true;
			}
			catch (OpusException oex)
			{
				Trace.WriteLine("Exception: " + oex.Message);
				dbSuccess = false;
				throw oex;
			}
			catch (Exception ex)
			{
				Trace.WriteLine("Exception: " + ex.Message);
				dbSuccess = false;
				// The original exception is passed to the OpusException constructor along with its
				// message.
				throw new OpusException(ex.Message, OpusExceptionType.Error, ex);
			}
			return dbSuccess;
		}

		/// <summary>
		/// Full reconciliation: deactivate employees absent from the license, insert new ones and
		/// update existing ones.
		/// </summary>
		private void CheckEmployee(LicenseDS dataSet)
		{
			this.CheckEmployee(dataSet, EmployeeUpdate.Delete | EmployeeUpdate.Add | EmployeeUpdate.Update);
		}

		/// <summary>
		/// Initiate and update employee database information.
		/// </summary>
		/// <param name="dataSet"></param>
		/// <param name="employeeUpdate"></param>
		private void CheckEmployee(LicenseDS dataSet, EmployeeUpdate employeeUpdate)
		{
			// Every change is made in memory on this one DataSet of database employees. It is then
			// saved in two batches, added rows first and modified rows second, before the ids are
			// written back to the profile.
			DataSet dsEmplDynListTemp = this.objDBEmployeeFet.GetEmployeeDynamic(EmployeeDataSelection.Data);

			// Modify employees that are not in the license file
			if ((employeeUpdate & EmployeeUpdate.Delete) == EmployeeUpdate.Delete)
			{
				// Unmatched employees whose EmployeeType is neither "8" nor "9" are deactivated
				// and their EmployeeNo is zeroed. Matched ones hand their ActorID to the profile
				// row, making its EmployeeID positive, so the next loop treats them as existing. A
				// DBNull EmployeeLicenseID fails the int cast.
				foreach (DataRow drEl in dsEmplDynListTemp.Tables["Employee"].Rows)
				{
					// Only allow not fixed employees to be out of the license
					if (drEl["EmployeeType"].ToString() != "8" && drEl["EmployeeType"].ToString() != "9")
					{
						OPUS.Data.Main.LicenseDS.EmployeeIntRow[] drIntRows = (OPUS.Data.Main.LicenseDS.EmployeeIntRow[])dataSet.EmployeeInt.Select("EmployeeOPUSID = " + (int)drEl["EmployeeLicenseID"]);
						if (drIntRows.Length == 0)
						{
							drEl["Active"] = 0;
							drEl["ActiveLicense"] = 0;
							drEl["EmployeeNo"] = 0;
						}
						else
						{
							drIntRows[0].EmployeeID = (int)drEl["ActorID"];
						}
					}
					else
					{
						// Personal is allowed not fit into license, therefore set as inactive by license (don't change made by user in Opus)
						drEl["ActiveLicense"] = 0;
					}
				}
			}

			// Add new (and update)
			if ((employeeUpdate & EmployeeUpdate.Add) == EmployeeUpdate.Add || (employeeUpdate & EmployeeUpdate.Update) == EmployeeUpdate.Update)
			{
				foreach (OPUS.Data.Main.LicenseDS.EmployeeIntRow drInt in dataSet.EmployeeInt)
				{
					// Exists
					bool exists = false;
					// Without Delete, profile ids were not replaced by ActorIDs. A row therefore
					// counts as existing if its EmployeeID is a primary key in the database table
					// or its license id matches an EmployeeLicenseID. With Delete, exists stays
					// false and the EmployeeID sign alone decides.
					if ((employeeUpdate & EmployeeUpdate.Delete) != EmployeeUpdate.Delete)
					{
						// OpusId
						if (dsEmplDynListTemp.Tables["Employee"].Rows.Find(drInt.EmployeeID) != null)
						{
							exists = true;
						}
						// Licens-key
						if (!exists)
						{
							if (dsEmplDynListTemp.Tables["Employee"].Select("EmployeeLicenseID = " + drInt.EmployeeOPUSID).Length > 0)
							{
								exists = true;
							}
						}
					}

					// Insert case. Example: a profile row with EmployeeID -2 and EmployeeOPUSID 40
					// that matched nothing becomes a new database row with EmployeeLicenseID 40.
					if (drInt.EmployeeID <= 0 && !exists)
					{
						if ((employeeUpdate & EmployeeUpdate.Add) == EmployeeUpdate.Add && dsEmplDynListTemp.Tables["Employee"].Rows.Find(drInt.EmployeeID) == null)
						{
							DataRow drNew = dsEmplDynListTemp.Tables["Employee"].NewRow();

							// Insert
							drNew["EmployeeLicenseID"] = drInt.EmployeeOPUSID;

							if (!drInt.IsEmployeeNoNull())
							{
								drNew["EmployeeNo"] = drInt.EmployeeNo;
							}
							else
							{
								// Without an EmployeeNo in the profile, 1 is used unless the new
								// row's column default already supplied a value;
								// OptionalEmployeeNo then copies whichever value was set.
								if (drNew["EmployeeNo"] == System.DBNull.Value)
								{
									drNew["EmployeeNo"] = 1;
								}
							}
							drNew["OptionalEmployeeNo"] = drNew["EmployeeNo"];

							if (drInt.IsRegQuittedNull())
							{
								drNew["RegQuitted"] = System.DBNull.Value;
								drNew["ActiveLicense"] = 1;
							}
							else
							{
								drNew["RegQuitted"] = drInt.RegQuitted;
								drNew["Active"] = 0;
								drNew["ActiveLicense"] = 1;
							}

							// New are always set as false in A-supplying-B:
							drNew["AppDisplProvider"] = 0;
							drNew["AppDisplDuration"] = 0;
							drNew["ServicePermission"] = 0;

							drNew["EmployeeType"] = drInt.EmployeeType;
							drNew["Active"] = 1;
							drNew["Title"] = drInt.Title;
							drNew["FirstName"] = drInt.FirstName;
							drNew["LastName"] = drInt.LastName;

							// By default ConcurrentWebBookings is set to 1 for new rows
							drNew["ConcurrentWebBookingsProvider"] = 1;
							drNew["ConcurrentWebBookingsResource"] = 1;

							dsEmplDynListTemp.Tables["Employee"].Rows.Add(drNew);
						}
					}
					else if ((employeeUpdate & EmployeeUpdate.Update) == EmployeeUpdate.Update)
					{
						// With Delete, the database row is found by primary key, since the delete
						// pass already stored the ActorID in EmployeeID; otherwise it takes the
						// first row whose EmployeeLicenseID matches. The row is rewritten when its
						// CheckSum differs, or when it is still Active while the profile carries
						// RegQuitted, and that case sets Active to 0.
						DataRow drOld;
						if ((employeeUpdate & EmployeeUpdate.Delete) != EmployeeUpdate.Delete)
						{
							drOld = dsEmplDynListTemp.Tables["Employee"].Select("EmployeeLicenseID = " + drInt.EmployeeOPUSID)[0];
						}
						else
						{
							drOld = dsEmplDynListTemp.Tables["Employee"].Rows.Find(drInt.EmployeeID);
						}
						// Update. If values in opus and license-file are exactly the same, don't process any modification, because values altered in opus can then not be overwritten
						if ((int)drOld["CheckSum"] != drInt.CheckSum || ((bool)drOld["Active"] && !drInt.IsRegQuittedNull()))
						{
							// Update
							drOld["EmployeeLicenseID"] = drInt.EmployeeOPUSID;
							if (!drInt.IsEmployeeNoNull())
							{
								drOld["EmployeeNo"] = drInt.EmployeeNo;
							}
							else
							{
								if (drOld["EmployeeNo"] == System.DBNull.Value)
								{
									drOld["EmployeeNo"] = 1;
								}
							}

							if (drInt.IsRegQuittedNull())
							{
								drOld["RegQuitted"] = System.DBNull.Value;
							}
							else
							{
								drOld["RegQuitted"] = drInt.RegQuitted;
								drOld["Active"] = 0;
							}
							drOld["EmployeeType"] = drInt.EmployeeType;
							drOld["Title"] = drInt.Title;
							drOld["FirstName"] = drInt.FirstName;
							drOld["LastName"] = drInt.LastName;
							drOld["CheckSum"] = drInt.CheckSum;
						}
						// Whether or not the checksum matched, every employee present in the
						// profile is marked active for license.
						if (!(bool)drOld["ActiveLicense"])
						{
							drOld["ActiveLicense"] = 1;
						}
					}
				}
			}

			// GetChanges returns copies, and Merge folds the DataSets passed to the facade back
			// into the working set. This lets the write-back loop below read ActorID from those
			// rows.
			DataSet dsEmplDynListAdd = dsEmplDynListTemp.GetChanges(DataRowState.Added);
			DataSet dsEmplDynListUpdate = dsEmplDynListTemp.GetChanges(DataRowState.Modified);

			if (dsEmplDynListAdd != null)
			{
				// Add changes to ApplicationDataBase
				objFacade.UpdateDynamicEmployee(dsEmplDynListAdd);
				dsEmplDynListTemp.Merge(dsEmplDynListAdd);

				OPUS.DataAccess.Scheduler.ResourceModifier objDBResourceMod = new OPUS.DataAccess.Scheduler.ResourceModifier();
				objDBResourceMod.LoginInfo = LoginInfo;

				OPUS.DataAccess.Main.EmployeeModifier objDBEmployeeMod = new OPUS.DataAccess.Main.EmployeeModifier();
				objDBEmployeeMod.LoginInfo = LoginInfo;
				// Each inserted employee also gets a scheduler resource and a customer number
				// range, both keyed by its ActorID and EmployeeNo parsed from their string form.
				foreach (DataRow drNew in dsEmplDynListAdd.Tables["Employee"].Rows)
				{
					objDBResourceMod.CreateResourceForNewEmployee(int.Parse(drNew["ActorID"].ToString()), int.Parse(drNew["EmployeeNo"].ToString()));
					objDBEmployeeMod.CreateCustomerNoRangeForNewEmployee(int.Parse(drNew["ActorID"].ToString()), int.Parse(drNew["EmployeeNo"].ToString()));
				}
			}
			if (dsEmplDynListUpdate != null)
			{
				// Add changes to ApplicationDataBase
				objFacade.UpdateDynamicEmployee(dsEmplDynListUpdate);
				dsEmplDynListTemp.Merge(dsEmplDynListUpdate);
			}

			// Update ids in profile-file
			dataSet.EnforceConstraints = false;
			// Each database employee's ActorID replaces the temporary id in the profile, first in
			// permission rows and then in the EmployeeInt row with the same license id.
			// Permissions go first because they find their EmployeeInt row by its current
			// EmployeeID. Example: profile employee -1 with license id 40, a permission with
			// Employee_ID -1, and a database ActorID of 17 for license id 40 turn both ids into
			// 17.
			foreach (DataRow drEmpl in dsEmplDynListTemp.Tables["Employee"].Rows)
			{
				// Update employee_id in permission
				foreach (OPUS.Data.Main.LicenseDS.PermissionIntRow drIntPerm in dataSet.PermissionInt)
				{
					if (drIntPerm["Employee_ID"] != System.DBNull.Value)
					{
						OPUS.Data.Main.LicenseDS.EmployeeIntRow[] drIntRows = (OPUS.Data.Main.LicenseDS.EmployeeIntRow[])dataSet.EmployeeInt.Select("EmployeeID = " + drIntPerm.Employee_ID);
						if (drIntRows.Length != 0 && drIntRows[0]["EmployeeOpusID"].ToString() == drEmpl["EmployeeLicenseID"].ToString())
						{
							drIntPerm.Employee_ID = (int)drEmpl["ActorID"];
						}
					}
				}
				// Update employee_id
				OPUS.Data.Main.LicenseDS.EmployeeIntRow[] drIntRow2 = (OPUS.Data.Main.LicenseDS.EmployeeIntRow[])dataSet.EmployeeInt.Select("EmployeeOpusID = " + drEmpl["EmployeeLicenseID"]);
				if (drIntRow2.Length != 0)
				{
					drIntRow2[0].EmployeeID = (int)drEmpl["ActorID"];
				}
			}
			dataSet.EnforceConstraints = true;
		}

		/// <summary>
		/// Same reconciliation as CheckEmployee, always with all three actions: businesses missing
		/// from the license are deactivated, matched ones pass their ActorID into the profile, new
		/// ones are inserted with fixed defaults, and a changed CheckSum updates CompanyName.
		/// </summary>
		private void CheckBusiness(LicenseDS dataSet)
		{
			DataSet dsBusDynListTemp = objDBBusinessFet.GetBusinessList();
			// Modify businesses that are not in the license file

			foreach (DataRow drBus in dsBusDynListTemp.Tables["Business"].Rows)
			{
				// The int cast fails on a DBNull BusinessLicenseID. A match writes a positive
				// ActorID into BusinessID, so the next loop updates the row instead of inserting
				// it.
				OPUS.Data.Main.LicenseDS.BusinessIntRow[] drIntRows = (OPUS.Data.Main.LicenseDS.BusinessIntRow[])dataSet.BusinessInt.Select("BusinessOPUSID = " + (int)drBus["BusinessLicenseID"]);
				if (drIntRows.Length == 0)
				{
					drBus["Active"] = 0;
					drBus["ActiveLicense"] = 0;
				}
				else
				{
					drIntRows[0].BusinessID = (int)drBus["ActorID"];
				}
			}

			// Add or update new business
			foreach (OPUS.Data.Main.LicenseDS.BusinessIntRow drInt in dataSet.BusinessInt)
			{
				// A non-positive BusinessID that is not a primary key in the database table means
				// the license business has no database row yet.
				if (drInt.BusinessID <= 0 && dsBusDynListTemp.Tables["Business"].Rows.Find(drInt.BusinessID) == null)
				{
					DataRow drNew = dsBusDynListTemp.Tables["Business"].NewRow();

					// Insert
					drNew["BusinessLicenseID"] = drInt.BusinessOPUSID;
					drNew["CompanyName"] = drInt.BusinessName;
					drNew["Active"] = 1;
					drNew["ActiveLicense"] = 1;
					drNew["RegistratedCompany"] = 0;
					drNew["UseOCR"] = 0;
					drNew["PatDealsWithDentInc"] = 0;
					drNew["ReminderFee"] = 0;
					drNew["useEnterpriseEcoSettings"] = 0;
					drNew["UseCompanySpecificReportTexts"] = 0;
					dsBusDynListTemp.Tables["Business"].Rows.Add(drNew);
				}
				else
				{
					// Update
					DataRow drOld;

					// Update case: the row is found by ActorID as primary key. A DBNull or false
					// ActiveLicense is set to 1, and CompanyName is rewritten only when the
					// checksums differ.
					drOld = dsBusDynListTemp.Tables["Business"].Rows.Find(drInt.BusinessID);

					// Active for license
					if (drOld["ActiveLicense"] == System.DBNull.Value || !((bool)drOld["ActiveLicense"]))
					{
						drOld["ActiveLicense"] = 1;
					}

					// Only update if value is different
					if ((int)drOld["CheckSum"] != drInt.CheckSum)
					{
						drOld["CompanyName"] = drInt.BusinessName;
						drOld["CheckSum"] = drInt.CheckSum;
					}
				}
			}

			// Update new businesses and update license businesses
			DataSet dsBusDynListAdd = dsBusDynListTemp.GetChanges(DataRowState.Added);
			DataSet dsBusDynListUpdate = dsBusDynListTemp.GetChanges(DataRowState.Modified);

			// Saving follows CheckEmployee: added rows and modified rows go in separate calls with
			// false as the second argument, and each result is merged back.
			if (dsBusDynListAdd != null)
			{
				// Add changes to ApplicationDataBase
				objFacade.UpdateDynamicBusiness(dsBusDynListAdd, false);
				dsBusDynListTemp.Merge(dsBusDynListAdd);
			}
			if (dsBusDynListUpdate != null)
			{
				// Add changes to ApplicationDataBase
				objFacade.UpdateDynamicBusiness(dsBusDynListUpdate, false);
				dsBusDynListTemp.Merge(dsBusDynListUpdate);
			}

			// Update ids in profile-file
			dataSet.EnforceConstraints = false;
			// Same write-back as for employees: Business_ID in permissions is rewritten before the
			// BusinessInt row's own BusinessID, so the lookup still finds the row by its old id.
			foreach (DataRow drBus in dsBusDynListTemp.Tables["Business"].Rows)
			{
				// Update business_id in permission
				foreach (OPUS.Data.Main.LicenseDS.PermissionIntRow drIntPerm in dataSet.PermissionInt)
				{
					if (drIntPerm["Business_ID"] != System.DBNull.Value)
					{
						OPUS.Data.Main.LicenseDS.BusinessIntRow[] drIntRows = (OPUS.Data.Main.LicenseDS.BusinessIntRow[])dataSet.BusinessInt.Select("BusinessID = " + drIntPerm.Business_ID);
						if (drIntRows.Length != 0 && drIntRows[0]["BusinessOpusID"].ToString() == drBus["BusinessLicenseID"].ToString())
						{
							drIntPerm.Business_ID = (int)drBus["ActorID"];
						}
					}
				}
				// Update business_id
				OPUS.Data.Main.LicenseDS.BusinessIntRow[] drIntRow2 = (OPUS.Data.Main.LicenseDS.BusinessIntRow[])dataSet.BusinessInt.Select("BusinessOpusID = " + drBus["BusinessLicenseID"]);
				if (drIntRow2.Length != 0)
				{
					drIntRow2[0].BusinessID = (int)drBus["ActorID"];
				}
			}
			dataSet.EnforceConstraints = true;
		}

		/// <summary>
		/// Makes the database permission list mirror the profile. A database row matches a profile
		/// row when PermissionEntity_ID, Application_ID, Employee_ID and Business_ID are all equal
		/// under object Equals, so DBNull matches only DBNull and the boxed types must agree.
		/// Unmatched database rows are deleted, matched ones take the profile's Permission value,
		/// and missing ones are added.
		/// </summary>
		private void CheckPermission(LicenseDS dataSet)
		{
			// Check if someting has been altered in the application since the last license check, and correct
			DataSet dsPermList = objDBPermissionFetcher.GetPermissionLicenseList(new DataSet());

			// Remove permissions not in license
			foreach (DataRow dr in dsPermList.Tables["Permission"].Rows)
			{
				bool found = false;
				foreach (OPUS.Data.Main.LicenseDS.PermissionIntRow drInt in dataSet.PermissionInt)
				{
					if (drInt["PermissionEntity_ID"].Equals(dr["PermissionEntity_ID"]) &&
						drInt["Application_ID"].Equals(dr["Application_ID"]) &&
						drInt["Employee_ID"].Equals(dr["Employee_ID"]) &&
						drInt["Business_ID"].Equals(dr["Business_ID"]))
					{
						found = true;
						break;
					}
				}
				if (!found)
				{
					dr.Delete();
				}
			}
			// AcceptChanges removes the deleted rows from the table. The add-or-update loop then
			// never meets a Deleted row, whose fields would throw on access, and the DataSet saved
			// below holds no Deleted rows.
			dsPermList.AcceptChanges();

			// Add or update permission (they have no table id = permission_id in license-file)
			foreach (OPUS.Data.Main.LicenseDS.PermissionIntRow drInt in dataSet.PermissionInt)
			{
				bool found = false;
				foreach (DataRow dr in dsPermList.Tables["Permission"].Rows)
				{
					if (drInt["PermissionEntity_ID"].Equals(dr["PermissionEntity_ID"]) &&
						drInt["Application_ID"].Equals(dr["Application_ID"]) &&
						drInt["Employee_ID"].Equals(dr["Employee_ID"]) &&
						drInt["Business_ID"].Equals(dr["Business_ID"]))
					{
						dr["Permission"] = drInt.Permission;
						found = true;
						break;
					}
				}
				if (!found)
				{
					// Only non-null ids are copied, so absent ones stay DBNull and match this
					// row's DBNull in later comparisons.
					DataRow droNew = dsPermList.Tables["Permission"].NewRow();
					droNew["PermissionEntity_ID"] = drInt.PermissionEntity_ID;
					droNew["Permission"] = drInt.Permission;
					if (!drInt.IsEmployee_IDNull())
						droNew["Employee_ID"] = drInt.Employee_ID;
					if (!drInt.IsBusiness_IDNull())
						droNew["Business_ID"] = drInt.Business_ID;
					if (!drInt.IsApplication_IDNull())
						droNew["Application_ID"] = drInt.Application_ID;
					dsPermList.Tables["Permission"].Rows.Add(droNew);
				}
			}

			// The whole list is passed in one call: matched rows, added rows and untouched rows
			// alike.
			objFacade.UpdatePermission(dsPermList);
		}

		/// <summary>
		/// Same mirroring for application settings, keyed only by Setting_ID. Unlike permissions,
		/// each added or changed row is saved with its own UpdateRegSetting call, with -1 and
		/// SettingType.Application as arguments.
		/// </summary>
		private void CheckRegSetting(LicenseDS dataSet)
		{
			// Check if someting has been altered in the application since the last license check, and correct
			DataSet dsRegSetList = objDBSettingFet.GetRegSettingApplication();

			// Remove Settings not in license
			foreach (DataRow dr in dsRegSetList.Tables["RegSetting"].Rows)
			{
				bool found = false;
				foreach (OPUS.Data.Main.LicenseDS.RegSettingIntRow drInt in dataSet.RegSettingInt)
				{
					if (drInt["Setting_ID"].Equals(dr["Setting_ID"]))
					{
						found = true;
						break;
					}
				}
				if (!found)
				{
					dr.Delete();
				}
			}
			// Removes the deleted rows before the next loop, as in CheckPermission, so only added
			// rows and rows whose SettingValue was assigned are left in a changed state.
			dsRegSetList.AcceptChanges();

			// Add or update Settings
			foreach (OPUS.Data.Main.LicenseDS.RegSettingIntRow drInt in dataSet.RegSettingInt)
			{
				bool found = false;
				foreach (DataRow dr in dsRegSetList.Tables["RegSetting"].Rows)
				{
					if (drInt["Setting_ID"].Equals(dr["Setting_ID"]))
					{
						dr["SettingValue"] = drInt.SettingValue;
						found = true;
						break;
					}
				}
				if (!found) // Add
				{
					DataRow droNew = dsRegSetList.Tables["RegSetting"].NewRow();
					droNew["Setting_ID"] = drInt.Setting_ID;
					droNew["SettingValue"] = drInt.SettingValue;
					dsRegSetList.Tables["RegSetting"].Rows.Add(droNew);
				}
			}

			foreach (DataRow drRegSet in dsRegSetList.Tables["RegSetting"].Rows)
			{
				// Rows left Unchanged after the loops are skipped; a DBNull SettingValue would
				// fail the string cast.
				if (drRegSet.RowState != DataRowState.Unchanged)
				{
					objFacade.UpdateRegSetting(-1, (int)drRegSet["Setting_ID"], OPUS.Main.SettingType.Application, (string)drRegSet["SettingValue"]);
				}
			}
		}

		/// <summary>
		/// Flags for CheckEmployee, combined with | and tested with &amp;; the values are distinct
		/// powers of two, so every combination is unambiguous.
		/// </summary>
		[FlagsAttribute]
		private enum EmployeeUpdate
		{
			Delete = 1,
			Add = 2,
			Update = 4
		}
	}
}
