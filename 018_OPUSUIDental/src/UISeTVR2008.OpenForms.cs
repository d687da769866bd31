/*
 * Opens the dental TVR2008, contract, certificate and patient-actor forms, forwards several calls
 * to the dental web service on the OpusGlobal singleton, and picks status images. Most methods
 * build a form, show it modally and return or discard its DialogResult. The web-service wrappers
 * either pass the result straight through or, in two cases, catch any exception, show its message
 * through UserMessage.ShowError and return false. CheckNecessaryFKParameters throws an
 * OpusException when one of the required employee, business or user identifiers is an empty
 * string.
 */
using System;
using System.Data;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

using OPUS.Global;
using OPUS.Original;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.DataAccess.Dental;
using OPUS.UI.General;
using OPUS.Main;

namespace OPUS.UI.Dental
{
	public partial class UISeTVR2008 : BaseUI
	{
		/// <summary>
		/// The rollback runs first through Service.RollBackTVR2008. SetPatient100ByJournalID is
		/// called with jrID only when that rollback returns true, and its result is returned. A
		/// false rollback returns false, and so does any exception, after its message is shown.
		/// </summary>
		public bool RollBackTVR2008AndSetP100(int SeClaimMEssageID, List<int> jrID)
		{
			try
			{
				int emplID=0;

				if (new Service().RollBackTVR2008( 0, SeClaimMEssageID, emplID, 200807, false))
					return OpusGlobal.Instance().DentalWebService.SetPatient100ByJournalID(jrID);
			}
			catch (System.Exception ex)
			{
				UserMessage.ShowError(ex.Message);
				return false;
			}

			return false;
		}



		








		public static void PrintExaminationFormReport(int examinationFormID)
		{
            MessageBox.Show("ToDo By QX");

        }








		public string GetTestimonalMessage()
		{
			return OpusGlobal.Instance().DentalWebService.GetTestimonalMessage();		
		}
		
		/// <summary>
		/// Picks an icon from the age of the timestamp: under 24 hours gives fkassan, under 48
		/// gives fkassanYellow, and anything older, or a null value, gives fkassanRed. Example: a
		/// value 30 hours old fails the 24-hour test and passes the 48-hour one, so the yellow
		/// image is returned. A future timestamp gives negative hours and so returns fkassan.
		/// </summary>
		public static Image GetFKImage(DateTime? dateTime)
		{
			if (dateTime.HasValue)
			{
				if ((DateTime.Now - dateTime).Value.TotalHours < 24)
					return Dental.Properties.Resources.fkassan;
				else if ((DateTime.Now - dateTime).Value.TotalHours < 48)
					return Dental.Properties.Resources.fkassanYellow;
				else
					return Dental.Properties.Resources.fkassanRed;
			}
			return Dental.Properties.Resources.fkassanRed;
		}

		/// <summary>
		/// Each call builds a new ten-image list. Indices 0 to 3 are the green rotation frames, 4
		/// is fkassanRedQM, 5 to 8 are the red rotation frames and 9 is fkassanGreenQM. Anything
		/// that indexes this list depends on the order of these Add calls.
		/// </summary>
		public static ImageList GetFKAnimationImageList()
		{
			ImageList imageList= new ImageList();

			imageList.Images.Add(Dental.Properties.Resources.fkassanGreen45);
			imageList.Images.Add(Dental.Properties.Resources.fkassanGreen135);
			imageList.Images.Add(Dental.Properties.Resources.fkassanGreen225);
			imageList.Images.Add(Dental.Properties.Resources.fkassanGreen315);
			
			imageList.Images.Add(Dental.Properties.Resources.fkassanRedQM);
			imageList.Images.Add(Dental.Properties.Resources.fkassanRed45);
			imageList.Images.Add(Dental.Properties.Resources.fkassanRed135);
			imageList.Images.Add(Dental.Properties.Resources.fkassanRed225);
			imageList.Images.Add(Dental.Properties.Resources.fkassanRed315);
			imageList.Images.Add(Dental.Properties.Resources.fkassanGreenQM);
			
			return imageList;
		}


