// Members moved unchanged out of DentalClaimUI.6.cs that open FK claim screens: frmSeTVR2008Conditions, frmSeTVR2008ToothPosition,
// frmCertificate, frmCertificateList and frmDentalCareContract stand nowhere (not in the first commit); frmTVR2008List
// and frmSubscription2008List are left out of 018 (the OpenTVR2008 openers are back in DentalClaimUI.6.cs: frmTVR2008 builds).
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

        public OpusDialogResult OpenSeDentalCareContract(int businessID, int patientID)
        {
            frmDentalCareContract f = new frmDentalCareContract(businessID, patientID);
            f.ShowDialog();

            // Only OK carries the contract values. Cancel returns -1 as the predefined contract
            // ID.
            if (f.DialogResult == DialogResult.OK)
                return new OpusDialogResult(DialogResult.OK, f.SePreDefDentalCareContractID, f.ATB1, f.ATB2, f.StartDate, f.Diagnosis, f.STB, f.STBCause);
            else
                return new OpusDialogResult(DialogResult.Cancel, -1);
        }		

		public void OpenCertificateList(Form parentForm)
		{
			// Measurement is paused while the modal list is open, so time spent in the dialog is
			// not measured.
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
