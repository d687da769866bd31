/*
 * Reads one county's configuration row from the database once and exposes its columns as typed,
 * read-only properties. SettingRow is the single source: it runs the query on first access and
 * caches the result set, and every other property reads one column from that cached row. When
 * there is no row, each property returns a type default: 0, Guid.Empty, false or an empty string.
 * A caller can fill the cache first by assigning SettingRow, and then no query runs.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.DA;
using OPUS.General;

namespace OPUS.Data.Main
{
    public class CountySettings
    {
        /// <summary>
        /// Cache for the query result, where null means not yet loaded. Once set it is never
        /// cleared, so a lookup that found no row is not retried.
        /// </summary>
        DataSet ds;
        /// <summary>
        /// Backing field for County_ID, whose value is matched against CountyActor.ActorID in the
        /// query.
        /// </summary>
        int county_ID;

        /// <summary>
        /// Only the ID is stored here; the database is not touched until a property is read.
        /// </summary>
        public CountySettings(int countyID)
        {
            this.County_ID = countyID;
        }

        public int County_ID
        {
            get
            {
                return this.county_ID;
            }
            private set
            {
                this.county_ID = value;
            }
        }

        public DataRow SettingRow
        {
            get
            {

                // Only the first read runs the query. Later reads reuse the cached set, including
                // the two SettingRow reads that each typed property makes.
                if (ds == null)
                {
                    // Joins Customer to get CompanyName and keeps only active rows for this actor.
                    // An inactive county therefore yields no row, and every property returns its
                    // default.
                    ds = DatabaseFactory.ExecuteDataSet("SELECT CountyActor.*, CompanyName from Customer JOIN CountyActor ON Customer.ActorID = CountyActor.ActorID WHERE Active = 1 AND CountyActor.ActorID = " + County_ID, null, null, null, 30, CommandType.Text);
                }
                // Handles both an empty set and an empty table. If several rows match, only the
                // first is used.
                if (ds.Tables.Count > 0)
                {
                    if (ds.Tables[0].Rows.Count > 0)
                        return ds.Tables[0].Rows[0];
                    else
                        return null;
                }
                else
                    return null;
            }
            // Assigning a row replaces any loaded data, and later reads use it without querying. A
            // null value throws, because value.Table is dereferenced.
            set
            {
                ds = new DataSet();
                // Clone copies the columns but no rows. Lookups by name such as "DentistFee" then
                // work only if the source row's table has those columns.
                ds.Tables.Add(value.Table.Clone());
                // Adds a new row built from the values, so later edits to the passed row do not
                // reach the cache.
                ds.Tables[0].Rows.Add(value.ItemArray);
            }
        }
        /// <summary>
        /// Regel för dentistprisinkludering
        /// </summary>
        public int DentistFee
        {
            // Each typed getter checks for a row first. Without one the column is never read, so a
            // missing row cannot cause a failed column lookup here.
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToInt(this.SettingRow["DentistFee"]);
                else
                    return 0;
            }
        }
        /// <summary>
        /// Regel för hygienistprisinkludering
        /// </summary>
        public int HygienistFee
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToInt(this.SettingRow["HygienistFee"]);
                else
                    return 0;
            }
        }
        /// <summary>
        /// Prislista för taxa
        /// </summary>
        public Guid CountyPriceList_GUID
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToGuid(this.SettingRow["CountyPriceList_GUID"]);
                else
                    return System.Guid.Empty;
            }
        }
        /// <summary>
        /// För tandläkare
        /// </summary>
        public Guid CountyTreatmentListDentist_GUID
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToGuid(this.SettingRow["CountyTreatmentListDentist_GUID"]);
                else
                    return System.Guid.Empty;
            }
        }
        /// <summary>
        /// För tandhygienist
        /// </summary>
        public Guid CountyTreatmentListHygienist_GUID
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToGuid(this.SettingRow["CountyTreatmentListHygienist_GUID"]);
                else
                    return System.Guid.Empty;
            }
        }
        /// <summary>
        /// Giltigt intyg krävs
        /// </summary>
        public bool DemandCertificateNr
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToBool(this.SettingRow["DemandCertificateNr"]);
                else
                    return false;
            }
        }
        /// <summary>
        /// Check CertificateNr
        /// </summary>
        public bool CheckCertificateNr
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToBool(this.SettingRow["CheckCertificateNr"]);
                else
                    return false;
            }
        }
        /// <summary>
        /// Särskilt villkor krävs
        /// </summary>
        public bool DemandSpecialCondition
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToBool(this.SettingRow["DemandSpecialCondition"]);
                else
                    return false;
            }
        }
        /// <summary>
        /// RegEx för intygsnr
        /// </summary>
        public string RegExCertificateNr
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToString(this.SettingRow["RegExCertificateNr"]);
                else
                    return "";
            }
        }
        /// <summary>
        /// PreliminaryAssessment gräns för påminnelse
        /// </summary>
        public int PreliminaryAssessmentLevel
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToInt(this.SettingRow["PreliminaryAssessmentLevel"]);
                else
                    return 0;
            }
        }
        /// <summary>
        /// Liggdagsvarning gräns
        /// </summary>
        public int WarningLevel
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToInt(this.SettingRow["WarningLevel"]);
                else
                    return 0;
            }
        }
        /// <summary>
        /// Period starter på följande år (1) eller samma år (0)
        /// </summary>
        public int PeriodStart
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToInt(this.SettingRow["PeriodStart"]);
                else
                    return 0;
            }
        }
        public OPUS.Main.eInvoiceExportType InvoiceExportType
        {
            get
            {
                // With no row this returns the enum value 0 rather than PayerInvoice, unlike the
                // stored-zero case below.
                if (this.SettingRow != null)
                {
                    int invoiceExportType = OpusConvertDBNull.NullToInt(this.SettingRow["InvoiceExportID"]);
                    // A stored 0 maps to PayerInvoice. For example, InvoiceExportID 0 returns
                    // PayerInvoice, while 3 is cast directly to (eInvoiceExportType)3 whether or
                    // not that value is defined.
                    if (invoiceExportType == 0)
                        invoiceExportType = (int)OPUS.Main.eInvoiceExportType.PayerInvoice;

                    return (OPUS.Main.eInvoiceExportType)invoiceExportType;
                }
                else
                    return 0;
            }
        }
        /// <summary>
        /// Read from the CompanyName column that the query joins in from Customer, not from
        /// CountyActor.
        /// </summary>
        public string DisplayedName
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToString(this.SettingRow["CompanyName"]);
                else
                    return "";
            }
        }
        public string CareModel
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToString(this.SettingRow["CareModel"]);
                else
                    return "";
            }
        }

        /// <summary>
        /// Returned as the stored string, with no parsing; an empty string means either no row or
        /// an empty value.
        /// </summary>
        public string MotivationCodes
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToString(this.SettingRow["MotivationCodes"]);
                else
                    return "";
            }
        }
        /// <summary>
        /// Like the other flags, this is false when no row is loaded, so callers cannot tell a
        /// missing row from a stored false.
        /// </summary>
        public bool AskIfFinalInvoice
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToBool(this.SettingRow["AskIfFinalInvoice"]);
                else
                    return false;
            }
        }
        public bool IncludeHsaID
        {
            get
            {
                if (this.SettingRow != null)
                    return OpusConvertDBNull.NullToBool(this.SettingRow["IncludeHsaID"]);
                else
                    return false;
            }
        }
    }
}
