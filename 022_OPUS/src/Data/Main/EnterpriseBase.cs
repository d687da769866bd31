/*
 * Presents an enterprise row's billing and export settings as typed properties with built-in
 * fallbacks. Each defaulting getter first checks for a missing row or a DBNull column. In either
 * case it parses the text that getDefaultValue returns for the matching EnterpriseDefaultProperty
 * key; otherwise it converts the stored column. The fallbacks live only in getDefaultValue, so
 * changing a default means editing that switch and not the getters. AccountType, Account1 and
 * CostNo use OpusConvertDBNull instead and have no fallback of their own.
 */
using System;
using System.Data;
using OPUS.General;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Enums;

namespace OPUS.Data.Main
{
    public class EnterpriseBase : MainActor
    {
        /// <summary>
        /// Keys for getDefaultValue. Each key is used by exactly one getter, the one whose column
        /// may be DBNull.
        /// </summary>
        private enum EnterpriseDefaultProperty
        {
            DaysToDue,
            DaysReminder,
            DaysDueToReminder1,
            DaysDueToReminder2,
            DaysToDeptRecovery,
            ReminderFee,
            ReminderFee2,
            InvoiceFee,
            DeptRecoveryFee,
            InterestRate,
            MinInterestFee,
            DaysBeforeInterest,
            MinLoss,
            AbsenteeFee,
            StandardAdminFee,
            EXPORT_INVOICE_STATUS,
            EXPORT_FILE_TYPE,
            EXPORT_FILE_PATH
        }
        public EnterpriseBase()
            : base()
        {
        }

        public EnterpriseBase(DataRow dr)
            : base(dr)
        {
        }

