// Member moved unchanged out of DentalClaimUI.6.cs: it reads Employee.CountryCode, a member of 022's Employee/MainActor that stands nowhere
// (no actor query of the first commit names the employee's country code column).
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
		public void CheckNecessaryFKParameters()
		{

            // An employee with a non-blank country code other than "SE" is identified by OrgNo.
            // Blank or "SE" requires the displayed personal number instead.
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
    }
}