		public bool DeletePaymentSpecificationByID(int SeFKResponseMessageID)
		{
			return OpusGlobal.Instance().DentalWebService.DeletePaymentSpecificationByID(SeFKResponseMessageID);
		}


		
		/// <summary>
		/// Any exception from the web service is shown to the user and reported as false rather
		/// than rethrown.
		/// </summary>
		public bool UpdateClaimIDBySeClaimMessageID(int SeClaimMessageID, string newClaimID)
		{
			try
			{
				return OpusGlobal.Instance().DentalWebService.UpdateClaimIDBySeClaimMessageID(SeClaimMessageID,newClaimID);
			}
			catch (System.Exception ex)
			{
				UserMessage.ShowError(ex.Message);
				return false;
			}
		}
		
		










		
        

		
        


		/// <summary>
		/// Open dialog to create pre defined dental contracts.
		/// </summary>
		public void OpenPreDefDentalContract(){
			// Shown non-modally with no owner, so this method returns at once.
			frmSePreDefDentalContract predefdc = new frmSePreDefDentalContract();
			predefdc.Show();
		}

		/// <summary>
		/// Modal, with senderForm as owner; the dialog result is discarded.
		/// </summary>
		public void OpenFKPatientActor(Form senderForm, int actorID)
		{
			frmSeFKPatientActor fspa=new frmSeFKPatientActor(actorID);
			fspa.ShowDialog(senderForm);
		}

		/// <summary>
		/// An empty list returns Cancel without showing anything. Only the first item's
		/// SeClaimMessageID is checked. If it is nonzero, that single message is opened by ID and
		/// the remaining items are not used. Otherwise the RecordID of every item is collected, and
		/// one form is opened over all of them.
		/// </summary>
		public DialogResult OpenTVR2008(List<OpusTVR2008ClassType> jrID, PatientHandler patientHandler, OPUS.Main.FKClaimMode claimMode)
		{
			if (jrID.Count > 0)
			{
				OpusTVR2008ClassType first = jrID[0];
				if (first.SeClaimMessageID != 0)
					return OpenTVR2008(first.SeClaimMessageID, patientHandler, claimMode);
				else
				{
					List<int> recordIDlist = new List<int>();
					foreach (OpusTVR2008ClassType tp in jrID)
						recordIDlist.Add(tp.RecordID);

					frmTVR2008 f = new frmTVR2008(recordIDlist, patientHandler, claimMode);
					return f.ShowDialog();
				}
			}
			return DialogResult.Cancel;
		}

