/*
 * Two controllers share this file. PediatricController forwards calls to
 * DA.FacadeDB.PediatricManagement and turns the DataSets it gets back into PediatricInfo objects,
 * a Swedish status text with a background colour, or a yearly statistics table with added display
 * columns. Its static helpers GetNotListedString and GetChangedCodeString turn enum codes into
 * display text, so the statistics method and callers without an instance can use them.
 * RecipientController keeps an observable list of recipients built from the KithRecipients table
 * and the ExternalMessageRecipientView, and tracks edits through HasChanges. On SaveChanges it
 * writes blocked recipients back as error rows and deletes the rows of unblocked ones, so
 * RefreshRecipientList must run first to fill AllRecipients.
 */
using Newtonsoft.Json.Linq;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.EventArg;
using OPUS.BusinessLogic.Extensions;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using System;
using System.Collections.Generic;
using System.Collections.ObjectModel;
using System.ComponentModel;
using System.Data;
using System.Data.SqlClient;
using System.Drawing;
using System.Linq;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public class PediatricController
    {
        /// <summary>
        /// Computed once, when the type is first used, as the extended child age from Functions
        /// plus one. The same value is passed as the age limit to both patient queries and shown in
        /// the OlderThanExtendedChildAge text, so all three stay in step; if Functions returned N,
        /// queries and text would both use N + 1.
        /// </summary>
        private static int _maximumChildAge = Functions.GetExtendedSwedishChildAge() + 1;


        /// <summary>
        /// Holds the EF context taken from DA.FacadeDB.EF in the constructor; Dispose releases it,
        /// so code that creates a controller should call Dispose when finished.
        /// </summary>
        private DA.EF.Entities db;

        public PediatricController()
        {
            db = DA.FacadeDB.EF;
        }

        public void Dispose()
        {
            // The null check lets Dispose run even when no context was assigned.
            if (db != null)
                db.Dispose();
        }
        /// <summary>
        /// Gets a collection of  the pediatric info for a patient
        /// </summary>
        /// <param name="actorId"></param>
        /// <returns></returns>
        public Collection<PediatricInfo> GetPediatricInfoForPatient(int actorId)
        {
            // Builds one PediatricInfo per returned row, in query order. An empty table gives an
            // empty collection, not null.
            Collection<PediatricInfo> outC = new Collection<PediatricInfo>();
            EnumerableRowCollection<DataRow> q = DA.FacadeDB.PediatricManagement.GetPediatricInfo(actorId, _maximumChildAge).Tables[0].AsEnumerable();

            foreach (DataRow dr in q)
            {
                // Fallbacks for DBNull columns: the ids become -1, Active and ExaminedThisYear
                // become false, UpdatedBy becomes empty, and the nullable dates, codes and
                // catchment flag stay null.
                int pediatricId = -1;
                bool? active = false;
                DateTime? listedStartDate = null;
                DateTime? listedEndDate = null;
                DateTime? lastChanged = null;
                int? newCatchmentareaPedAreaId = null;
                int? changedByUserId = null;
                int actorid = -1;
                bool? examinedThisYear = false;
                bool? isInCatchmentArea = null;
                NotListedCode? notListedCode = null;
                string UpdatedBy = "";
                ChangedCode? changedCode = null;

                if (dr["IsInCatchmentArea"] != DBNull.Value) isInCatchmentArea = (bool)dr["IsInCatchmentArea"];
                if (dr["PediatricResponsibilityID"] != DBNull.Value) pediatricId = (int)dr["PediatricResponsibilityID"];
                if (dr["Active"] != DBNull.Value) active = (bool)dr["Active"];
                if (dr["ListedStartDate"] != DBNull.Value) listedStartDate = (DateTime)dr["ListedStartDate"];
                if (dr["ListedEndDate"] != DBNull.Value) listedEndDate = (DateTime)dr["ListedEndDate"];
                if (dr["RegDate"] != DBNull.Value) lastChanged = (DateTime)dr["RegDate"];
                // NotListedCode and ChangedCode are unboxed as short before the enum cast, so
                // these columns must hold smallint values or the cast throws InvalidCastException.
                if (dr["NotListedCode"] != DBNull.Value) notListedCode = (NotListedCode)(short)dr["NotListedCode"];

                if (dr["Business_ID"] != DBNull.Value) newCatchmentareaPedAreaId = (int)dr["Business_ID"];
                if (dr["User_ID"] != DBNull.Value) changedByUserId = (int)dr["User_ID"];
                if (dr["ExaminedThisYear"] != DBNull.Value)
                {
                    // ExaminedThisYear is parsed from its text, so any integer column type works.
                    // Zero maps to false and any other number to true, e.g. 2 gives true.
                    if (int.Parse(dr["ExaminedThisYear"].ToString()) == 0) examinedThisYear = false;
                    else examinedThisYear = true;
                }
                if (dr["ActorID"] != DBNull.Value) actorid = (int)dr["ActorID"];
                if (dr["UpdatedBy"] != DBNull.Value) UpdatedBy = dr["UpdatedBy"].ToString();
                if (dr["ChangedCode"] != DBNull.Value) changedCode = (ChangedCode)(short)dr["ChangedCode"];


                // The constructor takes the values in this order; keep the two lists in step if
                // PediatricInfo changes.
                PediatricInfo p = new PediatricInfo(pediatricId, active, listedStartDate, listedEndDate, lastChanged,
                    isInCatchmentArea, notListedCode, examinedThisYear, newCatchmentareaPedAreaId, changedByUserId,
                    actorid, UpdatedBy, changedCode);
                outC.Add(p);
            }

            return outC;
        }

        /// <summary>
        /// Gets a string with pediatric info for a patient's latest pedinfo record
        /// </summary>
        /// <param name="actorId">Id of the actor</param>
        /// <param name="color">What color will be used on backround</param>
        /// <returns>A string with pedinfo for a patient</returns>
        public string GetPediatricInfoAsStringForPatient(int actorId, out Color color)
        {
            // The four label lines hold composite-format placeholders {0} to {3}. string.Format
            // fills them at the end, so the layout stays fixed whatever order the values are found
            // in.
            StringBuilder outS = new StringBuilder();
            outS.AppendLine("I upptagningsområdet: {0}");
            outS.AppendLine("I obligatorisk ålder: {1}");
            outS.AppendLine("Listad status: {2}");
            outS.AppendLine("Undersökt i ÅR: {3}");
            // Queried with the same age limit as GetPediatricInfoForPatient. Each row is applied
            // in turn, so if several rows come back, later rows can overwrite the listed status
            // and the colour.
            EnumerableRowCollection<DataRow> q = DA.FacadeDB.PediatricManagement.GetPediatricInfoTop(actorId, _maximumChildAge).Tables[0].AsEnumerable();
            
            //Sätter vit bakgrund som default
            color = Color.White;
            // Fallback texts used when no row is returned: not in the catchment area, not of
            // mandatory age, unknown listing, not examined.
            string catchment = "Nej";
            string mandatoryAge = "Nej";
            string listedStatus = "Okänd";
            string examinedThisYear = "Nej";

            foreach (DataRow dr in q)
            {

                // True gives Ja, DBNull gives Okänd, and false leaves the current value unchanged.
                if (dr["IsInCatchmentArea"] != DBNull.Value && (bool)dr["IsInCatchmentArea"])
                    catchment = "Ja";
                else if (dr["IsInCatchmentArea"] == DBNull.Value)
                    catchment = "Okänd";

                if (dr["MandatoryAge"] != DBNull.Value && bool.Parse(dr["MandatoryAge"].ToString()))
                    mandatoryAge = "Ja";

                if (dr["NotListedCode"] != DBNull.Value)
                {
                    NotListedCode nls = (NotListedCode)(short)dr["NotListedCode"];
                    listedStatus = GetNotListedString(nls);

                    // Green means listed: either the code is Listed, or it is one of the two
                    // dropout codes with a start date and no end date. If the row is not green, an
                    // end date makes it red, and with neither the colour stays as it was. Example:
                    // OtherReason with a start date and no end date gives green; the same row with
                    // an end date gives red.
                    if (nls == NotListedCode.Listed ||
                        ((nls == NotListedCode.NotShownSeveralCalls && dr["ListedEnddate"] == DBNull.Value && dr["ListedStartDate"] != DBNull.Value) ||
                        (nls == NotListedCode.OtherReason && dr["ListedEnddate"] == DBNull.Value && dr["ListedStartDate"] != DBNull.Value)))
                        color = Color.LightGreen;
                    else if (dr["ListedEnddate"] != DBNull.Value)
                        color = Color.Red;
                }
                else if (dr["NotListedCode"] == DBNull.Value)
                {
                    //never listed: unknown
                    listedStatus = "Okänd";
                }
                else if (dr["ChangedCode"] != DBNull.Value)
                {
                    if (dr["ListedStartDate"] != DBNull.Value || dr["ListedEndDate"] != DBNull.Value)
                    {
                        listedStatus = GetChangedCodeString((ChangedCode)(short)dr["ChangedCode"]);
                        color = Color.LightGreen;
                    }
                }

                // Only the value 1 counts as examined here, whereas GetPediatricInfoForPatient
                // treats any non-zero value as examined; a value of 2 would read Nej here.
                if (dr["ExaminedThisYear"] != DBNull.Value && int.Parse(dr["ExaminedThisYear"].ToString()) == 1)
                    examinedThisYear = "Ja";
            }
            // Positions 0 to 3 match the label order of the four AppendLine calls above.
            return string.Format(outS.ToString(), catchment, mandatoryAge, listedStatus, examinedThisYear);
        }

        /// <summary>
        /// Maps a NotListedCode to its Swedish display text; null or an unmatched value gives
        /// Okänd. For the two dropout codes the optional flags add a prefix: unknown sets Okänd,
        /// and listed true then replaces it with Listad, so listed wins when both are set. For
        /// example, NotShownSeveralCalls with listed true returns Listad, Uteblivit trots flera
        /// kallelser. The other codes ignore both flags.
        /// </summary>
        public static string GetNotListedString(NotListedCode? notListed, bool? listed = null, bool unknown = false)
        {
            string outS = "";
            if (notListed != null)
            {
                switch ((NotListedCode)notListed)
                {
                    case NotListedCode.MovedOut:
                        outS = "Utflyttad";
                        break;
                    case NotListedCode.PrivateDentist:
                        outS = "Privattandläkare";
                        break;
                    case NotListedCode.FTV:
                        outS = "FTV";
                        break;
                    case NotListedCode.NotShownSeveralCalls:
                        if (unknown)
                            outS = "Okänd, ";
                        if (listed != null && (bool)listed)
                            outS = "Listad, ";                            
                        outS += "Uteblivit trots flera kallelser";
                        break;
                    case NotListedCode.OtherReason:
                        if (unknown)
                            outS = "Okänd, ";
                        if (listed != null && (bool)listed)
                            outS = "Listad, ";
                        outS += "pb9 – bortfallskodad av annan orsak";
                        break;
                    case NotListedCode.OlderThanExtendedChildAge:
                        // Uses the same limit as the queries, so the text shows the extended age
                        // plus one.
                        outS = $"Äldre än {_maximumChildAge.ToString()} år";
                        break;
                    case NotListedCode.Listed:
                        outS = "Listad";
                        break;
                    default:
                        outS = "Okänd";
                        break;
                }
            }
            else
                outS = "Okänd";
            return outS;
        }


        public bool UpdatePediatricInfoListedStart(int pedatricId, DateTime? dtListedStart)
        {
            // Passes straight through to the data layer; the bool is whatever PediatricManagement
            // reports, and the signature lets the start date be null.
            return DA.FacadeDB.PediatricManagement.UpdatePediatricInfoListedStart(pedatricId, dtListedStart);
        }

        public bool UpdatePediatricInfoListedEnd(PediatricInfo pedInfo)
        {
            // Passes the whole PediatricInfo on; which of its fields are written is decided in
            // PediatricManagement.
            return DA.FacadeDB.PediatricManagement.UpdatePediatricInfoListedEnd(pedInfo);
        }

        /// <summary>
        /// Skapar en ny rad i pedinfo för en patient
        /// </summary>
        /// <param name="pediatricInfo"></param>
        /// <returns></returns>
        public bool InsertPediatricInfo(PediatricInfo pediatricInfo)
        {
            // Returns the data layer's success flag without checking the object first.
            return DA.FacadeDB.PediatricManagement.InsertPediatricInfo(pediatricInfo);
        }



        /// <summary>
        /// Translates the short version of the how a patient status in the pedinfo 
        /// has changed to a more readable format
        /// </summary>
        /// <param name="changedCode"></param>
        /// <returns></returns>
        internal static string GetChangedCodeString (ChangedCode? changedCode)
        {
            // Starts as Okänd, which stays for null and for any code not handled below. Manual is
            // shown as Listad rather than as a label of its own.
            string outS = "Okänd";
            if (changedCode != null)
            {
                switch ((ChangedCode)changedCode)
                {
                    case ChangedCode.ChangedCatchmentArea:
                        outS = "Ändrat upptagningsområde";
                        break;
                    case ChangedCode.Libretto:
                        outS = "Libretto";
                        break;
                    case ChangedCode.ManuallyChangedAddress:
                        outS = "Manuellt ändrat adress";
                        break;
                    case ChangedCode.Manual:
                        outS = "Listad";
                        break;
                    case ChangedCode.Navet:
                        outS = "Navet";
                        break;
                    default:
                        break;
                }
            }

            return outS;
        }

        /// <summary>
        /// Gets the list of the children with pedinfo for the given year
        /// </summary>
        /// <param name="yearSelected"></param>
        /// <returns></returns>
        public static DataSet GetPedStatisticsForYear(string yearSelected, bool createNewTable)
        {
            //Get the data rows for the view of the selected year
            DataSet ds = DA.FacadeDB.PediatricManagement.GetPedStatisticsForYear(yearSelected, createNewTable);
            //Add the columns that are not included in the view for the selected year
            ds.Tables[0].Columns.Add("NotListedCodeAsString",
                        System.Type.GetType("System.String"));
            // The five display columns and the Moved flag are appended to the table returned for
            // the year and filled row by row below. A string column stays DBNull when its source
            // column is DBNull.
            ds.Tables[0].Columns.Add("MandatoryAgeAsString",
                        System.Type.GetType("System.String"));
            ds.Tables[0].Columns.Add("ActiveAsString",
                        System.Type.GetType("System.String"));
            ds.Tables[0].Columns.Add("IsExaminedThisYear",
                        System.Type.GetType("System.Boolean"));
            ds.Tables[0].Columns.Add("CatchmentareaEndOfYearAsString",
                        System.Type.GetType("System.String"));

            ds.Tables[0].Columns.Add("Moved",
                        System.Type.GetType("System.Boolean"));
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                // listed and unknown are worked out from the two listed-date columns. They only
                // affect the prefix that GetNotListedString adds for the two dropout codes.
                bool? listed = null;
                bool unknown = false;
                // a patient can be listed but not have a listed start, hence the condition "not listed"
                if (dr["ListedStartDate"] != "" && dr["ListedEndDate"] == "")
                {
                    listed = true;
                }
                // a patient could have a listed start, but then get an end date incl. reason => not listed
                else if (dr["ListedStartDate"] != "" && dr["ListedEndDate"] != "")
                {
                    listed = false;
                }
                // a patient could be both not listed and unknown = the condition "empty and empty"
                else if (dr["ListedStartDate"] == "" && dr["ListedEndDate"] == "")
                    unknown = true;

                // NotListedCode is parsed from its text here, so any numeric column type converts.
                if (dr["NotListedCode"] != DBNull.Value)
                {
                    dr["NotListedCodeAsString"] =
                        GetNotListedString((NotListedCode)short.Parse(dr["NotListedCode"].ToString()), listed, unknown);
                }

                // MandatoryAge, Active and CatchmentareaEndOfYear are read through bool.Parse on
                // their text, so the columns must render as True or False.
                if (dr["MandatoryAge"] != DBNull.Value)
                {
                    dr["MandatoryAgeAsString"] =
                        bool.Parse(dr["MandatoryAge"].ToString()) ? "Ja" : "Nej";
                }

                if (dr["Active"] != DBNull.Value)
                {
                    dr["ActiveAsString"] =
                        bool.Parse(dr["Active"].ToString()) ? "Ja" : "Nej";
                }

                // Moved starts as false for every row and becomes true when RegMoved falls in the
                // selected year or earlier, except when its year is 1900. yearSelected must parse
                // as an integer here, or int.Parse throws. Example: with a selected year Y, a
                // RegMoved in Y−1 gives true and one in Y+1 gives false.
                dr["Moved"] = false;
                if (dr["RegMoved"] != DBNull.Value)
                {
                    DateTime regMoved = (DateTime)dr["RegMoved"];
                    if (regMoved.Year <= int.Parse(yearSelected) && regMoved.Year != 1900)
                        dr["Moved"] = true;
                }

                // A row counts as examined when at least one of the two examined-date columns
                // holds non-empty text, whether or not the child is listed.
                if ((dr["ExaminedDatesListed"] == DBNull.Value || dr["ExaminedDatesListed"].ToString().Equals("")) &&
                    (dr["ExaminedDatesNotListed"] == DBNull.Value || dr["ExaminedDatesNotListed"].ToString().Equals("")))
                    dr["IsExaminedThisYear"] = false;
                else
                    dr["IsExaminedThisYear"] = true;

                if (dr["CatchmentareaEndOfYear"] != DBNull.Value)
                {
                    dr["CatchmentareaEndOfYearAsString"] =
                        bool.Parse(dr["CatchmentareaEndOfYear"].ToString()) ? "Ja" : "Nej";
                }
            }
            // AcceptChanges marks the filled-in values as unchanged, so the DataSet does not
            // report them as pending edits.
            ds.Tables[0].AcceptChanges();
            return ds;
        }

        public static DateTime? CheckIfPedStatisticsTableExists(string yearSelected)
        {
            // Returns the create_date of the last returned row, or null when no row comes back, so
            // null means no table for that year.
            DataSet ds = DA.FacadeDB.PediatricManagement.CheckIfPedStatisticsTableExists(yearSelected);
            DateTime? date = null;
            foreach (DataRow dr in ds.Tables[0].Rows)
                date = (DateTime)dr["create_date"];
            return date;
        }


        public bool UpdatePediatricInfoStatus(PediatricInfo _pediatricInfo)
        {
            // Forwards the update and returns the data layer's result.
            return DA.FacadeDB.PediatricManagement.UpdatePediatricInfoStatus(_pediatricInfo);
        }

        public bool DeletePediatricInfo(PediatricInfo _pediatricInfo)
        {
            // Returns the data layer's success flag; the caller decides what to do on false.
            return DA.FacadeDB.PediatricManagement.DeletePediatricInfo(_pediatricInfo);
        }


        public bool CheckResetAndGetChildMandatoryAge(int patientActorId)
        {
            // The check, the reset and the lookup all happen in PediatricManagement; this method
            // only returns its bool.
            return DA.FacadeDB.PediatricManagement.CheckResetAndGetChildMandatoryAge(patientActorId);
        }

        public void UpdateChildMandatoryAge(int patientActorId, bool mandatoryAge)
        {
            // Writes the flag through the data layer without a return value, so a failure can only
            // surface as an exception from below.
            DA.FacadeDB.PediatricManagement.UpdateChildMandatoryAge(patientActorId, mandatoryAge);
        }


    }

    /// <summary>
    /// Loads, tracks and saves the recipient list kept in KithRecipients, and records error or
    /// block messages against a recipient's herid.
    /// </summary>
    [Attributes.Controller]
    public class RecipientController : INotifyPropertyChanged
    {
        /// <summary>
        /// Backing field for HasChanges; it is set only through the property so that
        /// PropertyChanged always fires.
        /// </summary>
        private bool hasChanges;

        public bool IsAppRecInDatabase(Guid apprecID, ExternalMessageTypesEnum appRecType, string connectionString)
        {
            // An empty Guid is never looked up and counts as absent.
            if (apprecID == Guid.Empty)
            {
                return false;
            }

            string sqlCmd = null;
            List<SqlParameter> parameters = null;
            // Each supported type checks a different table. HELFO receipts match lnkBetalingEDI by
            // their own MessageGUID, and plain receipts match MessageCentral rows whose
            // RefToParentGUID holds the id. Any other type returns false without running a query.
            if (appRecType == ExternalMessageTypesEnum.APPREC_HELFO)
            {
                sqlCmd = "SELECT [MessageGUID] FROM [lnkBetalingEDI] WHERE [MessageGUID] = @MessageGUID";
                parameters = new List<SqlParameter>
                {
                    new SqlParameter("MessageGUID", apprecID)
                };
            }
            else if (appRecType == ExternalMessageTypesEnum.APPREC)
            {
                sqlCmd = "SELECT [MessageGUID], [RefToParentGUID] FROM MessageCentral WHERE [RefToParentGUID] = @RefToParentGUID";
                parameters = new List<SqlParameter>
                {
                    new SqlParameter("RefToParentGUID", apprecID)
                };
            }
            else
            {
                return false;
            }

            // The answer is whether HasData finds returned rows; the query runs against the
            // connection string passed in.
            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd, null, parameters, connectionString);
            return ds.HasData();
        }

        public List<string> GetValidRecipientIds(string cs)
        {
            DataSet ds = null;
            // cs is used as the connection string for the view query.
            ds = DatabaseFactory.ExecuteDataSet("SELECT * FROM ExternalMessageRecipientView", null, null, cs);

            List<string> lRecipientIDs = new List<string>();
            if (ds.HasData())
                foreach (DataRow r in ds.Tables[0].Rows)
                {
                    // Null or empty RecipientID values are skipped and Distinct removes repeats,
                    // so each id appears at most once.
                    string hSender = r.NotDBNull<string>("RecipientID");
                    if (!string.IsNullOrEmpty(hSender))
                        lRecipientIDs.Add(hSender);
                }

            return lRecipientIDs.Distinct().ToList();
        }

        public void SetDuplicatedRecipientError(string recipientID, string targetDB, string otherDB)
        {
            // Empty strings are rejected the same way as null, both with ArgumentNullException.
            if (string.IsNullOrEmpty(recipientID))
                throw new ArgumentNullException("recipientID");
            if (string.IsNullOrEmpty(targetDB))
                throw new ArgumentNullException("targetDB");
            if (string.IsNullOrEmpty(otherDB))
                throw new ArgumentNullException("otherDB");

            // otherDB is only placed in the message text; the write goes to targetDB through
            // SetRecipientIdError.
            string statusMessage = "Error: Recipient [" + recipientID + "] already defined in the following database: " + otherDB;
            SetRecipientIdError(recipientID, targetDB, statusMessage);
        }

        public void SetRecipientIdError(string recipientID, string targetDB, string message)
        {
            if (string.IsNullOrEmpty(recipientID))
                throw new ArgumentNullException("recipientID");
            if (string.IsNullOrEmpty(targetDB))
                throw new ArgumentNullException("targetDB");
            if (string.IsNullOrEmpty(message))
                throw new ArgumentNullException("message");

            // Acts as an upsert keyed on herid: one lookup decides between INSERT and UPDATE, and
            // both stamp updated with local DateTime.Now. targetDB is used as the connection
            // string for every call.
            string sqlCmd = "SELECT * FROM [KithRecipients] WHERE herid = @recipient";
            List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("recipient", recipientID) };

            DataSet ds = DatabaseFactory.ExecuteDataSet(sqlCmd, null, parameters, targetDB);
            if (!ds.HasData())
            {
                sqlCmd = "INSERT INTO [KithRecipients] (herid, statusMessage, updated) VALUES (@recipient, @message, @updated)";
                parameters = new List<SqlParameter>
                {
                    new SqlParameter("@recipient", recipientID),
                    new SqlParameter("@message", message),
                    new SqlParameter("@updated", DateTime.Now)
                };
            }
            else
            {
                sqlCmd = "UPDATE [KithRecipients] SET statusMessage = @message, updated = @updated WHERE herid = @recipient";
                parameters = new List<SqlParameter>
                {
                    new SqlParameter("@recipient", recipientID),
                    new SqlParameter("@message", message),
                    new SqlParameter("@updated", DateTime.Now)
                };
            }
            DatabaseFactory.ExecuteDataSet(sqlCmd, null, parameters, targetDB);
        }

        public bool HasChanges
        {
            get { return hasChanges; }
            // The private setter raises PropertyChanged on every assignment, even when the value
            // does not change.
            private set
            {
                hasChanges = value;
                OnPropertyChanged("HasChanges");
            }
        }

        public event PropertyChangedEventHandler PropertyChanged;
        private void OnPropertyChanged(string propertyName)
        {
            // Reading the event once keeps the call off the path when no handler is attached.
            if (PropertyChanged != null)
                PropertyChanged(this, new PropertyChangedEventArgs(propertyName));
        }


        /// <summary>
        /// Created on the first refresh and reused afterwards. Clearing and refilling the same
        /// instance keeps existing bindings to it.
        /// </summary>
        public ObservableCollection<Recipient> AllRecipients
        {
            get;
            private set;
        }

        public ObservableCollection<Recipient> RefreshRecipientList()
        {
            if (AllRecipients == null)
                AllRecipients = new ObservableCollection<Recipient>();
            AllRecipients.Clear();

            try
            {
                string cs = Facade.Connection.LoginInfo.ConnectionString;

                List<Recipient> tmpRecipientList = new List<Recipient>();

                // Stored rows become recipients created with true and carry their status message
                // as ErrorText, while ids from the view are added with false. The two sources are
                // merged without removing duplicates, so an id found in both appears twice.
                DataSet ds = DatabaseFactory.ExecuteDataSet("SELECT * FROM KithRecipients", null, null, cs);
                if (ds.HasData())
                    foreach (DataRow dr in ds.Tables[0].Rows)
                    {
                        Recipient r = new Recipient(dr.Field<string>("HERID"), true);
                        r.ErrorText = dr.Field<string>("statusMessage");
                        tmpRecipientList.Add(r);
                    }

                // add recipients that are available in the communication databases
                foreach (string hRecipient in GetValidRecipientIds(cs))
                {
                    Recipient r = new Recipient(hRecipient, false);
                    tmpRecipientList.Add(r);
                }

                // Sorted by RecipientID. Each item is subscribed so that any property change on it
                // sets HasChanges.
                foreach (Recipient hRecipient in tmpRecipientList.OrderBy(r => r.RecipientID))
                {
                    AllRecipients.Add(hRecipient);
                    hRecipient.PropertyChanged += RecipientChanged;
                }
                // A freshly loaded list counts as unchanged.
                HasChanges = false;
            }
            catch (Exception ex)
            {
                // Failures are posted through MessageBroker instead of being thrown. The
                // collection is still returned, and it stays empty unless the failure happened
                // while items were being added.
                MessageBroker.Instance().PostMessage(this, new ShowWarningEventArgs("Failure loading recipients: " + ex.Message));
            }
            return AllRecipients;
        }

        private void RecipientChanged(object sender, PropertyChangedEventArgs e)
        {
            // Any property change on any subscribed recipient marks the whole list as changed.
            HasChanges = true;
        }

        public void SaveChanges(int activeUser = -1)
        {
            // A negative user id, including the default -1, is replaced by the logged-in user's
            // id, which is used only in the block text.
            if (activeUser < 0)
            {
                activeUser = OpusInformation.ActiveUser_UserID;
            }

            string cs = Facade.Connection.LoginInfo.ConnectionString;
            string blockText = "Error: set as blocked by user " + activeUser;

            // Save changes
            foreach (Recipient recipient in AllRecipients.Where(r => r.HasChanges))
            {
                if (recipient.Blocked)
                {
                    SetRecipientIdError(recipient.RecipientID, cs, blockText);
                }
                else
                {
                    // delete data
                    string sqlCmd = "DELETE FROM [KithRecipients] WHERE herid = @recipient";
                    List<SqlParameter> parameters = new List<SqlParameter> { new SqlParameter("recipient", recipient.RecipientID) };
                    DatabaseFactory.ExecuteNonQuery(sqlCmd, null, parameters);
                }

                // Each recipient clears its own change state after its write, so a second save
                // skips it.
                recipient.AcceptChanges();
            }

            // Cleared after the loop so the list reads as saved.
            HasChanges = false;
        }
    }
}
