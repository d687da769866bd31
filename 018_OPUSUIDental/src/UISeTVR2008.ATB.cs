using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;

using OPUS.Data.Main;
using OPUS.General;

using OPUS.UI.General;
using OPUS.Global;
using OPUS.Main;
using System.Text.RegularExpressions;
using System.Globalization;

namespace OPUS.UI.Dental
{
public partial class UISeTVR2008 : BaseUI
{
    OpusGlobal _opusGlb = OpusGlobal.Instance();

    /// <summary>
    /// Returns the date found in the commentary if present, otherwise null
    /// </summary>
    /// <param name="SioCommentary"></param>
    /// <returns></returns>
    private DateTime? GetPatientRegistrationDateFromSioCommentary(string SioCommentary)
    {
        // Every non-digit is stripped and the remaining digits are joined. For example,
        // "20201215testtevnsdvsjlxcv" gives "20201215". Digits from anywhere else in the
        // commentary are joined onto these, so the string is no longer eight digits and parsing
        // fails. SioCommentary must not be null: Regex.Replace throws on null, and that call sits
        // outside the try.
        string numbers = System.Text.RegularExpressions.Regex.Replace(SioCommentary, @"[^\d]", "");
        
        //Ex 20201215testtevnsdvsjlxcv
        try
        {
            // Only exactly eight digits forming a real date parse. Any other length, or an
            // impossible date such as month 13, throws and yields null.
            DateTime dt = DateTime.ParseExact(numbers, "yyyyMMdd", CultureInfo.InvariantCulture);
            return dt;
        }
        catch(Exception e)
        {
            return null;
        }
    }
    /// <summary>
    /// Returns true if the date in the commentary exists and is earlier than the start date
    /// </summary>
    /// <param name="fkCommentary"></param>
    /// <param name="startDate"></param>
    /// <returns></returns>
    public bool IsATBEnabledCheckByDate(string fkCommentary, DateTime startDate)
    {
        DateTime? dt = GetPatientRegistrationDateFromSioCommentary(fkCommentary);
        if(dt != null)
        {
            // The comparison is strict: a registration date equal to startDate returns false.
            if (dt < startDate)
                return true;
            else
                return false;
        }
        return false;
    }
    /// <summary>
    /// If the date in the commentary is 2017 or later, ask the user whether ATB should be used
    /// </summary>
    /// <param name="fkCommentary"></param>
    /// <returns></returns>
    public bool WantUseATBIfSioRegisteredAfter2017(string fkCommentary)
    {
        DateTime? dt = GetPatientRegistrationDateFromSioCommentary(fkCommentary);
        // A null date compares as false, so an unreadable commentary skips the question and allows
        // ATB. Only Yes allows ATB after 2017; Cancel refuses it.
        if (dt >= new DateTime(2017, 1, 1))
        {
            if (UserMessage.ShowQuestionYesCancel("Vänligen kontrollera när patienten är registrerad för att välja rätt ATB. Vill du använda ATB?") != DialogResult.Yes)
                return false;
        }
        return true;

    }
    public bool CanUseATB(int actorId)
    {
        if (new OPUS.DataAccess.Dental.TandenFetcher().HasPatientClaimForManualHandlingWithATB(actorId))
        {
            // The default button is No (Button2), so pressing Enter declines ATB.
            if (UserMessage.ShowQuestionNoYes("Ansökan om ATB för denna patient i denna period är redan inskickad men inte godkänd än. "
                + "ATB är tillgängliga tills de blir godkända. Vill du använda ATB?", MessageBoxDefaultButton.Button2) != DialogResult.Yes)
                return false;
        }
        return true;

    }


    // 4.0.1.63 














    public bool DeletePaymentSpecificationByID_V2(int SeFKResponseMessageID)
    {
        return OpusGlobal.Instance().DentalWebService.DeletePaymentSpecificationByID(SeFKResponseMessageID);
    }





	
	





}
}
