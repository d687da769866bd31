/*
 * Adds business settings on top of MainActor, each property mapping to a column of the row exposed
 * as drActor. Most numeric and enum getters fall back to a hard-coded default from getDefaultValue
 * when there is no row or the cell is DBNull. That default comes back as a string and the getter
 * parses it into its own type, so defaults and stored values go through different conversions.
 * Flag and text properties use OpusConvertDBNull helpers and give false, 0 or an empty string with
 * no row. LogoType reads and writes the first child row of the ImageActor relation, and Business
 * derives from BusinessBase without adding members.
 */
using System;
using System.Data;
using System.Data.SqlTypes;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

using OPUS.Data.Main;
using OPUS.BusinessLogic.Enums;
using OPUS.General;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Every setter writes through drActor with no row check, so a row must be attached before any
    /// property is assigned.
    /// </summary>
    public class BusinessBase : MainActor
    {
        public BusinessBase()
        {
        }

        public BusinessBase(DataRow dr)
            : base(dr)
        {
        }

        public int Enterprise_ID
        {
            get { return (drActor == null) ? 0 : OpusConvertDBNull.NullToInt(drActor["Enterprise_ID"]); }
            set { drActor["Enterprise_ID"] = value; }
        }

        /// <summary>
        /// This is the only property here that reads beyond drActor itself, by way of the row's
        /// child relation.
        /// </summary>
        public Image LogoType
        {
            get
            {
                if (drActor == null) return null;

                // Only the first child row of the ImageActor relation is used. With none, the logo
                // is null.
                DataRow[] drs = drActor.GetChildRows("ImageActor");
                if (drs != null && drs.Length > 0)
                {
                    DataRow drImageActor = drs[0];

                    if (drImageActor["ActorImage"] != System.DBNull.Value)
                    {
                        // Any failure while decoding the bytes into a Bitmap is swallowed and the
                        // getter falls through to null. Unreadable image data therefore looks the
                        // same as no logo.
                        try
                        {
                            return new Bitmap(new MemoryStream((byte[])drImageActor["ActorImage"]));
                        }
                        catch
                        {
                        }
                    }
                }

                return null;
            }
            // Stores the image as PNG bytes, which the getter reads back as byte[]; with no child
            // row the value is silently dropped.
            set
            {
                DataRow[] drs = drActor.GetChildRows("ImageActor");
                if (drs != null && drs.Length > 0)
                {
                    // Assigning null clears the cell to DBNull, which the getter then reports as
                    // no logo.
                    if (value == null)
                        drs[0]["ActorImage"] = System.DBNull.Value;
                    else
                    {
                        using (MemoryStream ms = new MemoryStream())
                        {
                            value.Save(ms, ImageFormat.Png);
                            drs[0]["ActorImage"] = ms.ToArray();
                        }
                    }
                }
            }
        }

        public int BLID
        {
            // BLID maps to the BusinessLicenseID column.
            get { return (drActor == null) ? 0 : OpusConvertDBNull.NullToInt(drActor["BusinessLicenseID"]); }
            set { drActor["BusinessLicenseID"] = value; }
        }

        public Int16 DaysToDue
        {
            get
            {
                // With no row, the default string "10" from getDefaultValue is parsed to 10.
                if (drActor == null)
                    return Int16.Parse(this.getDefaultValue(BusinessDefaultProperty.DaysToDue));

                // A stored value goes through ToString and Convert.ToInt16, so any numeric cell
                // type is accepted. A value outside -32768..32767 throws OverflowException.
                if (drActor["DaysToDue"] == System.DBNull.Value)
                    return Int16.Parse(this.getDefaultValue(BusinessDefaultProperty.DaysToDue));
                else
                    return Convert.ToInt16(drActor["DaysToDue"].ToString());
            }
            set { drActor["DaysToDue"] = value; }
        }

        public Int16 DaysDueToReminder1
        {
            get
            {
                // The fallback here is 7, e.g. a DBNull DaysDueToReminder1 cell reads as 7.
                if (drActor == null)
                    return Int16.Parse(this.getDefaultValue(BusinessDefaultProperty.DaysDueToReminder1));

                if (drActor["DaysDueToReminder1"] == System.DBNull.Value)
                    return Int16.Parse(this.getDefaultValue(BusinessDefaultProperty.DaysDueToReminder1));
                else
                    return Convert.ToInt16(drActor["DaysDueToReminder1"].ToString());
            }
            set { drActor["DaysDueToReminder1"] = value; }
        }

        public Int16 DaysDueToReminder2
        {
            get
            {
                // Falls back to 0, the same as DaysToDeptRecovery, ReminderFee, ReminderFee2 and
                // DeptRecoveryFee.
                if (drActor == null)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysDueToReminder2));

                if (drActor["DaysDueToReminder2"] == System.DBNull.Value)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysDueToReminder2));
                else
                    return Convert.ToInt16(drActor["DaysDueToReminder2"].ToString());
            }
            set { drActor["DaysDueToReminder2"] = value; }
        }

        public Int16 DaysToDeptRecovery
        {
            get
            {
                if (drActor == null)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysToDeptRecovery));

                if (drActor["DaysToDeptRecovery"] == System.DBNull.Value)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysToDeptRecovery));
                else
                    return Convert.ToInt16(drActor["DaysToDeptRecovery"].ToString());
            }
            set { drActor["DaysToDeptRecovery"] = value; }
        }

        public Int16 DaysReminder
        {
            get
            {
                // DaysReminder shares DaysToDue's fallback of 10.
                if (drActor == null)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysReminder));

                if (drActor["DaysReminder"] == System.DBNull.Value)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysReminder));
                else
                    return Convert.ToInt16(drActor["DaysReminder"].ToString());
            }
            set { drActor["DaysReminder"] = value; }
        }

        public decimal InvoiceFee
        {
            get
            {
                // decimal.Parse of the default "25" gives 25. The default strings hold plain
                // integers, so the current culture's decimal separator does not affect them.
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.InvoiceFee));

                // A stored value is unboxed as decimal, so the InvoiceFee column must be of
                // decimal type; other numeric cell types would throw InvalidCastException.
                if (drActor["InvoiceFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.InvoiceFee));
                else
                    return (decimal)drActor["InvoiceFee"];
            }
            set { drActor["InvoiceFee"] = value; }
        }

        public decimal ReminderFee
        {
            get
            {
                // ReminderFee falls back to 0, parsed with decimal.Parse like InvoiceFee.
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.ReminderFee));

                if (drActor["ReminderFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.ReminderFee));
                else
                    return (decimal)drActor["ReminderFee"];
            }
            set { drActor["ReminderFee"] = value; }
        }

        public ExportFormatEnum ExportFileType
        {
            get
            {
                // The default is the integer of ExportFormatEnum.Blank, turned back into the enum
                // through Enum.ToObject.
                if (drActor == null)
                    return (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(getDefaultValue(BusinessDefaultProperty.EXPORT_FILE_TYPE)));

                // A stored cell is converted by ToString and int.Parse, so it must hold an integer
                // value. Enum.ToObject does not check that the number is a defined member.
                if (drActor["ExportFileType"] == System.DBNull.Value)
                    return (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(getDefaultValue(BusinessDefaultProperty.EXPORT_FILE_TYPE)));
                else
                    return (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(drActor["ExportFileType"].ToString()));
            }
            set { drActor["ExportFileType"] = value; }
        }

        /// <summary>
        /// Unlike the other defaulted properties, this text needs no parsing: both the default and
        /// a stored value are returned as strings.
        /// </summary>
        public string ExportFilePath
        {
            get
            {
                if (drActor == null)
                    return getDefaultValue(BusinessDefaultProperty.EXPORT_FILE_PATH);

                if (drActor["ExportFilePath"] == System.DBNull.Value)
                    return getDefaultValue(BusinessDefaultProperty.EXPORT_FILE_PATH);
                else
                    return drActor["ExportFilePath"].ToString();
            }
            set { drActor["ExportFilePath"] = value; }
        }

        public InvoiceStatusEnum ExportInvoiceStatus
        {
            get
            {
                // The default is -2, passed through Enum.ToObject. It gives an InvoiceStatusEnum
                // carrying -2 whether or not a member has that value.
                if (drActor == null)
                    return (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum), int.Parse(getDefaultValue(BusinessDefaultProperty.EXPORT_INVOICE_STATUS)));

                // A stored status is read with ToString and int.Parse, so the cell must hold an
                // integer.
                if (drActor["ExportInvoiceStatus"] == System.DBNull.Value)
                    return (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum), int.Parse(getDefaultValue(BusinessDefaultProperty.EXPORT_INVOICE_STATUS)));
                else
                    return (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum), int.Parse(drActor["ExportInvoiceStatus"].ToString()));
            }
            set { drActor["ExportInvoiceStatus"] = value; }
        }

        public decimal DeptRecoveryFee
        {
            get
            {
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.DeptRecoveryFee));

                if (drActor["DeptRecoveryFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.DeptRecoveryFee));
                else
                    return (decimal)drActor["DeptRecoveryFee"];
            }
            set { drActor["DeptRecoveryFee"] = value; }
        }

        public decimal InterestRate
        {
            get
            {
                // InterestRate falls back to 10 and MinInterestFee to 30, both parsed to decimal.
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.InterestRate));

                if (drActor["InterestRate"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.InterestRate));
                else
                    return (decimal)drActor["InterestRate"];
            }
            set { drActor["InterestRate"] = value; }
        }

        public decimal MinInterestFee
        {
            get
            {
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.MinInterestFee));

                if (drActor["MinInterestFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.MinInterestFee));
                else
                    return (decimal)drActor["MinInterestFee"];
            }
            set { drActor["MinInterestFee"] = value; }
        }

        public Int16 DaysBeforeInterest
        {
            get
            {
                // Falls back to 20. A stored cell is unboxed as Int16, unlike the Convert.ToInt16
                // path of the Days properties above, so the column must be exactly Int16.
                if (drActor == null)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysBeforeInterest));

                if (drActor["DaysBeforeInterest"] == System.DBNull.Value)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.DaysBeforeInterest));
                else
                    return (Int16)drActor["DaysBeforeInterest"];
            }
            set { drActor["DaysBeforeInterest"] = value; }
        }

        public decimal MinLoss
        {
            get
            {
                // The property is decimal, but both the default and a stored value go through
                // Int16 and are widened implicitly. For example, a stored Int16 500 reads as 500m,
                // and the cell must hold Int16.
                if (drActor == null)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.MinLoss));

                if (drActor["MinLoss"] == System.DBNull.Value)
                    return Int16.Parse(getDefaultValue(BusinessDefaultProperty.MinLoss));
                else
                    return (Int16)drActor["MinLoss"];
            }
            set { drActor["MinLoss"] = value; }
        }

        public bool AdmFee
        {
            // Read through OpusConvertDBNull.NullToBool like the other flags, and false with no
            // row.
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["AdmFee"]); }
            set { drActor["AdmFee"] = value; }
        }

        /// <summary>
        /// ReminderFee2 follows the same fallback pattern as ReminderFee, with 0 as the default.
        /// </summary>
        public decimal ReminderFee2
        {
            get
            {
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.ReminderFee2));

                if (drActor["ReminderFee2"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.ReminderFee2));
                else
                    return (decimal)drActor["ReminderFee2"];
            }
            set { drActor["ReminderFee2"] = value; }
        }

        public bool UseOCR
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["UseOCR"]); }
            set { drActor["UseOCR"] = value; }
        }

        public string OCRID
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["OCRID"]); }
            set { drActor["OCRID"] = value; }
        }

        public bool RegistratedCompany
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["RegistratedCompany"]); }
            set { drActor["RegistratedCompany"] = value; }
        }

        /// <summary>
        /// Three outcomes: false with no row, null when the table lacks the
        /// NorwegianRegisteredCompany column, otherwise the converted cell. Null thus tells a
        /// missing column apart from a false flag.
        /// </summary>
        public bool? NorwegianRegisteredCompany
        {
            get
            {
                if (drActor == null)
                    return false;
                else
                {
                    if (drActor.Table.Columns.Contains("NorwegianRegisteredCompany"))
                        return OpusConvertDBNull.NullToBool(drActor["NorwegianRegisteredCompany"]);
                    else
                        return null;
                }
            }
            // The setter does not check for the column, so it needs a table that has it.
            set { drActor["NorwegianRegisteredCompany"] = value; }
        }

        public bool UseCompanySpecificReportTexts
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["UseCompanySpecificReportTexts"]); }
            set { drActor["UseCompanySpecificReportTexts"] = value; }
        }

        /// <summary>
        /// PaymReceiver is read through NullToShort and is 0 with no row.
        /// </summary>
        public Int16 PaymReceiver
        {
            get { return (drActor == null) ? (Int16)0 : OpusConvertDBNull.NullToShort(drActor["PaymReceiver"]); }
            set { drActor["PaymReceiver"] = value; }
        }

        public bool PatDealsWithDentInc
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["PatDealsWithDentInc"]); }
            set { drActor["PatDealsWithDentInc"] = value; }
        }

        public bool PatDoNotDealWithHygInc
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["PatDoNotDealWithHygInc"]); }
            set { drActor["PatDoNotDealWithHygInc"] = value; }
        }

        public bool InvoiceExtCheck
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["InvoiceExtCheck"]); }
            set { drActor["InvoiceExtCheck"] = value; }
        }

        public decimal AbsenteeFee
        {
            get
            {
                // AbsenteeFee falls back to 0 through getDefaultValue rather than through a
                // helper, unlike the text and flag properties.
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.AbsenteeFee));

                if (drActor["AbsenteeFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.AbsenteeFee));
                else
                    return (decimal)drActor["AbsenteeFee"];
            }
            set { drActor["AbsenteeFee"] = value; }
        }

        /// <summary>
        /// AccountType uses NullToShort and reads 0 with no row; it has no getDefaultValue entry.
        /// </summary>
        public Int16 AccountType
        {
            get { return (drActor == null) ? (Int16)0 : OpusConvertDBNull.NullToShort(drActor["AccountType"]); }
            set { drActor["AccountType"] = value; }
        }

        public string Account1
        {
            // Account1 is backed by the AccountNumber column, and IBAN and BIC below by IBANNr and
            // BICCode.
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["AccountNumber"]); }
            set { drActor["AccountNumber"] = value; }
        }

        public string IBAN
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["IBANNr"]); }
            set { drActor["IBANNr"] = value; }
        }

        public string BIC
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["BICCode"]); }
            set { drActor["BICCode"] = value; }
        }

        /// <summary>
        /// Held as a string, not a bool, and read through NullToString.
        /// </summary>
        public string UseEnterpriseEcoSettings
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["UseEnterpriseEcoSettings"]); }
            set { drActor["UseEnterpriseEcoSettings"] = value; }
        }

        public string CostNo
        {
            // CostNo maps to the CostCenter column.
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["CostCenter"]); }
            set { drActor["CostCenter"] = value; }
        }

        public string ResponsibilityNo
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["ResponsibilityNo"]); }
            set { drActor["ResponsibilityNo"] = value; }
        }

        public string SupplierNO
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["SupplierNO"]); }
            set { drActor["SupplierNO"] = value; }
        }
        public string ClinicNo
        {
            get { return (drActor == null) ? "" : OpusConvertDBNull.NullToString(drActor["ClinicNo"]); }
            set { drActor["ClinicNo"] = value; }
        }

        /// <summary>
        /// UseAdminFee is a separate flag from AdmFee above, and each reads its own column.
        /// </summary>
        public bool UseAdminFee
        {
            get { return (drActor == null) ? false : OpusConvertDBNull.NullToBool(drActor["UseAdminFee"]); }
            set { drActor["UseAdminFee"] = value; }
        }

        /// <summary>
        /// StandardAdminFee falls back to 0 when the cell is DBNull or no row is attached.
        /// </summary>
        public decimal StandardAdminFee
        {
            get
            {
                if (drActor == null)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.StandardAdminFee));

                if (drActor["StandardAdminFee"] == System.DBNull.Value)
                    return decimal.Parse(getDefaultValue(BusinessDefaultProperty.StandardAdminFee));
                else
                    return (decimal)drActor["StandardAdminFee"];
            }
            set { drActor["StandardAdminFee"] = value; }
        }

        public decimal ChildAllowance
        {
            // No getDefaultValue fallback here: with no row it is decimal.Zero, otherwise
            // NullToDecimal handles the cell.
            get { return (drActor == null) ? decimal.Zero : OpusConvertDBNull.NullToDecimal(drActor["ChildAllowance"]); }
            set { drActor["ChildAllowance"] = value; }
        }

        /// <summary>
        /// Supplies each fallback as a string for the getters to parse into their own types, so
        /// each entry must parse as that type. For example, DaysToDue's "10" must fit Int16 and
        /// InvoiceFee's "25" must parse as decimal.
        /// </summary>
        private String getDefaultValue(BusinessDefaultProperty property)
        {
            // The switch matches enum values, so a BusinessDefaultProperty member without a case
            // falls to the default arm and silently yields "0".
            switch (property)
            {
                case BusinessDefaultProperty.DaysToDue:
                    return "10";
                case BusinessDefaultProperty.DaysReminder:
                    return "10";
                case BusinessDefaultProperty.DaysDueToReminder1:
                    return "7";
                case BusinessDefaultProperty.DaysDueToReminder2:
                    return "0";
                case BusinessDefaultProperty.DaysToDeptRecovery:
                    return "0";
                case BusinessDefaultProperty.ReminderFee:
                    return "0";
                case BusinessDefaultProperty.ReminderFee2:
                    return "0";
                case BusinessDefaultProperty.InvoiceFee:
                    return "25";
                case BusinessDefaultProperty.DeptRecoveryFee:
                    return "0";
                case BusinessDefaultProperty.InterestRate:
                    return "10";
                case BusinessDefaultProperty.MinInterestFee:
                    return "30";
                case BusinessDefaultProperty.DaysBeforeInterest:
                    return "20";
                case BusinessDefaultProperty.MinLoss:
                    return "0";
                case BusinessDefaultProperty.AbsenteeFee:
                    return "0";
                case BusinessDefaultProperty.StandardAdminFee:
                    return "0";
                case BusinessDefaultProperty.EXPORT_FILE_TYPE:
                    // Stored as the enum's integer text so that ExportFileType can int.Parse it
                    // back.
                    return ((int)ExportFormatEnum.Blank).ToString();
                case BusinessDefaultProperty.EXPORT_FILE_PATH:
                    return string.Empty;
                case BusinessDefaultProperty.EXPORT_INVOICE_STATUS:
                    return (-2).ToString();
                default:
                    // A "0" here parses as zero for Int16, int, decimal and enum callers alike.
                    return "0";
            }
        }
    }
    /// <summary>
    /// Adds nothing to BusinessBase; its constructors only pass the row through.
    /// </summary>
    public class Business : BusinessBase
    {
        public Business()
        {
        }

        /// <summary>
        /// Forwards the row to BusinessBase, which hands it on to the MainActor constructor.
        /// </summary>
        public Business(DataRow dr)
            : base(dr)
        {
        }
    }
}
