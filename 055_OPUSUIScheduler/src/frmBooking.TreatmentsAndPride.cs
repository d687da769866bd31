/*
 * Lets the booking form pick priced treatments, apply a booking length, load the booking grid, and
 * edit a "pride" string that assigns each time step of the booking to a staff role. Pride data
 * lives in five slot arrays, arrEmployee1 to arrEmployee5, one per role. Each row is a 5-minute
 * slot holding an availability flag, an employee ID, an ARGB colour and an ePride value.
 * PrideChanged parses txtPride into these arrays and SetPrideText does the reverse from
 * _booking.Periods. SetPeriod turns runs of flagged rows back into Period objects. The shared
 * _loadingData flag is set around programmatic control changes, and the methods that check it skip
 * their work while it is true.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.WebService;

namespace OPUS.UI.Scheduler
{
	internal partial class frmBooking : frmBase
	{
		#region Methods

		#region Treatment tab

		/// <summary>
		/// Rebuilds the treatment tree from the cached _dsTreatment. It keeps only price rows that
		/// have no price list or belong to the selected one, then refreshes the prices and the
		/// amount. It does nothing while _loadingData is set, and any exception goes to
		/// HandleError.
		/// </summary>
		private void LoadTreatments()
		{
			try
			{

				if(!_loadingData)
				{
					// When no price list is selected, the filter below keeps only rows whose
					// PriceListGUID is null or empty.
					string priceListID = "";

					if((DataRowView) cboPriceList.SelectedItem != null)
					{
						priceListID = cboPriceList.SelectedValue.ToString();
					}

					DataTable dtbTreatmentCode = _dsTreatment.Tables["TreatmentCode"];
					DataView dtvTreatment = _dsTreatment.Tables["Price"].DefaultView;

					// Single quotes are doubled so that the value cannot end the string literal
					// inside the DataTable.Select expression.
					DataRow[] objRows = dtvTreatment.Table.Select("(PriceListGUID IS NULL OR PriceListGUID = '" + priceListID.Replace("'", "''") + "')");

					DataSet objDataSet = new DataSet();
					// Clone copies only the schema, and ImportRow then copies the matching rows.
					// The tree is therefore bound to a filtered copy and the Price table itself is
					// left unchanged.
					DataTable objDataTable = dtvTreatment.Table.Clone();
					foreach(DataRow row in objRows)
					{
						objDataTable.ImportRow(row);
					}
					objDataSet.Tables.Add(objDataTable);

					// The first table holds treatment codes and the second holds price rows, which
					// name TreatmentCode_ID as their link column.
					var treeTables = new TreeTable[2]
									 {
										 new TreeTable(dtbTreatmentCode,"TreatmentCodeID","FullName","", TreeImage.None),
										 new TreeTable(objDataTable, "TreatmentGUID", "Name", "TreatmentCode_ID", TreeImage.None)
									 };
					treeTreatment.TreeTables      = treeTables;
					treeTreatment.RootNodeName    = Properties.Resources.frmBooking_Treatments_text;
					treeTreatment.InitializeTree();
					treeTreatment.Nodes[0].Toggle();

					// SetPrice reads the low, middle, high and own labels, so it runs after
					// LoadPrices.
					LoadPrices();
					SetPrice();
				}

			}
			catch(Exception e)
			{
				HandleError(e);
			}
		}

		/// <summary>
		/// Changing the price list rebuilds the whole tree, so any previously selected node is
		/// lost, and the booking is marked as modified.
		/// </summary>
		private void cboPriceList_SelectedIndexChanged(object sender, EventArgs e)
		{
			LoadTreatments();
			SetModified(true);
		}

		private void optRate_Click(object sender, EventArgs e)
		{
			try
			{
				SetPrice();
				SetModified(true);

			}
			catch(Exception error)
			{
				HandleError(error);
			}
		}

		/// <summary>
		/// Adds the selected tree node to _booking.Treatments, but only when the node's row comes
		/// from the Price table; treatment-code parent nodes are ignored. SetModified(true) still
		/// runs whenever any node is selected, even if nothing is added.
		/// </summary>
		private void cmdAdd_Click(object sender, EventArgs e)
		{
			try
			{
				TreeNode selectedNode = treeTreatment.SelectedNode;

				if(selectedNode != null)
				{
					DataRowView selectedRow = (DataRowView) selectedNode.Tag;

					if(selectedRow != null)
					{
						if(selectedRow.DataView.Table.TableName == "Price")
						{
							decimal amount = 0;
							ePriceRate priceRate = ePriceRate.none;

							// An empty amount leaves the amount at 0 and the rate at
							// ePriceRate.none. A non-numeric entry makes Convert.ToDecimal throw,
							// so no treatment is added and HandleError reports the error. If no
							// rate option is checked, the rate stays none even when an amount is
							// given.
							if(txtAmount.Text != "")
							{
								amount = Convert.ToDecimal(txtAmount.Text);

								if(optLow.Checked)
								{
									priceRate = ePriceRate.Low;
								}
								else if(optMiddle.Checked)
								{
									priceRate = ePriceRate.Middle;
								}
								else if(optHigh.Checked)
								{
									priceRate = ePriceRate.High;
								}
								else if(optOwn.Checked)
								{
									priceRate = ePriceRate.Own;
								}
							}

							// The cast of ItemCodeGroup_ID to int throws if the column holds
							// DBNull, and that exception is caught below.
							Treatment treatment = new Treatment(-1,
								selectedRow["TreatmentGUID"].ToString(),
								selectedRow["Text"].ToString(),
								selectedRow["Name"].ToString(), amount,
								false, (int) selectedRow["ItemCodeGroup_ID"]);

							// The price list GUID is only copied when the combo has a selected
							// row; otherwise the treatment keeps whatever value it was constructed
							// with.
							if(cboPriceList.Items.Count != 0 && cboPriceList.SelectedIndex != -1)
							{
								DataRowView priceListRow =
									(DataRowView) cboPriceList.SelectedItem;
								treatment.PriceList_GUID =
									priceListRow["PriceListGUID"].ToString();
							}

							treatment.InsurancePriceList_GUID = OpusGlobal.Instance().GetActiveInsurancePriceListGuid();

							treatment.PriceRateType = priceRate;

							// Both license lookups use the booking's responsible employee and
							// business, not the active user.
							var licenseID = OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(_booking.RespEmployeeID);
							var businessLicenseID = OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(_booking.BusinessID);

							// The record copies the amount, rate and price list GUIDs that were
							// already resolved for the treatment, so the two stay consistent.
							DataBookingTreatmentRecord item = new DataBookingTreatmentRecord
															  {
																  UserID = OpusGlobal.Instance().ActiveUser.UserID,
																  CustomerID = _booking.Patient.ActorID,
																  EmployeeLicenseID = licenseID,
																  BusinessLicenseID = businessLicenseID,
																  Amount = amount,
																  PriceRate = priceRate,
																  TreatmentGUID = selectedRow["TreatmentGUID"].ToString(),
																  Status = "P",
																  PriceListGUID = treatment.PriceList_GUID,
																  InsurancePriceListGUID = treatment.InsurancePriceList_GUID
															  };

							treatment.DataBookingTreatmentItem = item;

							// SetTreatment runs and the grid refreshes only after the treatment is
							// in the collection, so both see the new item.
							_booking.Treatments.Add(treatment);
							SetTreatment();
							opusAppGrid.Refresh();
						}
					}

					SetModified(true);
				}
			}
			catch(Exception error)
			{
				HandleError(error);
			}
		}

		/// <summary>
		/// Clicking the tree only reloads prices; txtAmount is not recomputed until a rate option
		/// is clicked or SetPrice runs.
		/// </summary>
		private void treeTreatment_Click(object sender, EventArgs e)
		{
			try
			{
				LoadPrices();
			}
			catch(Exception error)
			{
				HandleError(error);
			}
		}

		#endregion

		#region All tohether

		/// <summary>
		/// Opens the booking category dialog and reloads the booking categories
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		public void OpenBookingCategory(object sender, EventArgs e)
		{
			new BookingCategoryUI(objUI).DisplayDialog();
			// The categories are reloaded after DisplayDialog returns, so changes made in the
			// dialog show up in the form.
			LoadBookingCategory(false);
		}

		/// <summary>
		/// Clamps each period to the booking's row range and then drops periods left with no
		/// length. For example, with the booking on rows 10–20, a period on rows 18–25 becomes
		/// 18–20. A period on rows 22–25 becomes 22–20 and is removed if its Duration is then zero
		/// or less.
		/// </summary>
		private void RecalculatePeriods()
		{
			// Removals are collected first because removing items from _booking.Periods inside the
			// foreach would break the enumeration.
			ArrayList delList = new ArrayList();
			foreach(Period period in _booking.Periods)
			{
				if(period.RowEnd > _booking.RowEnd)
				{
					period.RowEnd = _booking.RowEnd;
				}
				if(period.RowStart < _booking.RowStart)
				{
					period.RowStart = _booking.RowStart;
				}
				if(period.Duration <= 0)
				{
					delList.Add(period);
				}
			}

			while(delList.Count > 0)
			{
				_booking.Periods.Remove((Period) delList[delList.Count - 1]);
				delList.Remove(delList[delList.Count - 1]);
			}
		}

		/// <summary>
		/// Reallocates the five slot arrays to fit the new duration, copies over the rows the old
		/// and new arrays share, and then calls SetAutoPeriod. For example, a duration of 45 gives
		/// 45 / 5 + 1 = 10 rows, indices 0–9.
		/// </summary>
		private void DurationChanged()
		{
			int arrSize = _booking.Duration / 5 + 1;

			// The old arrays are kept so their contents can be copied into the new ones.
			object[,] arrEmp1Tmp = arrEmployee1;
			object[,] arrEmp2Tmp = arrEmployee2;
			object[,] arrEmp3Tmp = arrEmployee3;
			object[,] arrEmp4Tmp = arrEmployee4;
			object[,] arrEmp5Tmp = arrEmployee5;

			arrEmployee1 = new object[arrSize, 4];
			arrEmployee2 = new object[arrSize, 4];
			arrEmployee3 = new object[arrSize, 4];
			arrEmployee4 = new object[arrSize, 4];
			arrEmployee5 = new object[arrSize, 4];

			// Rows are copied from the lower bound up to, but not including, the smaller of the
			// two upper bounds. Going from 10 rows to 7, for instance, copies rows 0–5.
			int arrUBound = arrEmp1Tmp.GetUpperBound(0);
			if(arrEmployee1.GetUpperBound(0) < arrUBound)
			{
				arrUBound = arrEmployee1.GetUpperBound(0);
			}
			for(int i = arrEmp1Tmp.GetLowerBound(0); i < arrUBound; i++)
			{
				arrEmployee1[i, 0] = arrEmp1Tmp[i, 0];
				arrEmployee1[i, 1] = arrEmp1Tmp[i, 1];
				arrEmployee1[i, 2] = arrEmp1Tmp[i, 2];
				arrEmployee1[i, 3] = arrEmp1Tmp[i, 3];

				arrEmployee2[i, 0] = arrEmp2Tmp[i, 0];
				arrEmployee2[i, 1] = arrEmp2Tmp[i, 1];
				arrEmployee2[i, 2] = arrEmp2Tmp[i, 2];
				arrEmployee2[i, 3] = arrEmp2Tmp[i, 3];

				arrEmployee3[i, 0] = arrEmp3Tmp[i, 0];
				arrEmployee3[i, 1] = arrEmp3Tmp[i, 1];
				arrEmployee3[i, 2] = arrEmp3Tmp[i, 2];
				arrEmployee3[i, 3] = arrEmp3Tmp[i, 3];

				arrEmployee4[i, 0] = arrEmp4Tmp[i, 0];
				arrEmployee4[i, 1] = arrEmp4Tmp[i, 1];
				arrEmployee4[i, 2] = arrEmp4Tmp[i, 2];
				arrEmployee4[i, 3] = arrEmp4Tmp[i, 3];

				arrEmployee5[i, 0] = arrEmp5Tmp[i, 0];
				arrEmployee5[i, 1] = arrEmp5Tmp[i, 1];
				arrEmployee5[i, 2] = arrEmp5Tmp[i, 2];
				arrEmployee5[i, 3] = arrEmp5Tmp[i, 3];
			}

			SetAutoPeriod();
		}

		/// <summary>
		/// Applies the length in txtLength to the booking and the end picker, resizes the slot
		/// arrays and optionally re-checks working hours. It runs only when not loading.
		/// SetModified(true) runs even if validation fails.
		/// </summary>
		private void ChangeDuration()
		{
			if(!_loadingData)
			{
				Validate();
				if(ErrorProvider.Validate())
				{
					// The conversion relies on the validation that just passed to ensure txtLength
					// holds an integer.
					int duration = Convert.ToInt32(txtLength.Text);
					_booking.RowEnd = _booking.RowStart + duration;
					// cboEnd is changed while _loadingData is true, so handlers that check that
					// flag skip this change.
					_loadingData = true;
					cboEnd.Value = new DateTime(_booking.Date.Year, _booking.Date.Month, _booking.Date.Day,
						_booking.EndHour, _booking.EndMinute, 0);
					_loadingData = false;

					opusAppGrid.MaxRow = _booking.EndTime;
					opusAppGrid.Refresh();

					// DurationChanged must run after RowEnd is updated, because it sizes the slot
					// arrays from _booking.Duration.
					DurationChanged();

					if(_objUI.groupSettings[PlannerSettings.CheckWorkingPeriod].ValueToBool())
					{
						CheckWorkingPeriods();
					}
				}

				SetModified(true);
			}
		}

		/// <summary>
		/// Finds the employees whose working hours on the booking's resource and date fully cover
		/// the booking. Their IDs are joined into a comma-separated list used as an IN filter for
		/// cboEmployee. For example, hours 08:00–12:00 and 09:00–17:00 both cover a 10:00–11:00
		/// booking. If no employee matches, the user is informed and the combo is left unchanged.
		/// </summary>
		private void CheckWorkingPeriods()
		{
			string where = "";
			string comma = "";

			foreach(WorkingHour workingHour in _workinghours)
			{
				if(workingHour.Resource == _booking.Resource)
				{
					if(workingHour.Date.Date == _booking.Date.Date &&
						(workingHour.StartTime <=  _booking.StartTime && 
						workingHour.EndTime >= _booking.EndTime))
					{
						where = where + comma + workingHour.RespEmployeeID;
						comma = ",";
					}
				}
			}

			if(where == "")
			{
				UserMessage.ShowInformation(Properties.Resources.frmbooking_Callcenter_ChangedLength_noSchedule);
			}
			else
			{
				cboEmployee.DataSource = OpusGlobal.Instance().DSControlFiller.Employee.Select(
					"ActorID IN (" + where + ")");
				cboEmployee.DisplayMember = "DisplayedName";
				cboEmployee.ValueMember = "ActorID";
				cboEmployee_SelectedIndexChanged(this, new EventArgs());
			}

		}

		/// <summary>
		/// Clears every grid column and reloads bookings for the selected date. For a virtual
		/// resource, the bookings are fetched into _dsBooking, but the grid shows only the booking
		/// being edited and no working hours. Otherwise the bookings and working periods are
		/// fetched, filtered and bound.
		/// </summary>
		private void PopulateBookings()
		{
			TimeSlots timeslots = new TimeSlots();

			opusAppGrid.SearchBooking = null;

			foreach(Column column in opusAppGrid.Columns)
			{
				column.Timeslots.Clear();
				column.WorkingHours.Clear();
			}

			if(_booking.Resource.Virtual)
			{
				_dsBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamic(
					BookingDataSelection.BookingSortableAll | BookingDataSelection.BookingDetailSortableAll,
					dtpDate.Value, dtpDate.Value, cboEmployee.SelectedValue.ToString(),
					_booking.Resource.ID.ToString());

				timeslots.Add(_booking);

				opusAppGrid.Bookings = timeslots;
				opusAppGrid.RebindDataToColumns();
			}
			else
			{
				Resource resource = _booking.Resource;

				string employees = "";
				if(cboEmployee.SelectedValue != null)
				{
					employees = cboEmployee.SelectedValue.ToString();
				}

				// Each visible pride provider combo adds its selected ID to the list, so that
				// provider's bookings are fetched as well.
				if(cboPrideProvider1.Visible)
				{
					employees = employees + ", " + cboPrideProvider1.SelectedValue.ToString();
				}
				if(cboPrideProvider2.Visible)
				{
					employees = employees + ", " + cboPrideProvider2.SelectedValue.ToString();
				}

				_dsBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamic(
					BookingDataSelection.BookingSortableAll | BookingDataSelection.BookingDetailSortableAll,
					dtpDate.Value, dtpDate.Value, employees, resource.ID.ToString());

				DataSet dsWorkingPeriod =
					OpusGlobal.Instance().SchedulerWebService.GetWorkPeriodDynamic(
					WorkPeriodDataSelection.PeriodSortableAll | WorkPeriodDataSelection.CommentSortableAll,
					dtpDate.Value, dtpDate.Value, _booking.RespEmployeeID.ToString(), resource.ID.ToString(), 1);

				timeslots = objUI.ConvertDataToBookings(_dsBooking,
					opusAppGrid.Columns, true, true, false, true, this);

				{
					// Keeps only bookings with status ActiveModified, and drops any virtual ones
					// whose ID matches the current booking's ID × -1000 once the last digit is
					// removed from both. For example, BookingID 42 gives -42000, cut to "-4200",
					// so a virtual booking -42001 is removed. IDs are collected first so the
					// collection is not changed while it is being enumerated.
					ArrayList removeList = new ArrayList();

					foreach(Booking booking in timeslots)
					{
						if(booking.Status != eBookingStatus.ActiveModified)
						{
							removeList.Add(booking.BookingID);
						}
						else
						{
							string copyID = booking.BookingID.ToString();
							copyID = copyID.Substring(0, copyID.Length - 1);
							string virtualID = (_booking.BookingID * -1000).ToString();
							virtualID = virtualID.Substring(0, virtualID.Length - 1);
							if(booking.Virtual && copyID == virtualID)
							{
								removeList.Add(booking.BookingID);
							}
						}
					}

					foreach(long bookingID in removeList)
					{
						timeslots.Remove(bookingID);
					}
				}

				// Any loaded copy of the edited booking is removed before the live _booking object
				// is added, so it appears exactly once.
				if(timeslots.GetByID(_booking.BookingID) != null)
				{
					timeslots.Remove(_booking.BookingID);
				}

				timeslots.Add(_booking);
				opusAppGrid.Bookings = timeslots;

				opusAppGrid.WorkingHours = objUI.ConvertDataToWorkingHours(dsWorkingPeriod,
					opusAppGrid.Columns, true, true, eWorkingHourStatus.Normal, this);

				opusAppGrid.RebindDataToColumns();
			}
		}

		/// <summary>
		/// Sets up the grid with a placeholder resource column, plus the booking's resource when it
		/// is not virtual, and the single date from dtpDate. The resources and date are assigned
		/// before PopulateBookings, which walks opusAppGrid.Columns.
		/// </summary>
		private void IniAppGrid()
		{
			Resource tmpResource = new Resource(0, "Col1", "", "", "");
			opusAppGrid.Resources.Add("dummyresource1", tmpResource);

			if(!_booking.Resource.Virtual)
			{
				opusAppGrid.Resources.Add("Booking.Resource", _booking.Resource);
			}

			Dates dates = new Dates();
			dates.Add(new DateToDisplay(dtpDate.Value));
			opusAppGrid.Dates = dates;

			PopulateBookings();
		}

		#endregion

		#region Pride

		/// <summary>
		/// Parses txtPride one character per time step, starting at the booking start. "/" maps to
		/// Dentist, "." to Free1, "+" to Free2, "*" to Provider1 and "?" to Provider2, each writing
		/// into its own slot array; other characters only advance time. The parse then rebuilds
		/// _booking.Periods from all five arrays. With changeDuration set, the length grows by one
		/// step each time the text runs past the duration, and shrinks to the text length at the
		/// end when the text is shorter.
		/// </summary>
		public void PrideChanged(bool changeDuration = false)
		{
			if(!_loadingData)
			{
				string pridesymbol = txtPride.Text;
				int periodStartHour = _booking.StartHour;
				int periodStartMinute = _booking.StartMinute;
				int periodEndHour = _booking.StartHour;
				int periodEndMinute = _booking.StartMinute;

				// One pride character covers 5 minutes times the time unit; a unit of 3, for
				// example, gives 15 minutes.
				int timeStep = 5 * (byte) objUI.timeUnit;

				int totalLengthCount = 0;

				// Because _decreased starts true, an empty text with changeDuration set ends by
				// setting the length to 0.
				_decreased = true;
				_increased = false;

				while(pridesymbol.Length > 0)
				{
					totalLengthCount = totalLengthCount + timeStep;

					periodEndMinute = periodStartMinute + timeStep;
					while(periodEndMinute >= 60)
					{
						periodEndHour++;
						periodEndMinute = periodEndMinute - 60;
					}

					// This is the minutes from the booking start to the end of the current
					// character. For example, with a 09:50 start and 15-minute steps, the third
					// character ends at 10:35, giving 45 minutes and 3 steps. With a 30-minute
					// duration (2 steps), that exceeds the booking.
					int totalLength = new Time(periodEndHour, periodEndMinute).ToMinutes -
											new Time(_booking.StartHour, _booking.StartMinute).ToMinutes;

					int lengthFromPride = totalLength / timeStep;
					int currentLength = _booking.Duration / timeStep;
					if(lengthFromPride > currentLength)
					{
						if(changeDuration)
						{
							// The length is grown before SetPeriodArray runs because
							// ChangeDuration resizes the slot arrays, and the rows for this
							// character must already exist.
							_loadingData = true;
							txtLength.Text = (_booking.Duration + timeStep).ToString();
							_loadingData = false;
							ChangeDuration();
						}
						else
						{
							_increased = true;
							_decreased = false;
						}
					}
					else if(lengthFromPride == currentLength)
					{
						_decreased = false;
					}
					else if(lengthFromPride < currentLength)
					{
						_decreased = true;
					}

					string symbol = pridesymbol.Substring(0, 1);
					switch(symbol)
					{
						case "/":
							int empID = 0;
							if(cboEmployee.SelectedValue != null)
								empID = (int)cboEmployee.SelectedValue;

							SetPeriodArray(
								arrEmployee1,
								ePride.Dentist,
								new Time(periodStartHour, periodStartMinute),
								new Time(periodEndHour, periodEndMinute),
								new Time(_booking.StartHour, _booking.StartMinute),
									empID,
								(Color) lblPrideDentistSymbol.Tag);
							break;

						case ".":
							SetPeriodArray(
								arrEmployee2,
								ePride.Free1,
								new Time(periodStartHour, periodStartMinute),
								new Time(periodEndHour, periodEndMinute),
								new Time(_booking.StartHour, _booking.StartMinute),
								0,
								lblPrideFree1Symbol.BackColor);
							break;

						case "+":
							SetPeriodArray(
								arrEmployee3,
								ePride.Free2,
								new Time(periodStartHour, periodStartMinute),
								new Time(periodEndHour, periodEndMinute),
								new Time(_booking.StartHour, _booking.StartMinute),
								0,
								lblPrideFree2Symbol.BackColor);

							break;

						case "*":
							SetPeriodArray(
								arrEmployee4,
								ePride.Provider1,
								new Time(periodStartHour, periodStartMinute),
								new Time(periodEndHour, periodEndMinute),
								new Time(_booking.StartHour, _booking.StartMinute),
								(int)cboPrideProvider1.SelectedValue,
								(Color) lblPrideProvider1Symbol.Tag);
							break;

						case "?":
							SetPeriodArray(
								arrEmployee5,
								ePride.Provider2,
								new Time(periodStartHour, periodStartMinute),
								new Time(periodEndHour, periodEndMinute),
								new Time(_booking.StartHour, _booking.StartMinute),
								(int)cboPrideProvider2.SelectedValue,
								(Color) lblPrideProvider2Symbol.Tag);
							break;
					}

					// The current character is consumed, and the next one starts where this one
					// ended.
					pridesymbol = pridesymbol.Remove(0, 1);

					periodStartHour = periodEndHour;
					periodStartMinute = periodEndMinute;
				}

				// This uses the state left by the last character. For example, a duration of 60
				// with 15-minute steps and text "//" ends at 2 steps, which is fewer than 4, so
				// the length becomes 30.
				if(changeDuration && _decreased)
				{
					_loadingData = true;
					txtLength.Text = totalLengthCount.ToString();
					_loadingData = false;
					ChangeDuration();
				}

				// Periods are cleared and rebuilt from the arrays, so edits made earlier in this
				// loop are all reflected.
				_booking.Periods.Clear();
				SetPeriod(arrEmployee1, ePosition.pos1);
				SetPeriod(arrEmployee2, ePosition.pos2);
				SetPeriod(arrEmployee3, ePosition.pos3);
				SetPeriod(arrEmployee4, ePosition.pos4);
				SetPeriod(arrEmployee5, ePosition.pos4);

				opusAppGrid.ResetBlocking();
				opusAppGrid.Refresh();

				SetModified(true);
			}
		}

		/// <summary>
		/// Writes employeeID into column 1 of every row of arr, whether or not the slot is flagged,
		/// and then rebuilds _booking.Periods from all five arrays.
		/// </summary>
		private void ChangeEmployeePeriodArray(object[,] arr, ePride _symbol, int employeeID)
		{
			for(int i = arr.GetLowerBound(0); i <= arr.GetUpperBound(0); i++)
			{
				arr[i, 1] = employeeID;
			}
			_booking.Periods.Clear();
			SetPeriod(arrEmployee1, ePosition.pos1);
			SetPeriod(arrEmployee2, ePosition.pos2);
			SetPeriod(arrEmployee3, ePosition.pos3);
			SetPeriod(arrEmployee4, ePosition.pos4);
			SetPeriod(arrEmployee5, ePosition.pos4);

			SetModified(true);
		}

		
		#endregion

		#region Price

		/// <summary>
		/// Copies the label of the checked rate option into txtAmount. If several options are
		/// checked, the last in the order low, middle, high, own wins. If none is checked, the
		/// middle option is checked and used.
		/// </summary>
		private void SetPrice()
		{
			bool set = false;
			if(optLow.Checked)
			{
				set = true;
				txtAmount.Text = lblLow.Text;
			}
			if(optMiddle.Checked)
			{
				set = true;
				txtAmount.Text = lblMiddle.Text;
			}
			if(optHigh.Checked)
			{
				set = true;
				txtAmount.Text = lblHigh.Text;
			}

			if(optOwn.Checked)
			{
				set = true;
				txtAmount.Text = lblOwn.Text;
			}

			if(!set)
			{
				optMiddle.Checked = true;
				txtAmount.Text = lblMiddle.Text;
			}

			SetModified(true);
		}

		#endregion

		#region load data

		/// <summary>
		/// Loads the treatment and price-list data for the active orthodontist into _dsTreatment,
		/// binds the PriceList table, preselects the price list stored in setting 8002, and builds
		/// the tree.
		/// </summary>
		private void IniPriceList()
		{
			_dsTreatment = OpusGlobal.Instance().DentalWebService.GetTreatmentSchedularPriceList(
				OpusGlobal.Instance().ActiveEmployeeHandler.Orthodontist);

			cboPriceList.DisplayMember = "Name";
			// DisplayMember and ValueMember are set before DataSource, so the binding uses them
			// from the start.
			cboPriceList.ValueMember = "PriceListGUID";
			cboPriceList.DataSource = _dsTreatment.Tables["PriceList"];

			OpusSetting opusSetting = new OpusSetting(false);
			cboPriceList.SelectedValue =
				opusSetting.GetSetting(8002,
				1, SettingType.StandardOption);

			LoadTreatments();
		}

		#endregion

		#region help methodes

		/// <summary>
		/// Rebuilds the slot arrays and txtPride from _booking.Periods, writing one symbol per time
		/// step. It runs with _loadingData set, so the change to txtPride does not make
		/// PrideChanged re-parse the text.
		/// </summary>
		private void SetPrideText()
		{
			string text = "";
			string symbol = "";
			bool set = false;

			int timeStep = 5 * (byte) objUI.timeUnit;

			// There is one cell per time step plus one. The text is taken from the cells below the
			// upper bound, so a 60-minute booking with 15-minute steps gives 5 cells and 4
			// characters. Cells no period covers stay null and add nothing to the text.
			object[,] arrSymbols = new object[_booking.Duration / timeStep + 1, 1];

			_loadingData = true;

			foreach(Period period in _booking.Periods)
			{
				set = false;
				switch(period.Pride)
				{
					case ePride.Dentist:
						symbol = "/";
						set = true;

						int empID = 0;
						if(cboEmployee.SelectedValue != null)
							empID = (int)cboEmployee.SelectedValue;

						SetPeriodArray(
							arrEmployee1,
							period.Pride,
							period.StartTime,
							period.EndTime,
							new Time(_booking.StartHour, _booking.StartMinute),
							empID,
							(Color) lblPrideDentistSymbol.Tag);
						break;

					case ePride.Free1:
						symbol = ".";
						set = true;

						SetPeriodArray(
							arrEmployee2,
							period.Pride,
							period.StartTime,
							period.EndTime,
							new Time(_booking.StartHour, _booking.StartMinute),
							0,
							lblPrideFree1Symbol.BackColor);

						break;

					case ePride.Free2:
						symbol = "+";
						set = true;

						SetPeriodArray(
							arrEmployee3,
							period.Pride,
							period.StartTime,
							period.EndTime,
							new Time(_booking.StartHour, _booking.StartMinute),
							0,
							lblPrideFree2Symbol.BackColor);
						break;

					case ePride.Provider1:
						symbol = "*";
						set = true;

						// A provider's combo is shown and its colour resolved only for the first
						// such period. Later periods reuse the colour stored in the label's Tag.
						if(!cboPrideProvider1.Visible)
						{
							cboPrideProvider1.Visible = true;
							lblPrideProvider1Symbol.Visible = true;
							cboPrideProvider1.SelectedValue = period.EmployeeID;
							Color employeeForeColour = Color.Black;
							Color employeeColour = objUI.defaultColour;
							OpusGlobal.Instance().SetColorOnEmployee(
								period.EmployeeID, ref employeeForeColour, ref employeeColour);
							lblPrideProvider1Symbol.Tag = employeeColour;
						}

						SetPeriodArray(
							arrEmployee4,
							period.Pride,
							period.StartTime,
							period.EndTime,
							new Time(_booking.StartHour, _booking.StartMinute),
							period.EmployeeID,
							(Color) lblPrideProvider1Symbol.Tag);
						break;
					
					case ePride.Provider2:
						symbol = "?";
						set = true;

						if(!cboPrideProvider2.Visible)
						{
							cboPrideProvider2.Visible = true;
							lblPrideProvider2Symbol.Visible = true;
							cboPrideProvider2.SelectedValue = period.EmployeeID;
							Color employeeForeColour = Color.Black;
							Color employeeColour = objUI.defaultColour;
							OpusGlobal.Instance().SetColorOnEmployee(
								period.EmployeeID, ref employeeForeColour, ref employeeColour);
							lblPrideProvider2Symbol.Tag = employeeColour;
						}

						SetPeriodArray(
							arrEmployee5,
							period.Pride,
							period.StartTime,
							period.EndTime,
							new Time(_booking.StartHour, _booking.StartMinute),
							period.EmployeeID,
							(Color) lblPrideProvider2Symbol.Tag);
						break;
				}

				if(set)
				{
					// For example, with the booking at 09:00 and 15-minute steps, a period from
					// 09:30 to 10:00 fills cells 2 and 3.
					int periodStart = (period.StartTime.ToMinutes - _booking.StartTime.ToMinutes) / timeStep;
					int periodEnd = (period.EndTime.ToMinutes - _booking.StartTime.ToMinutes) / timeStep - 1;
					
					// The end is clamped so that a period running past the booking cannot write
					// beyond the last cell used for text.
					if(periodEnd >= arrSymbols.GetUpperBound(0))
						periodEnd = arrSymbols.GetUpperBound(0) - 1;
					for(int i = periodStart; i <= periodEnd; i++)
					{
						arrSymbols[i, 0] = symbol;
					}
				}
			}

			for(int i = 0; i < arrSymbols.GetUpperBound(0); i++)
			{
				text = text + arrSymbols[i, 0];
			}

			txtPride.Text = text;

			_loadingData = false;
		}

		/// <summary>
		/// Turns each run of consecutive flagged rows in arr into a Period at pos. Each row counts
		/// as 5 minutes, and the run's colour, pride and employee come from its first row. For
		/// example, with rows 2–4 flagged and a 09:00 start, the result is a 15-minute period
		/// starting at 09:10. Null rows count as unflagged.
		/// </summary>
		private void SetPeriod(object[,] arr, ePosition pos)
		{
			Time periodStart = new Time(0, 0);
			Time periodEnd = new Time(0, 0);
			Period period = null;

			bool found = false;
			for(int i = 0; i < arr.GetUpperBound(0); i++)
			{
				bool hasValue = false;
				if(arr[i, 0] != null)
				{
					hasValue = (bool) arr[i, 0];
				}
				if(hasValue)
				{
					if(!found)
					{
						found = true;

						// Rows are always 5 minutes apart, whatever the time unit, which matches
						// how SetPeriodArray indexes them.
						int minute = _booking.StartTime.ToMinutes + i * 5;
						int hour = minute / 60;
						minute = minute - hour * 60;
						periodStart = new Time(hour, minute);
						periodEnd = periodStart;
						// The opening Period only holds the run's start, colour, pride and
						// employee; its duration is zero here.
						Color colour = Color.FromArgb((int) arr[i, 2]);
						period = new Period(0,
							_booking,
							periodStart.Hours, periodStart.Minutes,
							periodEnd.ToMinutes - periodStart.ToMinutes,
							pos, "", colour, (ePride) arr[i, 3]);
						period.EmployeeID = (int) arr[i, 1];
					}
					// The run's end moves forward 5 minutes for every flagged row.
					int totalMinutes = periodEnd.ToMinutes + 5;
					int hours = totalMinutes / 60;
					totalMinutes = totalMinutes - hours * 60;
					periodEnd = new Time(hours, totalMinutes);
				}
				else
				{
					if(found)
					{
						// The run ends at an unflagged row, so a new Period with the accumulated
						// duration is added.
						Period tmpPeriod = new Period(0,
							_booking,
							period.StartHour, period.StartMinute,
							periodEnd.ToMinutes - periodStart.ToMinutes, 
							period.Position, "", period.Colour, period.Pride);
						tmpPeriod.EmployeeID = period.EmployeeID;
						_booking.Periods.Add(tmpPeriod);
					}
					periodStart = new Time(0, 0);
					period = null;
					found = false;
				}

				// A run still open at the last row scanned has no unflagged row after it to close
				// it, so it is added here.
				if(i == arr.GetUpperBound(0) - 1 & found)
				{
					Period tmpPeriod = new Period(0,
						_booking,
						period.StartHour, period.StartMinute,
						periodEnd.ToMinutes - periodStart.ToMinutes, 
						period.Position, "", period.Colour, period.Pride);
					tmpPeriod.EmployeeID = period.EmployeeID;
					_booking.Periods.Add(tmpPeriod);
				}
			}
		}

		/// <summary>
		/// Fills the 5-minute rows from periodStart up to periodEnd, excluding the end row,
		/// measured from bookingStart. Each row is first cleared in all five arrays, so a slot is
		/// flagged in at most one of them. A Helper pride writes false as its flag. For example,
		/// with a 09:00 start, 09:15–09:30 fills rows 3–5. The end is clamped to one below the
		/// array's upper bound.
		/// </summary>
		private void SetPeriodArray(object[,] arr, ePride _symbol, Time periodStart, Time periodEnd, Time bookingStart, int employeeID, Color employeeColour)
		{
			bool _available = true;
			if(_symbol == ePride.Helper)
			{
				_available = false;
			}

			int start = (periodStart.ToMinutes - bookingStart.ToMinutes) / 5;
			int end = (periodEnd.ToMinutes - bookingStart.ToMinutes) / 5 - 1;
			if(end >= arr.GetUpperBound(0))
				end = arr.GetUpperBound(0) - 1;
			for(int i = start; i <= end; i++)
			{
				arrEmployee1[i, 0] = false;
				arrEmployee2[i, 0] = false;
				arrEmployee3[i, 0] = false;
				arrEmployee4[i, 0] = false;
				arrEmployee5[i, 0] = false;
				arr[i, 0] = _available;
				arr[i, 1] = employeeID;
				arr[i, 2] = employeeColour.ToArgb();
				arr[i, 3] = _symbol;
			}
		}

		#endregion

		#endregion
	}
}