		public DialogResult OpenTVR2008(int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
		{
			frmTVR2008 tvr = new frmTVR2008(tvrID, patientHandler, claimMode);
			return tvr.ShowDialog();
		}

		public DialogResult OpenTVR2008(Form mdiparent, int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
		{
			Form tvr = new frmTVR2008(tvrID, patientHandler, claimMode);
			tvr.MdiParent  = mdiparent;
			return tvr.ShowDialog();
		}

		/// <summary>
		/// clinicID reaches the form only when isStatisticalVisitMode is true. The form is returned
		/// unshown, so the caller decides how to display it.
		/// </summary>
		public Form GetTVRListForm(bool isStatisticalVisitMode = false, string clinicID = "", bool isStartedFromElderix = false)
		{
			frmTVR2008List tvrList = null;
			if (isStatisticalVisitMode)
				tvrList = new frmTVR2008List(clinicID);
			else
				tvrList = new frmTVR2008List();
			tvrList.IsStartedFromElderix = isStartedFromElderix;
			return tvrList;
		}

		/// <summary>
		/// Shown non-modally as an MDI child, so this method returns immediately.
		/// </summary>
		public void OpenTVR2008List(Form mdiparent)
		{
			frmTVR2008List tvrlst = new frmTVR2008List();
			tvrlst.MdiParent = mdiparent;
			tvrlst.Show();
			
		}

		/// <summary>
		/// The checks run in a fixed order, and the first empty value throws. An employee whose
		/// country code is non-empty and not "SE" must have an OrgNo; every other employee,
		/// including one with an empty country code, must have a DisplayedPersonalNo. After that
		/// come the business ClinicNo, the business OrgNo and the active user's
		/// PersonalIdentityNumber. Only the empty string is rejected, so a null value passes these
		/// comparisons.
		/// </summary>
		public void CheckNecessaryFKParameters()
		{

            if (OpusGlobal.Instance().ActiveEmployee.CountryCode != "" && OpusGlobal.Instance().ActiveEmployee.CountryCode != "SE")
            {
                if ((OpusGlobal.Instance().ActiveEmployee.OrgNo == ""))
                    throw new OpusException("För att kunna kommunicera med försäkringskassan måste behandlarens personnummer anges i registerkortet!", OpusExceptionType.Invalid, OpusExceptionSubType.InvalidType);
            }
            else 
            {
                if ((OpusGlobal.Instance().ActiveEmployee.DisplayedPersonalNo == ""))
                    throw new OpusException("För att kunna kommunicera med försäkringskassan måste behandlarens personnummer anges i registerkortet!", OpusExceptionType.Invalid, OpusExceptionSubType.InvalidType);
            }

			if(OpusGlobal.Instance().ActiveBusiness.ClinicNo=="")
				throw new OpusException("För att kunna kontakta försäkringskassan måste Klinik ID anges i företagets registerkort!"); 
			
			if(OpusGlobal.Instance().ActiveBusiness.OrgNo=="")
				throw new OpusException("För att kunna kontakta försäkringskassan måste organisationsnummer anges i registerkortet!"); 
			
			if(OpusGlobal.Instance().ActiveUser.PersonalIdentityNumber=="")
				throw new OpusException("För att kunna kontakta försäkringskassan måste personnummer anges för aktiv opusanvändare!"); 
			
		}

        public DialogResult OpenDentalCareContract2008List(int tvrID, PatientHandler patientHandler, FKClaimMode claimMode)
        {
            frmSubscription2008List dcc = new frmSubscription2008List();
            return dcc.ShowDialog();
        }

        public Form GetDentalCareContract2008ListForm()
		{
			return new frmSubscription2008List();
		}
        /// <summary>
        /// After the dialog closes, an OK result returns the chosen predefined contract ID, ATB1,
        /// ATB2, start date, diagnosis, STB and STB cause. Any other result returns Cancel with -1.
        /// </summary>
        public OpusDialogResult OpenSeDentalCareContract(int businessID, int patientID)
        {
            frmDentalCareContract f = new frmDentalCareContract(businessID, patientID);
            f.ShowDialog();

            if (f.DialogResult == DialogResult.OK)
                return new OpusDialogResult(DialogResult.OK, f.SePreDefDentalCareContractID, f.ATB1, f.ATB2, f.StartDate, f.Diagnosis, f.STB, f.STBCause);
            else
                return new OpusDialogResult(DialogResult.Cancel, -1);
        }		

		public void OpenCertificateList(Form parentForm)
		{
			// Measurement is paused while the modal list is open and resumed after it closes.
			PerformanceLogger.Instance.PauseMeasurement();
			frmCertificateList tvr = new frmCertificateList();
			tvr.ShowDialog();
			PerformanceLogger.Instance.ResumeMeasurement();
		}

		public void OpenCertificate(Form parentForm)
		{
			frmCertificate tvr=new frmCertificate();
			tvr.ShowDialog();
		}

		public DataTable OpenSeTVR2008ToothPosition(DataTable dt)
		{
			DataTable returnDataTable=dt;
			frmSeTVR2008ToothPosition tvr=new frmSeTVR2008ToothPosition(dt);
			returnDataTable=tvr.DtTeeth;
			tvr.ShowDialog();
			return returnDataTable;
		}

		public void OpenSeTVR2008Conditions(Form parentForm, string conditionText)
		{
			frmSeTVR2008Conditions tvr=new frmSeTVR2008Conditions(conditionText);
			tvr.ShowDialog();
		}
	}


}
