/*
 * Builds the multi-line tooltip text for a preblock data row. Creating the helper fetches the
 * business, employee and booking category lists once through the web services. Each GetToolTipText
 * call reads the row's fields, substituting defaults for nulls, and gathers the row's booking
 * category child rows into a PreBlock. CreatePreBlockToolTipText then formats that PreBlock,
 * resolving names against the cached lists. The text runs in order: expiry notice, translated
 * type, the reschedule flag for Internet preblocks, each known booking category, the circumvention
 * flag, and the employee and company lines.
 */
using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Text;
using OPUS.UI.Scheduler.Properties;
using OPUS.Global;
using OPUS.Data.Main;
using System.Windows.Forms;

namespace OPUS.UI.Scheduler
{
    public class PreblockToolTipHelper
    {
        #region Variable

        /// <summary>
        /// These lists are fetched when the helper is constructed and kept for its lifetime. Later
        /// name lookups therefore reflect the data as it was at construction.
        /// </summary>
        private DataSet _businesses = OpusGlobal.Instance().MainWebService.GetBusinessList();
        private DataSet _employess = OpusGlobal.Instance().MainWebService.GetEmployeeDynamic(EmployeeDataSelection.AllEmployees);
        DataSet _dsBookingCategory = OpusGlobal.Instance().SchedulerWebService.GetBookingCategoryList();

        #endregion

        #region Constructor

        public PreblockToolTipHelper()
        { 

        }

        #endregion

        #region Method

        /// <summary>
        /// isPreblockModel only chooses which child relation supplies the booking categories. The
        /// rest of the row is read the same way either way.
        /// </summary>
        public string GetToolTipText(DataRow drPreblock, bool isPreblockModel = false)
        {

            // A null ExpireDate stays at the default DateTime. CreatePreBlockToolTipText treats
            // that value as having no expiry and prints no expired notice.
            DateTime expireDate = new DateTime();
            if (drPreblock["ExpireDate"] != DBNull.Value)
            {
                expireDate = (DateTime)drPreblock["ExpireDate"];
            }

            DateTime start = new DateTime();
            if (drPreblock["Start"] != DBNull.Value)
            {
                start = (DateTime)drPreblock["Start"];
            }

            int duration = 0;
            if (drPreblock["Duration"] != DBNull.Value)
            {
                duration = (int)drPreblock["Duration"];
            }


            Decimal amountEachHour = 0;
            if (drPreblock["AmountEachHour"] != DBNull.Value )
            {
                amountEachHour = (Decimal)drPreblock["AmountEachHour"];

            }

            // Defaults to 1 when null. The value is parsed from its string form, so any numeric
            // column type whose text fits Int16 is accepted.
            Int16 validFor = 1;
            if (drPreblock["ValidFor"] != DBNull.Value)
            {
                validFor = Int16.Parse(drPreblock["ValidFor"].ToString());
            }

            bool useAccumulatedAmount = false;
            if (drPreblock["UseAccumulatedAmount"] != DBNull.Value)
            {
                useAccumulatedAmount = (bool)drPreblock["UseAccumulatedAmount"];
            }

            bool allowAllReschedule = false;
            if (drPreblock["AllowAllReschedule"] != DBNull.Value)
            {
                allowAllReschedule = (bool)drPreblock["AllowAllReschedule"];
            }

            // PreBlockType, IsBlocking, Expires and Name are read without null checks, so these
            // columns must hold values. Expires must also be stored as Int16 for the unboxing cast
            // to succeed.
            PreBlock preblock = new PreBlock( 
                                             (ePreblockType)Convert.ToInt32(drPreblock["PreBlockType"]),
                                             (bool)drPreblock["IsBlocking"],
                                             (Int16)drPreblock["Expires"],
                                             expireDate,
                                             start,
                                             duration,
                                             Color.Black,
                                             drPreblock["Name"].ToString(),
                                             "",
                                             amountEachHour,
                                             validFor,
                                             useAccumulatedAmount,
                                             allowAllReschedule);


            // The named relation must exist in the row's DataSet for GetChildRows to find the
            // category rows.
            string bookingRelation = "lnkPreblockBookingCategory";

            if ( isPreblockModel == true)
            {
                bookingRelation = "lnkPreblockModelBookingCategory";
            }
            ItemBookingCategories itemBookingCategories = new ItemBookingCategories();
            DataRow[] drBookingsCategories = drPreblock.GetChildRows(bookingRelation);

            // Each child row becomes one ItemBookingCategory, in the order GetChildRows returns
            // them. No child rows give an empty collection, and then no category lines are
            // printed.
            for (int x = 0; x < drBookingsCategories.Length; x++)
            {
                ItemBookingCategory itemBookingCategory = new ItemBookingCategory();
                itemBookingCategory.AllowItem = (bool)drBookingsCategories[x]["AllowItem"];
                itemBookingCategory.BookingCategoryGUID = drBookingsCategories[x]["BookingCategory_GUID"].ToString();
                itemBookingCategories.Add(itemBookingCategory);
            }

            preblock.ItemBookingCategories = itemBookingCategories;

            return CreatePreBlockToolTipText(preblock);
        }

