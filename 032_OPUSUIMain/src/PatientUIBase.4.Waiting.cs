// Members moved unchanged from PatientUIBase.4.cs; they wait for extension methods that stand nowhere (NotDBNullString,
// IsValidEmail) and another version's card form (chkAcceptsSMSSalesOffers).
using OPUS.TimeReg;
using OPUS.Report;
using CountMessage;
using OPUS.KRRConsumer;
using Florentis;
using nsERecMain.AppEnumsExceptions;
using nsMainFunctions;
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Windows.Forms;
using System.Web.Services;
using System.Web.Services.Description;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Main;
using System.Text.RegularExpressions;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Controllers;
using System.Data.Common;
using System.ServiceModel;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
    public partial class PatientUIBase : CustomerUIBase
    {
        /// <summary>
        /// Runs the base checks first and returns their result unchanged if they fail; each later
        /// check shows a warning and cancels on the first failure.
        /// </summary>
        public override DialogResult OKToSave()
        {

            OpusGlobal opusGlobal = OpusGlobal.Instance();
            DialogResult ok = base.OKToSave();
            if (ok == DialogResult.OK)
            {
                if (frmPatient.cboEmployee.SelectedIndex < 0)
                {
                    UserMessage.ShowWarning(frmPatient, Resources.frmChangeProvider_msgSelectProvider_Text);
                    return DialogResult.Cancel;
                }
                if (frmPatient.txtLastName.TextLength == 0)
                {
                    UserMessage.ShowWarning(frmPatient, Resources.ResText_Warn_NoLastName);
                    return DialogResult.Cancel;
                }

                // If should be numbers, check for numbers:..
                if (frmPatient.txtFirmBaseNo.TextLength > 0)
                {
                    try
                    {
                        // Only tests that the number parses as an int; values beyond the int range
                        // are rejected too.
                        int.Parse(frmPatient.txtFirmBaseNo.Text);
                    }
                    catch
                    {
                        UserMessage.ShowWarning(frmPatient, Resources.ResText_Warn_PatNoNotNumeric);
                        return DialogResult.Cancel;
                    }
                }
                if (bmActor.Position >= 0)
                {
                    var rowView = (DataRowView)bmActor.Current;
                    bool checkMobile = false;
                    // Spaces are stripped and written back to the row before validation, so the
                    // saved mobile is the cleaned one even if validation later cancels.
                    string mobile = rowView["mobile"].NotDBNullString().Replace(" ", "").Trim();
                    rowView.Row["Mobile"] = mobile;
                    frmPatient.opusPhone1.SetMobilePhone(mobile);
                    // The mobile is checked when one is entered or when SMS or SMS offers are
                    // chosen, so an empty number with SMS on fails as not numeric.
                    if (!string.IsNullOrEmpty(mobile) || frmPatient.chkSMS.Checked)
                    {
                        checkMobile = true;
                    }
                    if (frmPatient.chkAcceptsSMSSalesOffers.Checked)
                    {
                        checkMobile = true;
                    }

                    if (checkMobile)
                    {
                        if (!IsMobileNumberNumeric(mobile))
                        {
                            UserMessage.ShowWarning(frmPatient, Resources.frmPatient_errMsg_NoValidMobileNo.Replace("\\n", "\n"));
                            return DialogResult.Cancel;
                        }
                        string result = "";
                        SMS sms = new SMS();
                        // CheckMobile may rewrite the number through ref; a non-empty result means
                        // it rejected the number.
                        sms.CheckMobile(ref mobile, ref result);

                        if (!string.IsNullOrEmpty(result) || !checkValidMobileNo(mobile))
                        {
                            UserMessage.ShowWarning(frmPatient, Resources.frmPatient_errMsg_NoValidMobileNo.Replace("\\n", "\n"));
                            return DialogResult.Cancel;
                        }
                    }
                }

                if (!string.IsNullOrEmpty(frmPatient.txtEmail.Text) && !frmPatient.txtEmail.Text.IsValidEmail())
                {
                    UserMessage.ShowWarning(frmPatient, Resources.frmPatientBase_Invalid_EmailAddress);
                    return DialogResult.Cancel;
                }

                OpusCountry country = opusGlobal.App.Country;
                if (bmActor.Position >= 0)
                {
                    if (country == OpusCountry.Norway || country == OpusCountry.Finland)
                    {
                        #region If both PersonalNo and BirthDate is allready in use, and the AddressProt is not on, warn user

                        var rowView = (DataRowView)bmActor.Current;
                        String personalNo = Convert.ToString(rowView["PersonalNo"]);
                        // The duplicate check runs only when a personal number is set; BirthDate
                        // must then convert to a date or the exception reaches Save's handler.
                        if (!string.IsNullOrEmpty(personalNo))
                        {
                            DateTime birthDate = Convert.ToDateTime(rowView["BirthDate"]);

                            DataSet existingPatient = opusGlobal.MainWebService.GetPatientBySSN(birthDate, personalNo);
                            if (existingPatient.Tables["Patient"].Rows.Count > 0)
                            {
                                DataRow row = existingPatient.Tables["Patient"].Rows[0];
                                // A match on the patient being edited is not a duplicate; only the
                                // first returned patient is compared.
                                if ((int)rowView["ActorId"] != (int)row["ActorId"])
                                {
                                    // The warning text is built through the address protection
                                    // helper, so the other patient's details are shown according
                                    // to that protection level.
                                    byte addressProtection = OpusConvertDBNull.NullToByte(row["AddressProtection"]);
                                    var info = BusinessLogic.Helpers.AddressProtection.GetPatientInfo(Convert.ToString(row["CustomerNo"]), Convert.ToString(row["DisplayedName"]),
                                        Convert.ToString(row["DisplayedPersonalNo"]), addressProtection);
                                    UserMessage.ShowWarning(string.Format(Resources.frmPatientBase_PatientAlreadyExists, info));
                                    return DialogResult.Cancel;
                                }
                            }
                        }

                        #endregion
                    }
                }

                return DialogResult.OK;
            }
            return ok;
        }
    }
}
