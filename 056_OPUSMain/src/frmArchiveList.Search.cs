/*
 * Gathers every search filter on the archive list form into plain values, passes them in one call
 * to the main web service's GetArchiveList, and stores the returned DataSet in _dsSearchResult.
 * Dates, IDs, comma-joined ID lists and SQL condition text are built only for the filters whose
 * checkbox or combo is set. The others keep their defaults. The Fill methods load the combos whose
 * item IDs GetSearchResult later switches on, so the IDs given there and the cases handled here
 * must stay in step. GetSelectedColumns adds a flag set that picks extra result columns, and the
 * call is timed against the server's own reported duration.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win.UltraWinTabControl;
using log4net;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.Dental;
using OPUS.UI.General;
using OPUS.UI.General.Properties;
using OPUS.UI.Main;
using OpusArrivalRegister;

namespace OPUS.Main
{
    public partial class frmArchiveList : frmBase
    {
		/// <summary>
		/// Dates that no filter sets stay at new DateTime(), which is DateTime.MinValue. Most
		/// filters are also passed with their checkbox state, so the two travel together to the
		/// service.
		/// </summary>
		private void GetSearchResult()
		{
			DateTime dtmRegToData1 = new DateTime();
			DateTime dtmRegToData2 = new DateTime();
			DateTime dtmRetWithoutCancFromData = new DateTime();
			DateTime dtmRetWithoutCancToData = new DateTime();
			DateTime dtmRecallProvFrom = new DateTime();
			DateTime dtmRecallProvTo = new DateTime();
			DateTime dtmDateOfBirthFrom = new DateTime();
			DateTime dtmDateOfBirthTo = new DateTime();
			DateTime dtmHealthGroupFrom = new DateTime();
			DateTime dtmHealthGroupTo = new DateTime();
			DateTime dtmNextAppointment = new DateTime();
			DateTime? dtmPatientCategoryFrom = null;
			DateTime? dtmPatientCategoryTo = null;
			bool hasPatientCall = false;
			bool hasOrthoTreat = false;
			bool hasHealthgroup = false;
			bool hasSchool = false;
			bool isResponsibleActorArchiveOnly = true;

			int RecallProvEmpID = 0;
			string healthgroupfilter = "";
			int activeEmployeeBusinessID = 0;
			int homeActorID = 0;
			List<int> lstClassCode = new List<int>();
			int activeEmployeeID = 0;
			int activeBusinessID = 0;
			// Archive-only stays true while the checkbox is hidden. Only a visible, unchecked box
			// turns it off.
			if (chkActiveSpecDentist.Visible && !chkActiveSpecDentist.Checked)
			{
				isResponsibleActorArchiveOnly = false;
			}
			if (chkRetention.Checked)
			{
				dtmRetWithoutCancFromData = dtmRetentionTo.Value;
			}
			if (chkActiveOrtho.Checked)
			{
				dtmRetWithoutCancToData = dtmActiveOrthoTo.Value;
			}
			if (chkReg.Checked)
			{
				dtmRegToData1 = dtmRegFrom.Value;
				dtmRegToData2 = dtmRegTo.Value;
			}
			// This runs after the registration block and writes the same two variables, so when
			// both boxes are checked the ended-in-period dates are the ones sent.
			if (chkEndedInPeriod.Checked)
			{
				dtmRegToData1 = dtmEndedInPeriodStart.Value;
				dtmRegToData2 = dtmEndedInPeriodEnd.Value;
			}
			if (chkRecallProvider.Checked)
			{
				// The combo IDs come from FillCboRecallProvider: 0 selects both the employee and
				// the business, 1 the employee only, 2 the business only. The side not selected
				// gets -1. For example, ID 1 gives the active employee's ActorID here and -1 for
				// the business. With the box unchecked, both stay 0.
				RecallProvEmpID = (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 0 || ((CboItemOpus)cboRecallProvider.SelectedItem).ID == 1 ? OpusGlobal.Instance().ActiveEmployee.ActorID : -1);
				activeEmployeeBusinessID = (((CboItemOpus)cboRecallProvider.SelectedItem).ID == 0 || ((CboItemOpus)cboRecallProvider.SelectedItem).ID == 2 ? OpusGlobal.Instance().ActiveBusiness.ActorID : -1);
				dtmRecallProvFrom = this.dtmRecallProvFrom.Value;
				dtmRecallProvTo = this.dtmRecallProvTo.Value;
			}
			if (chkDateOfBirth.Checked)
			{
				dtmDateOfBirthFrom = this.dtmDateOfBirthFrom.Value;
				dtmDateOfBirthTo = this.dtmDateOfBirthTo.Value;
			}
			// A chosen year replaces the birth-date range even when chkDateOfBirth is checked. For
			// example, year 1990 gives 1990-01-01 to 1990-12-31. Index 0 is "(All)" and sets
			// nothing.
			if (cboYear.SelectedIndex > 0)
			{
				CboItemOpus currItem = (CboItemOpus)cboYear.SelectedItem;
				dtmDateOfBirthFrom = new DateTime(currItem.ID, 1, 1);
				dtmDateOfBirthTo = new DateTime(currItem.ID, 12, 31);
			}
			if (chkConnectedCounties.Checked && cboConnectedCounties.SelectedIndex > -1)
			{
				homeActorID = ((CboItemOpus)cboConnectedCounties.SelectedItem).ID;
			}
			// Index 0 is "(All)", so no group filter is built for it. Age-based groups set the
			// filter text "null" and a birth-year window counted back from the current year. For
			// example, case 2 run in 2024 gives 2022-01-01 to 2023-12-31.
			if (cboHealthGroup.SelectedIndex > 0)
			{
				CboItemOpus currItem = (CboItemOpus)cboHealthGroup.SelectedItem;
				switch (currItem.ID)
				{
					case 0:
						break;
					case 1:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 18, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year, 12, 31);
						break;
					case 2:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 2, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 1, 12, 31);
						break;
					case 3:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 18, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 3, 12, 31);
						break;
					case 7:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 20, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 19, 12, 31);
						break;
					case 8:
						// E is matched by its displayed name, with a trailing % added in Norway
						// public-sector mode.
						healthgroupfilter = currItem.DisplayedName;
						if (_isNorwayPublicSector)
							healthgroupfilter += "%";
						break;
					case 9:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 120, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 21, 12, 31);
						// In Norway public-sector mode, the upper bound moves back to one year
						// past GetMaxAgeD3. In 2025 that is 28 + 1 = 29 years, giving 1996-12-31.
						if (_isNorwayPublicSector)
						{
							dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 120, 1, 1);
							dtmHealthGroupTo = new DateTime(DateTime.Now.Year - (GetMaxAgeD3() + 1), 12, 31);
						}
						break;
					// V2 uses a name prefix with %. In Norway public-sector mode, the window runs
					// from 120 years back up to the present moment instead of stopping 21 years
					// back.
					case 123:
						healthgroupfilter = currItem.DisplayedName + "%";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 120, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 21, 12, 31);
						if (_isNorwayPublicSector)
						{
							dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 120, 1, 1);
							dtmHealthGroupTo = DateTime.Now;
						}
						break;
					case 70:
						healthgroupfilter = "null";
						// D and D3 start their window at GetMaxAgeD3 years back, so the range
						// widens when that method's return value changes with the year.
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - GetMaxAgeD3(), 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 19, 12, 31);
						break;
					case 71:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 20, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 19, 12, 31);
						break;
					case 72:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - 24, 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 21, 12, 31);
						break;
					case 73:
						healthgroupfilter = "null";
						dtmHealthGroupFrom = new DateTime(DateTime.Now.Year - GetMaxAgeD3(), 1, 1);
						dtmHealthGroupTo = new DateTime(DateTime.Now.Year - 25, 12, 31);
						break;
					// G and T match their displayed name plus %, so their numbered subgroups can
					// match as well. Other items, such as B, C1, C3 or E1, match their exact name.
					case 110:
					case 120:
						healthgroupfilter = currItem.DisplayedName + "%";
						break;
					default:
						healthgroupfilter = currItem.DisplayedName;
						break;
				}
			}
			if (chkNextAppointment.Checked)
			{
				dtmNextAppointment = this.dtmNextAppointment.Value;
			}
			if (chkAssignedprovider.Checked)
			{
				activeEmployeeID = OpusGlobal.Instance().ActiveEmployee.ActorID;
			}
			if (chkAssignedBusiness.Checked)
			{
				activeBusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
			}
			if (chkPatientCall.Checked)
			{
				hasPatientCall = true;
			}
			if (chkOrthoTreat.Checked)
			{
				hasOrthoTreat = true;
			}
			if (chkHealthgroup.Checked)
			{
				hasHealthgroup = true;
			}
			if (chkSchool.Checked)
			{
				hasSchool = true;
			}
			// Each ID list is joined with ", ". For example, categories 4 and 9 give "4, 9". An
			// empty list box gives "".
			string ptCatList = "";
			foreach (CboItemOpus itt in lstPatientCat.Items)
			{
				if (ptCatList.Length != 0)
				{
					ptCatList = string.Concat(new object[] { ptCatList, ", ", itt.ID });
				}
				else
				{
					ptCatList = string.Format("{0}", itt.ID);
				}
			}
			string municipalities = "";
			foreach (CboItemOpus x in lstMunicipality.Items)
			{
				if (municipalities.Length != 0)
				{
					municipalities = string.Concat(new object[] { municipalities, ", ", x.ID });
				}
				else
				{
					municipalities = string.Format("{0}", x.ID);
				}
			}
			// Schools are split by type. An item with a help string is sent in the string list,
			// and any other item is sent by its ID.
			List<int> studyPlacesList = new List<int>();
			List<string> studyPlaceHelpStringsList = new List<string>();
			foreach (CboItemOpus z in lstSchool.Items)
			{
				if (string.IsNullOrWhiteSpace(z.IdHelpString))
				{
					studyPlacesList.Add(z.ID);
				}
				else
				{
					studyPlaceHelpStringsList.Add(z.IdHelpString);
				}
			}
			string emnList = "";
			foreach (CboItemOpus ax in lstHome.Items)
			{
				if (emnList.Length != 0)
				{
					emnList = string.Concat(new object[] { emnList, ", ", ax.ID });
				}
				else
				{
					emnList = string.Format("{0}", ax.ID);
				}
			}
			// Each oral-health category string is filled only when its checkbox is checked.
			// Otherwise it is sent as "".
			string cariesCategories = "";
			if (chkCaries.Checked)
			{
				CboItemOpus a3 = (CboItemOpus)cboCaries.SelectedItem;
				cariesCategories = GetOralHealthCPTG((OpusOralHealthCPTG)a3.ID);
			}
			string periodontitisCategories = "";
			if (chkPeriodontitis.Checked)
			{
				CboItemOpus a3 = (CboItemOpus)cboPeriodontitis.SelectedItem;
				periodontitisCategories = GetOralHealthCPTG((OpusOralHealthCPTG)a3.ID);
			}
			string technicalCategories = "";
			if (chkTechnical.Checked)
			{
				CboItemOpus a3 = (CboItemOpus)cboTechnical.SelectedItem;
				technicalCategories = GetOralHealthCPTG((OpusOralHealthCPTG)a3.ID);
			}
			string generalCategories = "";
			if (chkGeneral.Checked)
			{
				CboItemOpus a3 = (CboItemOpus)cboGeneral.SelectedItem;
				generalCategories = GetOralHealthCPTG((OpusOralHealthCPTG)a3.ID);
			}
			string affiliateWithPatientCategory = "";
			if (chkPatientCategory.Checked)
			{
				dtmPatientCategoryFrom = this.dtmPatientCategoryFrom.Value;
				dtmPatientCategoryTo = this.dtmPatientCategoryTo.Value;
			}
			ActorType selectedActor = (ActorType)((CboItemOpus)cboActor.SelectedItem).ID;
			// Records which employee ran this search.
			_lastSearchedActorID = OpusGlobal.Instance().ActiveEmployee.ActorID;
			bool showInKeyOfQueue = OpusGlobal.Instance().App.MinorType == MinorApplicationType.KeyPort;
			string queueAndLevelFilter = "";

			// Queue and level conditions are built only for the KeyPort application type and are
			// sent as SQL text. Otherwise the filter stays "".
			if (showInKeyOfQueue)
			{
				if (chkQueue.Checked)
				{
					// Checked queue item 0 restricts to rows with no queue, and checked item 1
					// adds no queue condition. Otherwise an IN list of quoted GUIDs is built from
					// every checked item.
					if (cboCheckedQueue.GetItemChecked(0))
						queueAndLevelFilter += "R.QueueCategory_GUID IS NULL";
					else if (cboCheckedQueue.GetItemChecked(1))
						queueAndLevelFilter = queueAndLevelFilter ?? "";
					else
					{
						string tmpString = "";
						queueAndLevelFilter += "R.QueueCategory_GUID IN (";
						foreach (var item in cboCheckedQueue.Items)
						{
							// GetItemChecked is given the item's ID as the index, so each queue
							// item's ID must equal its position in the list.
							if (cboCheckedQueue.GetItemChecked((item as CboItemOpus).ID) == true)
							{
								queueAndLevelFilter += tmpString + "'" + (item as CboItemOpus).GUID.ToString() + "'";
								tmpString = ", ";
							}
						}
						queueAndLevelFilter += ") ";
					}
				}
				if (chkLevel.Checked)
				{
					string tmpString = "";
					// " AND " is added only when a queue condition exists and the level block
					// below will add its own condition, that is, when item 0 is checked or item 1
					// is not.
					if (queueAndLevelFilter.Length > 0 && (cboCheckedLevel.GetItemChecked(0) || !cboCheckedLevel.GetItemChecked(1)))
					{
						queueAndLevelFilter += " AND ";
					}
					if (cboCheckedLevel.GetItemChecked(0))
						queueAndLevelFilter += "R.Level IS NULL";
					else if (!cboCheckedLevel.GetItemChecked(1))
					{
						queueAndLevelFilter += "R.Level IN (";
						foreach (var item in cboCheckedLevel.Items)
						{
							if (cboCheckedLevel.GetItemChecked((item as CboItemOpus).ID) == true)
							{
								// Level names are inserted unquoted. For example, checking "2" and
								// "3" gives "R.Level IN (2, 3) ".
								queueAndLevelFilter += tmpString + (item as CboItemOpus).DisplayedName;
								tmpString = ", ";
							}
						}
						queueAndLevelFilter += ") ";
					}
				}
			}

			
			// Address-protection code 6 maps to class 3 and code 7 maps to class 2. When the
			// filter is off, the negated codes -3 and -2 are sent instead.
			if (chkAddressProtection.Checked)
			{
				switch ((AddressProtection)((CboItemOpus)cboAddressProtection.SelectedItem).ID)
				{
					case AddressProtection.PatientsCode6:
						{
							lstClassCode.Add(3);
							break;
						}
					case AddressProtection.PatientsCode7:
						{
							lstClassCode.Add(2);
							break;
						}
					case AddressProtection.PatientsCode6And7:
						{
							lstClassCode.Add(3);
							lstClassCode.Add(2);
							break;
						}
				}
			}
			else
			{
				lstClassCode.Add(-3);
				lstClassCode.Add(-2);
			}
			bool excludeAppointment = false;
			// The exclude option counts only while its checkbox is enabled, and
			// chkNextAppointment_CheckedChanged enables it only together with chkNextAppointment.
			if (chkExcludeAppointment.Enabled)
			{
				excludeAppointment = chkExcludeAppointment.Checked;
			}
			// This is the combo's selected index, not an item ID.
			int nextAppType = cboNextAppointmentType.SelectedIndex;
			ArchiveListSelection columnsSelection = GetSelectedColumns(selectedActor);
			// The client timestamps bracket the service call. The server duration comes from the
			// first row of table "SQLServerInfo", so the cast or the lookup throws if that table
			// or row is missing.
			DateTime prefsStart = DateTime.Now;
			_dsSearchResult = OpusGlobal.Instance().MainWebService.GetArchiveList(columnsSelection, isResponsibleActorArchiveOnly, selectedActor, dtmRegToData1, dtmRegToData2, dtmDateOfBirthFrom, dtmDateOfBirthTo, dtmHealthGroupFrom, dtmHealthGroupTo, dtmNextAppointment, chkRecallData.Checked, chkRecallNotes.Checked, chkRelative.Checked, dtmRecallProvFrom, dtmRecallProvTo, chkReg.Checked, chkDateOfBirth.Checked, chkActive.Checked, chkQuitted.Checked, chkDeceased.Checked, chkMoved.Checked, chkRegNo.Checked, chkRegWithoutNo.Checked, activeEmployeeID, activeBusinessID, chkNextAppointment.Checked, chkRecallProvider.Checked, chkWithoutRecall.Checked, optCustNo.Checked, hasPatientCall, hasOrthoTreat, chkPatientCategory.Checked, RecallProvEmpID, ptCatList, municipalities, studyPlacesList, emnList, chkCPTG.Checked, cariesCategories, periodontitisCategories, technicalCategories, generalCategories, hasHealthgroup, hasSchool, txtClass.Text, healthgroupfilter, chkSubscription.Checked, chkUnsigned.Checked, OpusGlobal.Instance().ActiveEmployee.ELID, OpusGlobal.Instance().ActiveEmployee.ActorID, dtmRetWithoutCancFromData, dtmRetWithoutCancToData, affiliateWithPatientCategory, chkEndedInPeriod.Checked, studyPlaceHelpStringsList, lstClassCode, chkSIO.Checked, excludeAppointment, nextAppType, OpusGlobal.Instance().ActiveBusiness.ActorID, activeEmployeeBusinessID, showInKeyOfQueue, dtmPatientCategoryFrom, dtmPatientCategoryTo, queueAndLevelFilter, chkHome.Checked, homeActorID, chkOrgNo.Checked, chkSTBPatientGroup.Checked, chkSTB.Checked, chkConsentToMarketing.Checked, chkExcludeSelfCallers.Checked);
			DateTime prefsEnd = DateTime.Now;
			int serverDuration = (int)_dsSearchResult.Tables["SQLServerInfo"].Rows[0]["Duration"];
			PerformanceLoggerHelper.AddSQLServerExecutionTime(prefsStart, prefsEnd, serverDuration, "GetArchiveList");
			// A column's DataType can't be changed once it holds data. So the schema is cloned
			// empty, STBPatientGroup_ID is switched to string, the rows are imported and
			// converted, and the new table replaces the original.
			DataTable newTable = _dsSearchResult.Tables[0].Clone();
			if (newTable.Columns["STBPatientGroup_ID"] != null) 
            {
				newTable.Columns["STBPatientGroup_ID"].DataType = typeof(string);
				foreach(DataRow row in _dsSearchResult.Tables[0].Rows)
					newTable.ImportRow(row);
				_dsSearchResult.Tables.RemoveAt(0);
				_dsSearchResult.Tables.Add(newTable);
            }
				
		}
		/// <summary>
		/// Starts from no flags, and each checked column box adds its flag. LastExam is added only
		/// for Person actors.
		/// </summary>
		private ArchiveListSelection GetSelectedColumns(ActorType actorType)
		{
			ArchiveListSelection result = 0;
			if (chkSSN.Checked)
			{
				result |= ArchiveListSelection.SSN;
			}
            if (chkTel.Checked)
            {
                result |= ArchiveListSelection.TelSSN;
            }
			if (chkOccupation.Checked)
			{
				result |= ArchiveListSelection.OccSSN;
			}
			if (actorType == ActorType.Person && chkLastExamBW.Checked)
			{
				result |= ArchiveListSelection.LastExam;
			}

			return result;
		}

        /// <summary>
        /// ID 0 is "none", 1 is "all", 2 to 6 are single grades 0 to 4, and 7 to 16 are ranges.
        /// GetSearchResult casts the selected ID to OpusOralHealthCPTG, so these IDs must match
        /// that enum.
        /// </summary>
        private void FillCboCPTG(OpusComboBox cbo)
        {
            cbo.Items.Clear();
            cbo.Items.Add(
                new CboItemOpus(0, Resources.ResText_None)
            );
            cbo.Items.Add(new CboItemOpus(1, "(" + Resources.ResText_All + ")"));
            cbo.Items.Add(new CboItemOpus(2, "0"));
            cbo.Items.Add(new CboItemOpus(3, "1"));
            cbo.Items.Add(new CboItemOpus(4, "2"));
            cbo.Items.Add(new CboItemOpus(5, "3"));
            cbo.Items.Add(new CboItemOpus(6, "4"));
            cbo.Items.Add(new CboItemOpus(7, "0-1"));
            cbo.Items.Add(new CboItemOpus(8, "0-2"));
            cbo.Items.Add(new CboItemOpus(9, "0-3"));
            cbo.Items.Add(new CboItemOpus(10, "0-4"));
            cbo.Items.Add(new CboItemOpus(11, "1-2"));
            cbo.Items.Add(new CboItemOpus(12, "1-3"));
            cbo.Items.Add(new CboItemOpus(13, "1-4"));
            cbo.Items.Add(new CboItemOpus(14, "2-4"));
            cbo.Items.Add(new CboItemOpus(15, "3-4"));
            cbo.Items.Add(new CboItemOpus(16, "2-3"));

            cbo.DisplayMember = "DisplayedName";
            cbo.ValueMember = "ID";
            cbo.SelectedIndex = 0;
        }
        /// <summary>
        /// "(All)" has ID 0, and each year item has the year itself as its ID. GetSearchResult
        /// builds dates from it directly. The list runs from the current year back 120 years, 121
        /// items in all; in 2025 that is 2025 down to 1905.
        /// </summary>
        private void FillCboYear(OpusComboBox cbo)
		{
			cbo.Items.Clear();
			cbo.Items.Add(new CboItemOpus(0, "(" + Resources.ResText_All + ")"));

			int startYear = DateTime.Now.Year;
			while (startYear >= DateTime.Now.Year - 120)
			{
				cbo.Items.Add(new CboItemOpus(startYear, startYear.ToString()));
				startYear--;
			}

			cbo.DisplayMember = "DisplayedName";
			cbo.ValueMember = "ID";
			cbo.SelectedIndex = 0;
		}
		/// <summary>
		/// IDs depend on the mode. In Norway public-sector mode, D is 70, D1 to D3 are 71 to 73, F
		/// is 100, and ID 9 is V. Otherwise D is 7 and ID 9 is F. The switch in GetSearchResult
		/// keys on these IDs, so case 9 serves both V and F.
		/// </summary>
		private void FillCboHealthGroup(OpusComboBox cbo)
		{
			cbo.Items.Clear();
			cbo.Items.Add(new CboItemOpus(0, "(" + Resources.ResText_All + ")"));
			cbo.Items.Add(new CboItemOpus(1, "A"));
			cbo.Items.Add(new CboItemOpus(2, "A1"));
			cbo.Items.Add(new CboItemOpus(3, "A2"));
			cbo.Items.Add(new CboItemOpus(4, "B"));
			cbo.Items.Add(new CboItemOpus(5, "C1"));
			cbo.Items.Add(new CboItemOpus(6, "C2"));
			if (_isNorwayPublicSector)
			{
				cbo.Items.Add(new CboItemOpus(10, "C3"));
			}
			if (_isNorwayPublicSector)
			{
				cbo.Items.Add(new CboItemOpus(70, "D"));
				cbo.Items.Add(new CboItemOpus(71, "D1"));
				cbo.Items.Add(new CboItemOpus(72, "D2"));
				cbo.Items.Add(new CboItemOpus(73, "D3"));
			}
			else
			{
				cbo.Items.Add(new CboItemOpus(7, "D"));
			}
			cbo.Items.Add(new CboItemOpus(8, "E"));
			if (_isNorwayPublicSector)
			{
				cbo.Items.Add(new CboItemOpus(11, "E1"));
				cbo.Items.Add(new CboItemOpus(12, "E2"));
				cbo.Items.Add(new CboItemOpus(13, "E3"));
				cbo.Items.Add(new CboItemOpus(14, "E4"));
				cbo.Items.Add(new CboItemOpus(15, "E5"));
				cbo.Items.Add(new CboItemOpus(16, "E6"));
				cbo.Items.Add(new CboItemOpus(17, "E7"));
				cbo.Items.Add(new CboItemOpus(18, "E8"));
				cbo.Items.Add(new CboItemOpus(19, "E9"));
				cbo.Items.Add(new CboItemOpus(100, "F"));
				cbo.Items.Add(new CboItemOpus(110, "G"));
				cbo.Items.Add(new CboItemOpus(111, "G1"));
				cbo.Items.Add(new CboItemOpus(112, "G2"));
				cbo.Items.Add(new CboItemOpus(113, "G3"));
				cbo.Items.Add(new CboItemOpus(114, "G4"));
				cbo.Items.Add(new CboItemOpus(115, "G5"));
				cbo.Items.Add(new CboItemOpus(120, "T"));
				cbo.Items.Add(new CboItemOpus(121, "T1"));
				cbo.Items.Add(new CboItemOpus(122, "T2"));
				cbo.Items.Add(new CboItemOpus(9, "V"));
				cbo.Items.Add(new CboItemOpus(123, "V2"));
			}
			else
			{
				cbo.Items.Add(new CboItemOpus(9, "F"));
			}

			cbo.DisplayMember = "DisplayedName";
			cbo.ValueMember = "ID";
			cbo.SelectedIndex = 0;
		}
		/// <summary>
		/// The three IDs are read back in GetSearchResult to decide whether the employee, the
		/// business or both are filtered.
		/// </summary>
		private void FillCboRecallProvider(OpusComboBox cbo)
		{
			cbo.Items.Clear();
			cbo.Items.Add(new CboItemOpus(0, Resources.frmArchiveList_RecallProvider_ActiveEmployeeBusiness));
			cbo.Items.Add(new CboItemOpus(1, Resources.frmArchiveList_RecallProvider_ActiveEmployee));
			cbo.Items.Add(new CboItemOpus(2, Resources.frmArchiveList_RecallProvider_ActiveBusiness));

			cbo.DisplayMember = "DisplayedName";
			cbo.ValueMember = "ID";
			cbo.SelectedIndex = 0;
		}
	}
}
