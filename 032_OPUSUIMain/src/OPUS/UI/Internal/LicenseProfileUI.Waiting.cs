// LicenseProfileUI's classic licence import: GetClassicFile waits for
// MainWebService.ConvertClassicBinToRomeLicense (009's MainWebservice.Waiting.cs, behind 019's Main.License.cs and 070's
// classic licence reader BinReaderClassic, which stay out by the licence rule) and for OPUS.Data.Internal.LicenseProfileDS
// (which no file holds); ShowFileDialog (the "Get classic license file" button's branch of cmdClassic_Click) waits for
// GetClassicFile. Left out of the build until those build.
using System;
using System.Windows.Forms;
using System.Data;
using System.Xml;
using System.IO;
using System.Collections;
using OPUS.Global;

namespace OPUS.UI.Internal
{
	public partial class LicenseProfileUI
	{
		/// <summary>
		/// Converts the chosen classic bin file to licence XML through the main web service and
		/// makes sure the active customer has a saved LicenseProfileInt row. It then builds
		/// _dsLicenseProfileXml from that row and the XML, ties the child rows to the profile's id
		/// and fills the three permission controls. Returns false when no customer is active or on
		/// any exception, which HandleError reports.
		/// </summary>
		private bool GetClassicFile(string oldBinFilePathName)
		{
			try
			{
				// You have to have a client selected
				if (OpusGlobal.Instance().ActiveCustomer.ActorID != 0)
				{
					// OPUS ids already found under another profile, listed in the warning at the
					// end.
					ArrayList excludeArrEmployee = new ArrayList();
					ArrayList excludeArrBusiness = new ArrayList();
					
					// A conflict only warns: the load still goes on and the method still returns
					// true.
					bool isOk = true;

                    string str = OpusGlobal.Instance().MainWebService.ConvertClassicBinToRomeLicense(oldBinFilePathName);
					_dsLicenseProfile = OpusGlobalInt.InstanceInt().InternalWebService.GetLicenseProfileByPatient(OpusGlobal.Instance().ActiveCustomer.ActorID);
	
					if (_dsLicenseProfile.Tables["LicenseProfileInt"].Rows.Count == 0)
					{
						// Column order is id, patient, RegDate, ModDate, LicenseCode; the -1 id
						// and the new Guid stand only until the saved set comes back below.
						_dsLicenseProfile.Tables["LicenseProfileInt"].Rows.Add(new object[]{-1, OpusGlobal.Instance().ActiveCustomer.ActorID, DateTime.Now, DateTime.Now, System.Guid.NewGuid()});
					}
					else
					{
						_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["ModDate"] = DateTime.Now;
					}

					// Only the changes are sent; the returned set replaces _dsLicenseProfile, and
					// every later read of LicenseProfileIntID, Patient_ID, RegDate, ModDate and
					// LicenseCode comes from its first row.
					_dsLicenseProfile = OpusGlobalInt.InstanceInt().InternalWebService.UpdateLicenseProfile(_dsLicenseProfile.GetChanges());

					// alter document type to private
					str = str.Replace("LicenseDS", "LicenseProfileDS");
					_dsLicenseProfileXml = new OPUS.Data.Internal.LicenseProfileDS();

					// The profile row goes in first, with the active user and empty notes;
					// AcceptChanges then marks it unchanged before the XML is merged in.
					_dsLicenseProfileXml.Tables["LicenseProfileInt"].Rows.Add(new object[]{
																			  (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"], // LicenseProfileInt_ID
																			  OpusGlobal.Instance().ActiveUser.UserID, // User_ID
																			  (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["Patient_ID"], // Patient_ID
																			  (DateTime)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["RegDate"], // RegDate
																			  (DateTime)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["ModDate"], // ModDate
																			  System.DBNull.Value, // Notes
																			  (System.Guid)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseCode"] // LicenseCode
																		  });
					_dsLicenseProfileXml.EndInit();
					_dsLicenseProfileXml.AcceptChanges();
					
					// Constraints stay off while the XML is read and until the loops below have
					// given the child rows their LicenseProfileInt_ID. A row that still breaks one
					// when they are turned back on throws, and the catch reports it.
					_dsLicenseProfileXml.EnforceConstraints = false;
					_dsLicenseProfileXml.ReadXml(new XmlTextReader(new StringReader( str )));
											
					// Put ids in relevant tables
                    foreach (DataRow dr in _dsLicenseProfileXml.Tables["EmployeeInt"].Rows)
                    {
                        // add exculde id's to list
                        DataTable dtSearch = OpusGlobalInt.InstanceInt().InternalWebService.GetOPUSIDEmployee((int)dr["EmployeeOPUSID"], (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"]).Tables["EmployeeInt"];

                        // Any row the service returns for this OPUS id and profile id counts as a
                        // conflict.
                        if (dtSearch.Rows.Count != 0)
                        {
                            isOk = false; // Indicate conflict
                            excludeArrEmployee.Add((int)dr["EmployeeOPUSID"]);
                        }

                        // Every employee row is tied to this profile, conflicting or not; the
                        // business and RegSetting loops do the same.
                        dr["LicenseProfileInt_ID"] = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];
                    }

					foreach (DataRow dr in _dsLicenseProfileXml.Tables["BusinessInt"].Rows)
					{
						// add exculde id's to list
						DataTable dtSearch = OpusGlobalInt.InstanceInt().InternalWebService.GetOPUSIDBusiness((int)dr["BusinessOPUSID"], (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"]).Tables["BusinessInt"];

						if (dtSearch.Rows.Count != 0)
						{
							isOk = false; // Indicate conflict
							excludeArrBusiness.Add((int)dr["BusinessOPUSID"]);
						}

						dr["LicenseProfileInt_ID"] = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];
					}

					foreach (DataRow dr in _dsLicenseProfileXml.Tables["RegSettingInt"].Rows)
					{
						dr["LicenseProfileInt_ID"] = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];
					}

					// Put ids in relevant tables
					foreach (DataRow dr in _dsLicenseProfileXml.Tables["PermissionInt"].Rows)
					{
						// A permission row with neither an employee nor a business belongs to the
						// application, so it takes the profile id as its Application_ID.
						if (dr["Employee_ID"] == System.DBNull.Value && dr["Business_ID"] == System.DBNull.Value)
						{
							dr["Application_ID"] = (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"];
						}
					}

					_dsLicenseProfileXml.EnforceConstraints = true;
                    
					// The application, business and employee controls all read the same
					// _permissionDS and _dsLicenseProfileXml.
					ChangeLicense(true, (int)_dsLicenseProfile.Tables["LicenseProfileInt"].Rows[0]["LicenseProfileIntID"]);
					frmLicenseProfile.ctrlPermissionApplication.Init(_licenseVersion, OPUS.Main.PermissionOwnerType.Application, _permissionDS, _dsLicenseProfileXml);
					frmLicenseProfile.ctrlPermissionBusiness.Init(_licenseVersion, OPUS.Main.PermissionOwnerType.Business, _permissionDS, _dsLicenseProfileXml);
					frmLicenseProfile.ctrlPermissionEmployee.Init(_licenseVersion, OPUS.Main.PermissionOwnerType.Employee, _permissionDS, _dsLicenseProfileXml);
					
					if (!isOk)
					{
						string strListEmployee = "";
						string strListBusiness = "";
						if (excludeArrEmployee.Count > 0)
						{
							// For example, conflicting employees 12 and 40 make this part a blank
							// line, the heading, then "12" and "40" on lines of their own.
							strListEmployee = "\n\nFöljande licensid för behandlare finns redan i andra licensfiler: ";
							
							for (int i = 0; i < excludeArrEmployee.Count; i++)
							{
								strListEmployee = strListEmployee + "\n" + excludeArrEmployee[i].ToString();
							}
						}

						if (excludeArrBusiness.Count > 0)
						{
							strListBusiness = "\n\nFöljande licensid för firmor finns redan i andra licensfiler: ";

							for (int i = 0; i < excludeArrBusiness.Count; i++)
							{
								strListBusiness = strListBusiness + "\n" + excludeArrBusiness[i].ToString();
							}
						}

						// The message tells the user that the bin file is still read in.
						OPUS.UI.General.UserMessage.ShowWarning("Licenseid för firmor och behandlare finns redan i databasen. Det går ändå att läsa in binfilen."
							+ strListEmployee + strListBusiness);
					}
					
					return true;
				}
				else
				{
					return false;
				}
			}
			catch(Exception e)
			{
				// Returning false makes ShowFileDialog answer Cancel and leaves cmdCreateLicense
				// as it was.
				HandleError(e);
				return false;
			}
		}

		/// <summary>
		/// Answers OK only when a file was chosen and GetClassicFile loaded it, and only then
		/// disables cmdCreateLicense; a cancelled dialog or a failed load gives Cancel.
		/// </summary>
		private DialogResult ShowFileDialog()
		{
			// Displays an OpenFileDialog so the user can select a file.
			// Provide a dialog with binary filter,title
			OpenFileDialog openFileDialog1 = new OpenFileDialog();

			openFileDialog1.Title = "Import License Profile";

			openFileDialog1.Filter = "Binary files (*.bin)|*.bin|All files (*.*)|*.*";
    
			// The dialog is owned by the main form, and any result other than Cancel counts as a
			// chosen file.
			if (openFileDialog1.ShowDialog(OpusGlobal.Instance().App.MainForm) != DialogResult.Cancel)
			{
				if (GetClassicFile(openFileDialog1.FileName))
				{
                    frmLicenseProfile.cmdCreateLicense.Enabled = false;
					return DialogResult.OK;
				}
				return DialogResult.Cancel;
			}
			return DialogResult.Cancel;
		}
	}
}
