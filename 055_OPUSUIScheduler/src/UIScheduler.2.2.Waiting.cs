// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.2.2.cs; each member with its first error:
//   public Booking CreateBooking(Form parentForm, OPUS.Data.Main.Patient patient, string recal  --  CS1061: 'PlannerDS' does not contain a definition for 'Employee' and no accessible extension method 'Employee' accepting a first argument of type 'PlannerDS' could be found
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OpusMessage;
using Booking = OPUS.UI.Scheduler.Booking;
using Color = System.Drawing.Color;
using Font = System.Drawing.Font;
using Resources = OPUS.UI.Scheduler.Resources;
using Period = OPUS.UI.Scheduler.Period;
using Infragistics.Win.UltraWinGrid;
// stands nowhere: using OPUS.Main.MultiLang;
// stands nowhere: using OPUS.UI.General.DataCacheService;
// stands nowhere: using OPUS.BusinessLogic.PriceLists.Services;
using log4net;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
		/// <summary>
		/// Create a new booking
		/// </summary>
		public Booking CreateBooking(Form parentForm, OPUS.Data.Main.Patient patient, string recallGUID, DateTime date, string bookingCategoryGUID, int hour, int minute, int duration, string description, Resource resource, bool personalBooking, DataRow drBookingModel)
		{            
			//Get active employee and business
			int employeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;
			string label = "";

			//If personal booking reset patient
			if (!personalBooking)
			{
				// A non-patient actor cannot be a patient on the booking, so an empty patient is
				// used instead.
				if (patient.ActorType != OPUS.Data.Main.ActorType.Patient)
				{
					patient = new OPUS.Data.Main.Patient();
				}
			}
			else
			{
				// Personal bookings never carry a patient.
				patient = new OPUS.Data.Main.Patient();
			}

			//Get booking caption
			label = this.GetBookingCaption(patient, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString(), 0);

			//Get the colour of the employee 
			Color bookingColour = Color.Black;
			Color colour = defaultColour;
			OPUS.Global.OpusGlobal.Instance().SetColorOnEmployee(employeeID, ref bookingColour, ref colour);

			Booking b;
            // In this case the booking has no responsible employee (employee ID 0). The display
            // number and colour still come from the active employee.
            if (resource.ResourceType >= 2 && OPUS.Global.OpusGlobal.Instance().App.MinorType == MinorApplicationType.HomeCare) //Hjemmesykepleien
			{ 
				b = new Booking(null, patient, -1, 0, OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, hour, minute, duration, recallGUID, "", label, description, colour, true, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString());
			}
			else
			{ 
				b = new Booking(null, patient, -1, employeeID, OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID, hour, minute, duration, recallGUID, "", label, description, colour, true, OPUS.Global.OpusGlobal.Instance().ActiveEmployee.DisplayedEmployeeNo.ToString());
			}

			//Set the date
			b.Date = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);

			//Set the resource
			b.Resource = resource;

            //Set the booking category
            b.BookingCategoryGUID = bookingCategoryGUID;

            b.RegByUserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
            b.RegByUserName = OPUS.Global.OpusGlobal.Instance().ActiveUser.ShortName;

            // The patient colour is worked out from the health group on the booking date, so it
            // must come after Date is set.
            b.PatientColor = GetPatientColour(personalBooking, b.GetPatientHealthGroup(b.Date));

			// Template values override the parameters. For example, a template category replaces
			// bookingCategoryGUID, which was set just above.
			if (drBookingModel != null)
			{
                if (drBookingModel["BookingCategory_GUID"] != System.DBNull.Value)
                    b.BookingCategoryGUID = drBookingModel["BookingCategory_GUID"].ToString();

                if (drBookingModel["SetToBeCalled"] != System.DBNull.Value)
                    b.SetToBeCalled = (bool)drBookingModel["SetToBeCalled"];

                if (drBookingModel["MoveNextRecall"] != System.DBNull.Value)
                    b.MoveNextRecall = (bool)drBookingModel["MoveNextRecall"];

                // These template columns are cast without a DBNull check, so they must never be
                // null.
                b.BookingModel_ID = (int)drBookingModel["BookingModelID"]; 

                b.ChangeInWeb = (bool)drBookingModel["UseInChangeInWeb"]; 
                b.CancelInWeb = (bool)drBookingModel["UseInCancelInWeb"]; 
				
				//Add periods specified for this booking. 
                foreach (DataRow dr in drBookingModel.GetChildRows("Period"))
				{
                    // The template period stores only a time of day. Its hour and minute are added
                    // to the booking start. A booking at 09:00 with PeriodStart 00:30 gives a
                    // period at 09:30, so period times are offsets from the booking start.
                    DateTime start = b.Date.AddHours(((DateTime)dr["PeriodStart"]).Hour).AddMinutes(((DateTime)dr["PeriodStart"]).Minute);
                    ePride pride = ePride.Dentist;
                    Color c = defaultColour;     
                    if (dr["Pride"] != System.DBNull.Value)
                    {
                        pride = (ePride)Convert.ToInt32(dr["Pride"]);
                    }
					// The period gets the default colour and no employee first. The branches below
					// fill these in.
					Period p = new Period((int)dr["PeriodID"], b, start.Hour, start.Minute, (int)dr["PeriodDuration"], ePosition.pos1, "", c, pride);
                    p.EmployeeID = 0;
                     
					// With no fixed employee, the provider role decides who does the period.
					// Dentist means the active employee. Provider1 and Provider2 use the employee
					// set as that role's provider on the active employee. Free1 and Free2 get
					// fixed colours and no employee.
					if (dr["Employee_ID"] == DBNull.Value)
					{
					    switch (pride)
					    {
                            case ePride.Dentist : //Dentist
                                c = defaultColour;
                                OpusGlobal.Instance().SetColorOnEmployee(employeeID, ref bookingColour, ref c);
                                p.Colour = c;      
                                p.EmployeeID = employeeID;
					            break;
                            case ePride.Provider1: //Evt Hygienist 
					                DataRow[] empList1 = dsPlanner.Employee.Select("ActorID = " + employeeID);
                                    if (empList1.Length > 0)
                                    {
                                        DataRow emp1 = empList1[0];
                                        // When the role has no provider set, the period keeps
                                        // employee 0 and the default colour.
                                        if (emp1["Pride1Emp_ID"] != System.DBNull.Value)
                                        {
                                            int respEmployeeID = (int)emp1["Pride1Emp_ID"];
                                            c = defaultColour;
                                            OpusGlobal.Instance().SetColorOnEmployee(respEmployeeID, ref bookingColour, ref c);
                                            p.Colour = c;
                                            p.EmployeeID = respEmployeeID;
                                        }
                                    }
					            break;
					        case ePride.Provider2:
					                DataRow[] empList = dsPlanner.Employee.Select("ActorID = " + employeeID);
                                    if (empList.Length > 0)
                                    {
                                        DataRow emp = empList[0];
                                        if (emp["Pride2Emp_ID"] != System.DBNull.Value)
                                        {
                                            int respEmployeeID = (int)emp["Pride2Emp_ID"];
                                            c = defaultColour;
                                            OpusGlobal.Instance().SetColorOnEmployee(respEmployeeID, ref bookingColour, ref c);
                                            p.Colour = c;
                                            p.EmployeeID = respEmployeeID;
                                        }
                                    }
					            break;
                            case ePride.Free1:
					            p.Colour = OPUSColours.PrideColourFree1; //Free1
					            break;
                            case ePride.Free2:
					            p.Colour = OPUSColours.PrideColourFree2; //Free2
					            break; 
					    }

						
					}
					else
					{
					    c = defaultColour;
                        OpusGlobal.Instance().SetColorOnEmployee((int)dr["Employee_ID"], ref bookingColour, ref c);
                        p.Colour = c;
                        p.EmployeeID = (int)dr["Employee_ID"];
					}
                    b.Periods.Add(p);
				}

				Color treatmentColour = Color.White;
				decimal price = 0;
				foreach (DataRow dr in drBookingModel.GetChildRows("lnkBookingTreatment"))
				{
					decimal treatmentPrice = 0;
					string textPatient = "";
					string textDentist = "";
					bool isMain = false;
					if (dr["Amount"] != System.DBNull.Value)
						treatmentPrice = (decimal)dr["Amount"];

					if (dr["Text"] != System.DBNull.Value)
						textPatient = dr["Text"].ToString(); 
					
					if (dr["Name"] != System.DBNull.Value)
						textDentist = dr["Name"].ToString();

					if (dr["IsMain"] != System.DBNull.Value)
						isMain = (bool)dr["IsMain"];

					// Only a main treatment sets the booking's treatment colour. If there are
					// several, the last one with a colour wins. With none, the colour stays white.
					if (isMain && dr["ColourInScheduler"] != System.DBNull.Value)
					{
						treatmentColour = Color.FromArgb((int)dr["ColourInScheduler"]);
					}
					
					Treatment t = new Treatment((int)dr["lnkBookingTreatmentID"], dr["Treatment_GUID"].ToString(), textPatient, textDentist, treatmentPrice, isMain, (int)dr["ItemCodeGroup_ID"]);

					if (dr["PriceRateType"] != System.DBNull.Value)
						t.PriceRateType = (ePriceRate)Convert.ToInt32(dr["PriceRateType"]);

					//Maybe the price rate is not set, but the PriceListGUID is appended to the treatment object instead 
					if (dr["PriceList_GUID"] != System.DBNull.Value)
					    t.PriceList_GUID = dr["PriceList_GUID"].ToString();
					if (dr["InsurancePriceList_GUID"] != System.DBNull.Value)
					    t.InsurancePriceList_GUID = dr["InsurancePriceList_GUID"].ToString();

					//===========================
					//Append  DataBookingTreatment item!!

					//EMPLOYEELICENSEID && BUSINESSLICENSEID sent
					int EmployeeLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(b.RespEmployeeID);
					int BusinessLicenseID = OPUS.Global.OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(b.BusinessID);

					OPUS.Data.Main.DataBookingTreatmentRecord rw = new OPUS.Data.Main.DataBookingTreatmentRecord();
					rw.UserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
					rw.CustomerID = b.Patient.ActorID;
					rw.EmployeeLicenseID = EmployeeLicenseID;
					rw.BusinessLicenseID = BusinessLicenseID;
					// ToString() of DBNull gives an empty string, so missing price list GUIDs are
					// stored as empty strings here.
					rw.InsurancePriceListGUID = dr["InsurancePriceList_GUID"].ToString();
					rw.PriceListGUID = dr["PriceList_GUID"].ToString();	

					if (dr["DentalRecord_ID"] != System.DBNull.Value)
						rw.RecordID = (int)dr["DentalRecord_ID"];

					// Each treatment record starts with status "P".
					rw.Status = "P";
					rw.TreatmentGUID = dr["Treatment_GUID"].ToString();
					rw.Amount = treatmentPrice;

					//Set Price rate usd to determing from which price list the treatment item came from
					if (dr["PriceRateType"] != System.DBNull.Value)
						rw.PriceRate = (ePriceRate)Convert.ToInt32(dr["PriceRateType"]);

					t.DataBookingTreatmentItem = rw;

					b.Treatments.Add(t);
					//======================================
					price = price + treatmentPrice;
				}
				// The cost is the sum of all treatment amounts. Missing amounts count as 0.
				b.Cost = price;
				b.TreatmentColor = treatmentColour;	
			}
			
			return b;
		}
    }
}