        #region properties
        public string CostNo
        {
            // Reads the CostCenter column under the name CostNo.
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["CostCenter"]) : ""; }
            set { drActor["CostCenter"] = value; }
        }
        public short DaysToDue
        {
            // Day counts are read through the column's text and Int16.Parse, so any stored type
            // whose text is a whole number fits. A value outside -32768..32767 throws
            // OverflowException. Example: a DBNull DaysToDue gives getDefaultValue's "10", which
            // parses to 10.
            get { return drActor != null ? (drActor["DaysToDue"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysToDue)) : Int16.Parse(drActor["DaysToDue"].ToString())) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysToDue)); }
            // Writing any value here stops the fallback from applying on later reads, because the
            // column is no longer DBNull.
            set { drActor["DaysToDue"] = value; }
        }
        public short DaysDueToReminder1
        {
            get { return drActor != null ? (drActor["DaysDueToReminder1"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysDueToReminder1)) : Int16.Parse(drActor["DaysDueToReminder1"].ToString())) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysDueToReminder1)); }
            // Same text-parse path as DaysToDue; a DBNull value gives 7.
            set { drActor["DaysDueToReminder1"] = value; }
        }
        public short DaysDueToReminder2
        {
            // A DBNull value gives 0. DaysToDeptRecovery, ReminderFee, ReminderFee2,
            // DeptRecoveryFee, MinLoss, AbsenteeFee and StandardAdminFee also fall back to 0.
            get { return drActor != null ? (drActor["DaysDueToReminder2"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysDueToReminder2)) : Int16.Parse(drActor["DaysDueToReminder2"].ToString())) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysDueToReminder2)); }
            set { drActor["DaysDueToReminder2"] = value; }
        }
        public short DaysToDeptRecovery
        {
            get { return drActor != null ? (drActor["DaysToDeptRecovery"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysToDeptRecovery)) : Int16.Parse(drActor["DaysToDeptRecovery"].ToString())) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysToDeptRecovery)); }
            set { drActor["DaysToDeptRecovery"] = value; }
        }
        public short DaysReminder
        {
            // DaysReminder falls back to 10, the same as DaysToDue.
            get { return drActor != null ? (drActor["DaysReminder"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysReminder)) : Int16.Parse(drActor["DaysReminder"].ToString())) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysReminder)); }
            set { drActor["DaysReminder"] = value; }
        }
        public decimal InvoiceFee
        {
            // Fee and rate columns are unboxed with a (decimal) cast, so the column must hold a
            // decimal; an int or double box throws InvalidCastException. A DBNull InvoiceFee gives
            // "25", which parses to 25m.
            get { return drActor != null ? (drActor["InvoiceFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.InvoiceFee)) : (decimal)drActor["InvoiceFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.InvoiceFee)); }
            set { drActor["InvoiceFee"] = value; }
        }
        public decimal ReminderFee
        {
            get { return drActor != null ? (drActor["ReminderFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.ReminderFee)) : (decimal)drActor["ReminderFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.ReminderFee)); }
            set { drActor["ReminderFee"] = value; }
        }
        public decimal DeptRecoveryFee
        {
            get { return drActor != null ? (drActor["DeptRecoveryFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.DeptRecoveryFee)) : (decimal)drActor["DeptRecoveryFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.DeptRecoveryFee)); }
            set { drActor["DeptRecoveryFee"] = value; }
        }
        public decimal InterestRate
        {
            // InterestRate falls back to 10 and MinInterestFee to 30. Stored values are returned
            // as they are, with no range check.
            get { return drActor != null ? (drActor["InterestRate"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.InterestRate)) : (decimal)drActor["InterestRate"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.InterestRate)); }
            set { drActor["InterestRate"] = value; }
        }
        public decimal MinInterestFee
        {
            get { return drActor != null ? (drActor["MinInterestFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.MinInterestFee)) : (decimal)drActor["MinInterestFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.MinInterestFee)); }
            set { drActor["MinInterestFee"] = value; }
        }
        public short DaysBeforeInterest
        {
            // Unlike the other day counts, this one unboxes with (Int16), so the stored value must
            // be a short. A DBNull value gives 20.
            get { return drActor != null ? (drActor["DaysBeforeInterest"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysBeforeInterest)) : (Int16)drActor["DaysBeforeInterest"]) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.DaysBeforeInterest)); }
            set { drActor["DaysBeforeInterest"] = value; }
        }
        public decimal MinLoss
        {
            // Declared as decimal but read as Int16. The fallback is Int16.Parse of "0", and a
            // stored value is unboxed as short and then widened to decimal, so the column must
            // hold a short.
            get { return drActor != null ? (drActor["MinLoss"] == DBNull.Value ? Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.MinLoss)) : (Int16)drActor["MinLoss"]) : Int16.Parse(getDefaultValue(EnterpriseDefaultProperty.MinLoss)); }
            set { drActor["MinLoss"] = value; }
        }
        public decimal ReminderFee2
        {
            get { return drActor != null ? (drActor["ReminderFee2"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.ReminderFee2)) : (decimal)drActor["ReminderFee2"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.ReminderFee2)); }
            set { drActor["ReminderFee2"] = value; }
        }
        public decimal AbsenteeFee
        {
            get { return drActor != null ? (drActor["AbsenteeFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.AbsenteeFee)) : (decimal)drActor["AbsenteeFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.AbsenteeFee)); }
            set { drActor["AbsenteeFee"] = value; }
        }
        public decimal StandardAdminFee
        {
            get { return drActor != null ? (drActor["StandardAdminFee"] == DBNull.Value ? Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.StandardAdminFee)) : (decimal)drActor["StandardAdminFee"]) : Decimal.Parse(getDefaultValue(EnterpriseDefaultProperty.StandardAdminFee)); }
            set { drActor["StandardAdminFee"] = value; }
        }

        public ExportFormatEnum ExportFileType
        {
            // The stored number or the fallback text is parsed as int and turned into the enum
            // with Enum.ToObject. That call accepts any int, even one that matches no member. With
            // no value the result is ExportFormatEnum.NEW_FORMAT.
            get { return drActor != null ? ((drActor["ExportFileType"] == DBNull.Value ? (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(getDefaultValue(EnterpriseDefaultProperty.EXPORT_FILE_TYPE))) : (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(drActor["ExportFileType"].ToString())))) : (ExportFormatEnum)Enum.ToObject(typeof(ExportFormatEnum), int.Parse(getDefaultValue(EnterpriseDefaultProperty.EXPORT_FILE_TYPE))); }
            set { drActor["ExportFileType"] = value; }
        }

        public string ExportFilePath
        {
            // A missing row or a DBNull column gives string.Empty, not null.
            get { return drActor != null ? drActor["ExportFilePath"] == DBNull.Value ? getDefaultValue(EnterpriseDefaultProperty.EXPORT_FILE_PATH) : drActor["ExportFilePath"].ToString() : getDefaultValue(EnterpriseDefaultProperty.EXPORT_FILE_PATH); }
            set { drActor["ExportFilePath"] = value; }
        }

        public InvoiceStatusEnum ExportInvoiceStatus
        {
            // Same parse-and-ToObject path as ExportFileType; the fallback is
            // InvoiceStatusEnum.ALL.
            get { return drActor != null ? (drActor["ExportInvoiceStatus"] == DBNull.Value ? (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum),int.Parse(getDefaultValue(EnterpriseDefaultProperty.EXPORT_INVOICE_STATUS))) : (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum),int.Parse(drActor["ExportInvoiceStatus"].ToString()))) : (InvoiceStatusEnum)Enum.ToObject(typeof(InvoiceStatusEnum),int.Parse(getDefaultValue(EnterpriseDefaultProperty.EXPORT_INVOICE_STATUS))) ; }
            set { drActor["ExportInvoiceStatus"] = value; }
        }
        public short AccountType
        {
            get { return drActor != null ? OpusConvertDBNull.NullToShort(drActor["AccountType"]) : (short)0; }
            set { drActor["AccountType"] = value; }
        }
        public string Account1
        {
            // Account1 maps to the AccountNumber column.
            get { return drActor != null ? OpusConvertDBNull.NullToString(drActor["AccountNumber"]) : ""; }
            set { drActor["AccountNumber"] = value; }
        }

        /// <summary>
        /// Returns each fallback as text so that one switch can serve the short, decimal, enum and
        /// string getters, each of which parses the text to its own type. The enum cases return the
        /// member's numeric value as a string, which the enum getters read back with int.Parse. Any
        /// key without its own case falls through to "0".
        /// </summary>
        private string getDefaultValue(EnterpriseDefaultProperty property)
        {
            switch (property)
            {
                case EnterpriseDefaultProperty.DaysToDue:
                    return "10";
                case EnterpriseDefaultProperty.DaysReminder:
                    return "10";
                case EnterpriseDefaultProperty.DaysDueToReminder1:
                    return "7";
                case EnterpriseDefaultProperty.DaysDueToReminder2:
                    return "0";
                case EnterpriseDefaultProperty.DaysToDeptRecovery:
                    return "0";
                case EnterpriseDefaultProperty.ReminderFee:
                    return "0";
                case EnterpriseDefaultProperty.ReminderFee2:
                    return "0";
                case EnterpriseDefaultProperty.InvoiceFee:
                    return "25";
                case EnterpriseDefaultProperty.DeptRecoveryFee:
                    return "0";
                case EnterpriseDefaultProperty.InterestRate:
                    return "10";
                case EnterpriseDefaultProperty.MinInterestFee:
                    return "30";
                case EnterpriseDefaultProperty.DaysBeforeInterest:
                    return "20";
                case EnterpriseDefaultProperty.MinLoss:
                    return "0";
                case EnterpriseDefaultProperty.AbsenteeFee:
                    return "0";
                case EnterpriseDefaultProperty.StandardAdminFee:
                    return "0";
                case EnterpriseDefaultProperty.EXPORT_FILE_PATH:
                    return string.Empty;
                case EnterpriseDefaultProperty.EXPORT_FILE_TYPE:
                    return ((int)ExportFormatEnum.NEW_FORMAT).ToString();
                case EnterpriseDefaultProperty.EXPORT_INVOICE_STATUS:
                    return ((int)InvoiceStatusEnum.ALL).ToString();
                default:
                    return "0";
            }
        }

        #endregion
    }
}