        private string CreatePreBlockToolTipText(PreBlock preblock)
        {
            //hent foretagsnavn og medarbejdernavn
            string companyName = GetCompanyName(preblock.BusinessID);
            string employeeName = GetEmployeeName(preblock.RespEmployeeID);

            StringBuilder message = new StringBuilder();

            //hvis forhåndsbestillingen er udløbet, skal det tilføjes til teksten
            if (preblock.ExpireDate != new DateTime() && DateTime.Compare(preblock.ExpireDate, DateTime.Now) < 0)
            {
                message.AppendLine(string.Format(Properties.Resources.frmPreblockUpdate_ExpiredFlagg_Text, preblock.ExpireDate.ToShortDateString()));
                message.AppendLine();
            }

            //forhåndsblokering type
            string preBlockTypeTranslation = GetPreBlockTypeTranslation(preblock.PreBlockType);
            // The line always reads label, colon, translation. For ePreblockType.None the
            // translation is empty, so only the label is shown.
            message.AppendLine(string.Format("{0}: {1}", Properties.Resources.frmPreblock_grpType_Text, preBlockTypeTranslation));
            message.AppendLine();

            //hvis forhåndsblokering type er ude, skal den information også vises.
            if (preblock.PreBlockType == ePreblockType.Internet)
            {
                string allowAllRescheduleintl;
                if (preblock.AllowAllReschedule)
                {
                    allowAllRescheduleintl = Properties.Resources.Preblock_ToolTip_Yes;
                }
                else
                {
                    allowAllRescheduleintl = Properties.Resources.Preblock_ToolTip_No;
                }

                message.AppendLine(string.Format("{0}: {1}", Properties.Resources.frmPreblock_chkAllowAllReschedule_Text, allowAllRescheduleintl));
                message.AppendLine();
            }

            // Categories are printed in collection order, one line each.
            foreach (ItemBookingCategory itemBookingCategory in preblock.ItemBookingCategories)
            {

                // Takes the first BookingCategory row whose GUID matches. A category with no match
                // in the cached list is skipped silently.
                DataRow row = _dsBookingCategory.Tables["BookingCategory"].Select("BookingCategoryGUID = '" + itemBookingCategory.BookingCategoryGUID + "'").FirstOrDefault();

                if (row != null)
                {
                    string allowItem;

                    if (itemBookingCategory.AllowItem)
                    {
                        allowItem = OPUS.UI.General.Properties.Resources.ResText_Allow;
                    }
                    else
                    {
                        allowItem = OPUS.UI.General.Properties.Resources.ResText_DoNotAllow;
                    }

                    string bookingCategoryName = row["BookingCategoryName"].ToString();
                    // Newlines are removed from the category name so that each category stays on a
                    // single tooltip line.
                    bookingCategoryName = bookingCategoryName.Replace(System.Environment.NewLine, "");
                    message.AppendLine(string.Format("{0}: {1}", bookingCategoryName, allowItem));
                }
            }

            string preBlockCanBeCircumvented;
            // The flag is inverted: a blocking preblock shows No for "can be circumvented", and a
            // non-blocking one shows Yes.
            if (preblock.IsBlocking)
            {
                preBlockCanBeCircumvented = Properties.Resources.Preblock_ToolTip_No;
            }
            else
            {
                preBlockCanBeCircumvented = Properties.Resources.Preblock_ToolTip_Yes;
            }

            message.AppendLine();
            message.AppendLine(string.Format("{0}: {1}", Properties.Resources.PreBlock_CanBeCircumvented, preBlockCanBeCircumvented));


            // The blank separator line is added only when at least one name resolved. The employee
            // line always comes before the company line.
            if (!string.IsNullOrWhiteSpace(employeeName) || !string.IsNullOrWhiteSpace(companyName))
            {
                //indsæt foretagsnavn og medarbejdernavn tekst
                message.AppendLine();

                if (!string.IsNullOrWhiteSpace(employeeName))
                {
                    message.AppendLine(employeeName);
                }

                if (!string.IsNullOrWhiteSpace(companyName))
                {
                    message.AppendLine(companyName);
                }
            }


            return message.ToString();
        }

        /// <summary>
        /// Returns an empty string when no Business row has this ActorID. The caller then omits the
        /// company line.
        /// </summary>
        private string GetCompanyName(int businessID)
        {
            string companyName = string.Empty;

            DataRow row = _businesses.Tables["Business"].Select("ActorID = " + businessID.ToString()).FirstOrDefault();
            if (row != null)
            {
                companyName = row["CompanyName"].ToString();
            }


            return companyName;
        }

        private string GetEmployeeName(int employeeID)
        {
            string employeeName = string.Empty;

            DataRow row = _employess.Tables["Employee"].Select("ActorID = " + employeeID.ToString()).FirstOrDefault();
            if (row != null)
            {
                // For example, EmployeeNo 12 produces "12 - " followed by the displayed name. An
                // ID that is not found returns an empty string, and the caller omits the line.
                employeeName = String.Format("{0} - {1}", row["EmployeeNo"], row["DisplayedName"]);
            }


            return employeeName;
        }

        private string GetPreBlockTypeTranslation(ePreblockType preblockType)
        {
            string preBlockTypeTranslation = string.Empty;

            // Any value without a case, including None, leaves the result as the empty string.
            switch (preblockType)
            {
                case ePreblockType.None:
                    preBlockTypeTranslation = string.Empty;
                    break;
                case ePreblockType.Standard:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Standard;
                    break;
                case ePreblockType.Administration:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Administration;
                    break;
                case ePreblockType.Price:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Price;
                    break;
                case ePreblockType.Treatment:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Treatment;
                    break;
                case ePreblockType.Patient:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Patient;
                    break;
                case ePreblockType.Recall:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Recall;
                    break;
                case ePreblockType.Internet:
                    preBlockTypeTranslation = Properties.Resources.Preblock_ToolTip_Internet;
                    break;
            }

            return preBlockTypeTranslation;
        }

        #endregion
    }
}
