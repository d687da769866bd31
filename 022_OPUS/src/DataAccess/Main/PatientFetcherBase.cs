/*
 * Builds patient-related SQL text and stored-procedure calls for the inherited OPUSFetcher
 * machinery and returns the resulting DataSets. Each fetch follows the same order: create a new
 * DataSetToUse, set SelectString and CmdType, fill selectParamsArrList and tableMapArray, call
 * GetData, then read the filled tables from DataSetToUse. For the PatientDataSelection-driven
 * fetches, the flag value decides which result sets are mapped, which stored-procedure switches
 * are passed and, after GetData, which keys and Patient child relations are added. These settings
 * are instance fields shared by every method, so concurrent calls on one instance overwrite each
 * other's settings, and a few methods keep selectParamsArrList or UpdRowSource as the previous
 * call left them.
 */
namespace OPUS.DataAccess.Main
{
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Data.Common;
    using System.Data.SqlClient;
    using System.Globalization;
    using System.Linq;
    using OPUS.Data.Main;
    using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main;
    /// <summary>
    /// Patient fetcher whose methods all configure the inherited query fields and then call
    /// GetData; the virtual methods let derived fetchers replace individual queries or mapping
    /// steps.
    /// </summary>
    public class PatientFetcherBase : General.OPUSFetcher
    {
        public PatientFetcherBase()
        {
        }

        /// <summary>
        /// Maps the unnamed result sets of a multi-result query onto named tables, following the
        /// adapter convention Table, Table1, Table2 and so on. The suffix is the current list
        /// count, so the numbering depends on which flags are set. For example, returnAddress plus
        /// returnGuardian gives Table to Patient, Table1 to Address and Table2 to Guardian. The
        /// checks must stay in the same order as the result sets the query returns.
        /// </summary>
        protected virtual void SetTableMapArray(PatientDataSelection DS)
        {
            // Always starts a fresh list, because Patient is always the first result set.
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            if ((PatientDataSelection.returnAddress & DS) == PatientDataSelection.returnAddress)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Address"));
            if ((PatientDataSelection.returnGroups & DS) == PatientDataSelection.returnGroups)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "lnkActorGroup"));
            if ((PatientDataSelection.returnRevisions & DS) == PatientDataSelection.returnRevisions)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "PatientRevision"));
            if ((PatientDataSelection.returnGuardian & DS) == PatientDataSelection.returnGuardian)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "Guardian"));
            if ((PatientDataSelection.returnPreLastname & DS) == PatientDataSelection.returnPreLastname)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "PreLastName"));
            if ((PatientDataSelection.includeImage & DS) == PatientDataSelection.includeImage)
                tableMapArray.Add(new DataTableMapping("Table" + tableMapArray.Count.ToString(), "ImageActor"));
        }

        /// <summary>
        /// Builds one switch parameter per optional section for the stored procedure, in a fixed
        /// order whatever the flags are. A selected section is passed the value 1. An unselected
        /// one is added as a BigInt parameter with no value assigned.
        /// </summary>
        protected virtual void SetSelectParams(PatientDataSelection DS)
        {
            selectParamsArrList = new ArrayList();
            if ((PatientDataSelection.returnAddress & DS) == PatientDataSelection.returnAddress)
                selectParamsArrList.Add(new SqlParameter("@Address", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@Address", SqlDbType.BigInt));
            // @Phone has no selection flag, so it is always added as a BigInt parameter with no
            // value.
            selectParamsArrList.Add(new SqlParameter("@Phone", SqlDbType.BigInt));
            if ((PatientDataSelection.returnGroups & DS) == PatientDataSelection.returnGroups)
                selectParamsArrList.Add(new SqlParameter("@FetchPatientGroups", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@FetchPatientGroups", SqlDbType.BigInt));
            if ((PatientDataSelection.returnRevisions & DS) == PatientDataSelection.returnRevisions)
                selectParamsArrList.Add(new SqlParameter("@FetchRevisions", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@FetchRevisions", SqlDbType.BigInt));
            if ((PatientDataSelection.returnGuardian & DS) == PatientDataSelection.returnGuardian)
                selectParamsArrList.Add(new SqlParameter("@Guardian", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@Guardian", SqlDbType.BigInt));
            if ((PatientDataSelection.returnPreLastname & DS) == PatientDataSelection.returnPreLastname)
                selectParamsArrList.Add(new SqlParameter("@PrelastName", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@PrelastName", SqlDbType.BigInt));
            if ((PatientDataSelection.includeImage & DS) == PatientDataSelection.includeImage)
                selectParamsArrList.Add(new SqlParameter("@Image", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@Image", SqlDbType.BigInt));
        }

        protected virtual void SetSelectParams2(PatientDataSelection DS)
        {
            selectParamsArrList = new ArrayList();
            if ((PatientDataSelection.returnAddress & DS) == PatientDataSelection.returnAddress)
                selectParamsArrList.Add(new SqlParameter("@Address", 1));
            else
                selectParamsArrList.Add(new SqlParameter("@Address", SqlDbType.BigInt));
            selectParamsArrList.Add(new SqlParameter("@Phone", SqlDbType.BigInt));
            selectParamsArrList.Add(new SqlParameter("@DentalPatient", SqlDbType.BigInt));
        }

        protected virtual void SetSelectParams(PatientDataSelection DS, int PatientID)
        {
            SetSelectParams(DS);
            selectParamsArrList.Add(new SqlParameter("@PatientID", PatientID));
        }

        /// <summary>
        /// Must run after GetData, because it looks up the filled tables by name and would fail on
        /// a table that was not returned. It adds primary keys, foreign keys and a Patient child
        /// relation, named after the child table, for each selected section. The PatientRevision
        /// table mapped for returnRevisions gets no key or relation here.
        /// </summary>
        protected virtual void SetDataSetRelations(PatientDataSelection DS)
        {
            // Patient is keyed on ActorID in every case; the child keys below all refer to this
            // column.
            SetPrimaryKeyConstraint(this.DataSetToUse, "Patient", "ActorID", true, -1, -1);

            if ((PatientDataSelection.returnAddress & DS) == PatientDataSelection.returnAddress)
            {
                SetPrimaryKeyConstraint(this.DataSetToUse, "Address", "AddressID", true);
                // Address rows link to their patient through Actor_ID.
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "Address", "ActorID", "Actor_ID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("Address",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"],
                    DataSetToUse.Tables["Address"].Columns["Actor_ID"]);
            }

            if ((PatientDataSelection.returnGroups & DS) == PatientDataSelection.returnGroups)
            {
                // A patient can belong to several groups, so the key is the pair Actor_ID and
                // ActorGroupID.
                SetPrimaryKeyConstraint(DataSetToUse, "lnkActorGroup", new string[] { "Actor_ID", "ActorGroupID" });
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "lnkActorGroup", "ActorID", "Actor_ID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("lnkActorGroup",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"], DataSetToUse.Tables["lnkActorGroup"].Columns["Actor_ID"]);
            }
            if ((PatientDataSelection.returnGuardian & DS) == PatientDataSelection.returnGuardian)
            {
                SetPrimaryKeyConstraint(this.DataSetToUse, "Guardian", "ActorID", true, -1, -1);
                // Guardians point back to the patient through Patient_ID rather than Actor_ID.
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "Guardian", "ActorID", "Patient_ID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("Guardian",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"],
                    DataSetToUse.Tables["Guardian"].Columns["Patient_ID"]);


            }
            if ((PatientDataSelection.returnPreLastname & DS) == PatientDataSelection.returnPreLastname)
            {
                SetPrimaryKeyConstraint(this.DataSetToUse, "PrelastName", "PrelastNameID", true, -1, -1);
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "PrelastName", "ActorID", "Actor_ID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("PrelastName",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"],
                    DataSetToUse.Tables["PrelastName"].Columns["Actor_ID"]);
            }

            if ((PatientDataSelection.includeImage & DS) == PatientDataSelection.includeImage)
            {
                // One image row per actor and ImageType, so the key combines both columns and the
                // child relation matches on ActorID alone.
                SetPrimaryKeyConstraint(DataSetToUse, "ImageActor", new string[] { "ActorID", "ImageType" });
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "ImageActor", "ActorID", "ActorID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("ImageActor",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"],
                    DataSetToUse.Tables["ImageActor"].Columns["ActorID"]);
            }
            // Constraints are switched on only after all keys and relations are added, so the
            // filled rows are checked against the complete set in one step.
            this.DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Address-only variant of SetDataSetRelations, used after the search query: Patient is
        /// always keyed on ActorID, and the Address key and relation are added only when
        /// returnAddress is set.
        /// </summary>
        protected virtual void SetDataSetRelations2(PatientDataSelection DS)
        {
            SetPrimaryKeyConstraint(this.DataSetToUse, "Patient", "ActorID", true, -1, -1);

            if ((PatientDataSelection.returnAddress & DS) == PatientDataSelection.returnAddress)
            {
                SetPrimaryKeyConstraint(this.DataSetToUse, "Address", "AddressID", true);
                SetForeignKeyConstraint(this.DataSetToUse, "Patient", "Address", "ActorID", "Actor_ID");

                DataSetToUse.Tables["Patient"].ChildRelations.Add("Address",
                    DataSetToUse.Tables["Patient"].Columns["ActorID"],
                    DataSetToUse.Tables["Address"].Columns["Actor_ID"]);
            }
            this.DataSetToUse.EnforceConstraints = true;
        }

        /// <summary>
        /// Calls the SelectPatientDynamic stored procedure. Its parameters come from the reduced
        /// SetSelectParams2, while the table mapping and the relations after the fetch use the full
        /// flag-based methods.
        /// </summary>
        public virtual DataSet GetPatientDynamic(PatientDataSelection DS)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectPatientDynamic";
            SetSelectParams2(DS);
            SetTableMapArray(DS);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            this.GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }
        /// <summary>
        /// Converts criteria to sql text and calls GetData
        /// </summary>
        /// <param name="conditions"></param>
        /// <param name="columnOrder"></param>
        public virtual DataSet GetPatientSearchResult(Conditions conditions, OrderByCol columnOrder, int businessId, int employeeId)
        {

            var DS = PatientDataSelection.None;

            var queryBuilder = new PatientQueryBuilder();
            var sqlQuery = queryBuilder.CreateQuery(conditions, columnOrder, businessId, employeeId);
            var parameters = queryBuilder.GetParameters(conditions);

            SelectString = sqlQuery;
            selectParamsArrList = new ArrayList();
            // The builder's parameter list replaces any parameters left over from an earlier call.
            selectParamsArrList.AddRange(parameters.ToArray());
            
            DataSetToUse = new DataSet();
            SetTableMapArray(DS);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            SetDataSetRelations2(DS);
            return DataSetToUse;
        }

        public virtual DataSet GetPatientDynamicByID(PatientDataSelection DS, int PatientID)
        {
            DataSetToUse = new DataSet();
            SelectString = "SelectPatientDynamicByID";
            SetSelectParams(DS, PatientID);
            SetTableMapArray(DS);
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            this.GetData();
            SetDataSetRelations(DS);
            return DataSetToUse;
        }

        /// <summary>
        /// Turns a comma-separated id list into an IN clause over Patient. Each entry is trimmed,
        /// parsed as an invariant-culture integer and written back from the parsed value. For
        /// example, "12, 7,,3" becomes ActorID in (12,7,3). A non-numeric entry throws
        /// FormatException, and a value outside the int range throws OverflowException.
        /// </summary>
        public virtual DataSet GetPatientDynamicForExport(string actors)
        {
            List<string> actorIDs = new List<string>();
            foreach (string actor in (actors ?? string.Empty).Split(new char[] { ',' }, StringSplitOptions.RemoveEmptyEntries))
            {
                string trimmed = actor.Trim();
                // RemoveEmptyEntries drops only entries between adjacent commas; an entry made
                // only of spaces is left empty after Trim and is skipped here.
                if (trimmed.Length == 0)
                    continue;
                actorIDs.Add(int.Parse(trimmed, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture));
            }
            // An empty or null list becomes the always-false condition 1 = 0, so the query still
            // runs and returns an empty Patient table instead of invalid SQL.
            string whereStatement = actorIDs.Count > 0 ? "ActorID in (" + string.Join(",", actorIDs) + ")" : "1 = 0";
            SelectString = "SELECT * FROM Patient WHERE " + whereStatement;
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetGuardiansByPatientIDs(IEnumerable<int> patientIDs)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            List<string> parameterNames = new List<string>();
            foreach( int patientID in  patientIDs)
            {
                string paramName = "@PatientID" + parameterNames.Count.ToString();
                parameterNames.Add(paramName);
                selectParamsArrList.Add(new SqlParameter(paramName, patientID));
            }

            string whereStatement = parameterNames.Count > 0 ? "Patient_ID IN (" + string.Join(", ", parameterNames) + ")" : "1 = 0";

            SelectString = "SELECT * FROM Guardian WHERE " + whereStatement + " ORDER BY Patient_ID, GuardianType";
            // Sort by Patient_ID, GuardianType to provide default sort order to minimize risk when mapping patient to guardian
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Guardian"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Builds the WHERE clause step by step. The first active filter writes WHERE and each
        /// later one writes AND. A value of -1 or lower disables an id filter, while 0 still
        /// filters. For example, employeeID 3, businessID -1 and onlyActive true give SELECT * FROM
        /// Patient WHERE RespEmployee_ID = 3 AND Active = 1, ordered by FirstName.
        /// </summary>
        public virtual DataSet getPatients(int employeeID, int businessID, bool onlyActive, bool onlyNonDeceased)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            string strWhere = "";
            tableMapArray = new ArrayList();

            SelectString = "SELECT * FROM Patient ";
            if (employeeID > -1)
            {
                strWhere = "WHERE RespEmployee_ID = " + employeeID.ToString();
            }
            if (businessID > -1)
            {
                if (strWhere.Length > 0)
                {
                    strWhere += " AND RespBusiness_ID = " + businessID.ToString();
                }
                else
                {
                    strWhere += " WHERE RespBusiness_ID = " + businessID.ToString();
                }
            }
            if (onlyActive)
            {
                if (strWhere.Length > 0)
                {
                    strWhere += " AND Active = 1 ";
                }
                else
                {
                    strWhere += " WHERE Active = 1 ";
                }
            }
             
            if(onlyNonDeceased)
            {
                if (strWhere.Length > 0)
                {
                    strWhere += " AND RegDeceased is null ";
                }
                else
                {
                    strWhere += " WHERE RegDeceased is null";
                }
            }
            // The ORDER BY is appended after all filters, so it also applies when no filter was
            // added.
            SelectString += strWhere + " Order by FirstName ";
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Looks up a MainActor with ActorType 1 by exact birth date and personal number. It
        /// returns 0 when nothing matches, otherwise the ActorID of the first returned row.
        /// </summary>
        public virtual int getPatientActorID(DateTime birthDate, string personalNo)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BirthDate", birthDate));
            selectParamsArrList.Add(new SqlParameter("@PersonalNo", personalNo));
            tableMapArray = new ArrayList();
            SelectString = "SELECT MainActor.ActorID from MainActor WHERE MainActor.BirthDate = @BirthDate AND MainActor.PersonalNo = @PersonalNo AND ActorType=1";
            tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
            CmdType = CommandType.Text;
            this.GetData();

            if (DataSetToUse.Tables["MainActor"].Rows.Count == 0)
            {
                return 0;
            }
            else
            {
                return (int)DataSetToUse.Tables["MainActor"].Rows[0]["ActorID"];
            }
        }
        /// <summary>
        /// Returns one actor id for any actor matching input personalNo.
        /// Warning: personalNo is non-unique, we do not yet support matching actor with a non-unique number
        /// </summary>
        /// <param name="displayedPersonalNo"></param>
        /// <returns></returns>
        public int GetPatientActorIdForDisplayedPersonalNo(string displayedPersonalNo)
        {
            DataSetToUse = new DataSet();
            // Because LIKE is used, any wildcard characters in the input act as patterns. A null
            // input becomes an empty string, which matches only empty stored values.
            SelectString = "SELECT ActorId FROM Patient WHERE DisplayedPersonalNo LIKE @DisplayedPersonalNo; ";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@DisplayedPersonalNo", displayedPersonalNo ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            // The query has no ORDER BY, so when several patients match, the row returned is
            // whichever the server delivers first; -1 signals no match.
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                return (int)DataSetToUse.Tables[0].Rows[0]["ActorId"];
            }
            else
            {
                return -1;
            }

        }

        /// <summary>
        /// Hyphens are removed only from the stored value, so the caller must pass the number
        /// without hyphens. For example, a stored 12-34 matches input 1234 but not 12-34. The
        /// method returns -1 when nothing matches.
        /// </summary>
        public int GetPatientActorIdFromSSN(string SSN)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@SSN", SSN));
            SelectString = "SELECT ActorId FROM Patient WHERE REPLACE(DisplayedPersonalNo, '-' , '') = @SSN";
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            if (DataSetToUse.Tables[0].Rows.Count > 0)
            {
                return (int)DataSetToUse.Tables[0].Rows[0]["ActorId"];
            }
            else
            {
                return -1;
            }

        }

        /// <summary>
        /// Reads FirstName, LastName and BirthDate from the given row, so that row must have those
        /// columns. It returns every MainActor that also has a PatientActor row and matches all
        /// three values exactly.
        /// </summary>
        public virtual DataSet getPatientActorID(DataRow patientRow)
        {
            DataSetToUse = new DataSet();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FirstName", patientRow["FirstName"]));
            selectParamsArrList.Add(new SqlParameter("@LastName", patientRow["LastName"]));
            selectParamsArrList.Add(new SqlParameter("@BirthDate", patientRow["BirthDate"]));
            tableMapArray = new ArrayList();

            SelectString = "SELECT MainActor.ActorID, MainActor.Firstname, MainActor.Lastname, MainActor.Birthdate FROM MainActor, PatientActor WHERE MainActor.ActorID = PatientActor.ActorID AND FirstName = @FirstName AND LastName = @LastName AND BirthDate = @BirthDate ";
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
        /// <summary>
        /// The subquery finds the latest RevisionDate for the patient, and the outer query returns
        /// every revision with that date, so two revisions at the same instant both come back.
        /// </summary>
        public DataSet GetLatestPatientRevision(Int32 patientID)
        {
            DataSetToUse = new DataSet();
            SelectString = "select RevisionDate, EmployeeActor_ID from PatientRevision where PatientActor_ID = " + patientID.ToString() + " and RevisionDate = (select MAX(RevisionDate) from PatientRevision where PatientActor_ID = " + patientID.ToString() + ")";
            SetTableMapArrayForPatientRevision();
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Flattens each patient into one export row. Sex 1 becomes MALE, 2 becomes FEMALE and
        /// anything else UNKNOWN. The inner joins keep only actors with CustomerActor, PatientActor
        /// and SePatientActor rows. Address and the responsible employee and business are outer
        /// joins, so missing ones give nulls, and a patient with several addresses appears once per
        /// address.
        /// </summary>
        public DataSet GetPatientsForExternalService()
        {

            DataSetToUse = new DataSet();
            SelectString = "SELECT     dbo.MainActor.ActorID AS PatientID, dbo.MainActor.DisplayedPersonalNo AS SSN, dbo.MainActor.FirstName, ";
            SelectString += " dbo.MainActor.LastName ,  CASE WHEN dbo.MainActor.Sex = 1 THEN 'MALE' WHEN dbo.MainActor.Sex = 2 THEN 'FEMALE' ELSE 'UNKNOWN' END as Sex, dbo.SePatientActor.FreePrescriptionCardNo , dbo.Address.Address1, ";
            SelectString += " dbo.Address.Address2, dbo.Address.PostalCode, dbo.Address.City,  dbo.PatientActor.RegQuitted , dbo.PatientActor.RegMoved, ";
            SelectString += " dbo.PatientActor.RegDeceased , dbo.MainActor.Active, dbo.MainActor.BirthDate ,RespEmployee.DisplayedName as RespEmployee,";
            SelectString += " RespBusiness.DisplayedName as RespBusiness,CostCenter ";
            SelectString += " FROM         dbo.MainActor INNER JOIN";
            SelectString += " dbo.CustomerActor ON dbo.MainActor.ActorID = dbo.CustomerActor.ActorID INNER JOIN";
            SelectString += " dbo.PatientActor ON dbo.CustomerActor.ActorID = dbo.PatientActor.ActorID INNER JOIN";
            SelectString += " dbo.SePatientActor ON dbo.PatientActor.ActorID = dbo.SePatientActor.ActorID LEFT OUTER JOIN";
            SelectString += " dbo.Address ON  dbo.MainActor.ActorID = dbo.Address.Actor_ID LEFT OUTER JOIN MainActor as RespEmployee ON ";

            // MainActor is joined twice under two aliases, so one query can return the display
            // names of both the responsible employee and the responsible business.
            SelectString += " RespEmployee_ID = RespEmployee.ActorID Left join MainActor as RespBusiness ON RespBusiness_ID = RespBusiness.ActorID";
            SelectString += " Left Join BusinessActor on RespBusiness_ID =  BusinessActor.ActorID ";
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
        #region Web application

        public DataSet GetPatientLoginForInternetApplication(string displayedPersonalNo, string password)
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT ActorID, Email, DisplayedName, RespEmployee_ID, RespBusiness_ID, CustomerNo, UserType FROM Patient p INNER JOIN WebBookingUsers wu ON wu.UserID = p.ActorID WHERE p.DisplayedPersonalNo = @DisplayedPersonalNo AND wu.Password = HASHBYTES(@Encryption, @Password)";
            selectParamsArrList = new ArrayList();

            selectParamsArrList.Add(new SqlParameter("@DisplayedPersonalNo", displayedPersonalNo));
            // The password is typed as NVarChar, so the hash is computed over its Unicode bytes;
            // stored hashes must have been made from the same type or they will not match.
            SqlParameter tempParam = new SqlParameter("@Password", System.Data.SqlDbType.NVarChar);
            tempParam.Value = password;
            selectParamsArrList.Add(tempParam);
            selectParamsArrList.Add(new SqlParameter("@Encryption", "SHA1"));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Patient"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;
        }

        public DataSet GetAllWebApplicationUsers()
        {
            DataSetToUse = new DataSet();
            // DisplayedPersonalNo is returned under the alias UserName; only patients with a
            // WebBookingUsers row are included.
            SelectString = "SELECT DisplayedPersonalNo as UserName, ActorID, Email, DisplayedName, RespEmployee_ID, RespBusiness_ID, CustomerNo, UserType, UserGUID FROM Patient p INNER JOIN WebBookingUsers wu ON wu.UserID = p.ActorID";
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "WebBookingUsers"));
            CmdType = CommandType.Text;

            GetData();

            return DataSetToUse;


        }

        /// <summary>
        /// Public so that callers and GetLatestPatientRevision can point the single result set at
        /// the PatientRevision table; it replaces any earlier mappings.
        /// </summary>
        public void SetTableMapArrayForPatientRevision()
        {
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "PatientRevision"));
        }

        #endregion
        //Mottar boxNo og henter liste med boxNo fra pasienter som overholder input boxNo, men som er utenfor actor med Varlseargument:ActorId
        public virtual DataSet GetBoxNoByBoxNoActorID(int actorID, string boxNo)
        {
            // UPPER on both sides makes the comparison case-insensitive, and excluding the given
            // actorID lets an actor keep its own box number. Any returned row means another
            // patient already uses it.
            DataSetToUse = new DataSet();
            SelectString = "SELECT BoxNo FROM PatientActor WHERE UPPER(BoxNo) = UPPER(@BoxNo) AND ActorID <> " + actorID;
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@BoxNo", boxNo ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "PatientActor"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetAllPatientsWithClassSet()
        {
            DataSetToUse = new DataSet();
            SelectString = "SELECT * FROM NoPatientActor WHERE Class IS NOT NULL";
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "NoPatientActor"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetAllPatientsPersonalNo()
        {
            DataSetToUse = new DataSet();
            // Keeps only actor types 1 and 2 that have a birth date and a four-character numeric
            // PersonalNo, sorted by the displayed number.
            SelectString = "SELECT DisplayedPersonalNo FROM  MainActor WHERE ActorType IN(1, 2) AND NOT BirthDate IS NULL AND LEN(PersonalNo) = 4 AND ISNUMERIC(PersonalNo) = 1 ORDER BY DisplayedPersonalNo";
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetPatientHasOrthoAgreementByActorID(int actorID)
        {
            DataSetToUse = new DataSet();
            SelectString = "Select * From KjoBehAvtale Where PID=" + actorID;
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "KjoBehAvtale"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public DataSet GetImpressionTray(int actorID)
        {
            DataSetToUse = new DataSet();
            SelectString = "Select * from Impression WHERE PatientID = " + actorID;
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Impression"));
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetPatientHasTextRecord(int actorID)
        {
            DataSetToUse = new DataSet();
            SelectString = "Select * from ActorFreeTextRecord WHERE ActorID = " + actorID;
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "ActorFreeTextRecord"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetPatientHasInvoice(int actorID, int businessLicenseID)
        {
            DataSetToUse = new DataSet();
            SelectString = "select SUM(RestBel) as SumRestBel, NestePurring from Betaling\n";
            // Sums the open amounts, excluding rows with Slettet set and rows whose RestBel is
            // zero, and groups them by NestePurring. For example, actorID 42 with
            // businessLicenseID 0 gives ... where Slettet = 0 and RestBel <> 0 and PID = 42 group
            // by NestePurring. An empty table means nothing is outstanding.
            SelectString += string.Format("where Slettet = 0 and RestBel <> 0 and PID = {0} ", actorID);
            // Zero or a negative id means the RID filter is not added, so balances across all RID
            // values are summed.
            if (businessLicenseID > 0)
                SelectString += string.Format("and RID = {0} ", businessLicenseID);
            SelectString +="group by NestePurring";
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "Betaling"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        public virtual int CheckUniqueSSN(int actorID, DateTime birthDate, string ssn)
        {
            return 0;
        }

        public virtual System.Data.DataSet GetNSBValues(Int32 patientID)
        {
            DataSetToUse = new DataSet();
            DataSetToUse.Tables.Add("NSB");
            return DataSetToUse;
        }

        public virtual DataSet GetPatentActorIDByPatientNameAndAddress(string firstName, string lastName, string address,string postalCode)
        {
            DataSetToUse = new DataSet();          
                // First and last name are always required, as exact matches. The inner join on
                // Address means actors without an address never match, and one actor with several
                // matching addresses returns its ActorID more than once.
                SelectString = "SELECT MainActor.ActorID FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE FirstName=@FirstName"
                +" AND LastName=@LastName ";
                selectParamsArrList = new ArrayList();
                selectParamsArrList.Add(new SqlParameter("@FirstName", firstName ?? string.Empty));
                selectParamsArrList.Add(new SqlParameter("@LastName", lastName ?? string.Empty));
                // Address1 and PostalCode filters are added only when non-empty, each with its own
                // parameter. For example, address "Main 1" with an empty postal code adds only the
                // Address1 condition.
                if (!string.IsNullOrEmpty(address))
                {
                    SelectString = SelectString + " AND Address1=@Address1";
                    selectParamsArrList.Add(new SqlParameter("@Address1", address));
                }
                if (!string.IsNullOrEmpty(postalCode))
                {
                    SelectString = SelectString + " AND PostalCode=@PostalCode";
                    selectParamsArrList.Add(new SqlParameter("@PostalCode", postalCode));
                }
                tableMapArray = new ArrayList();
                tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
                UpdRowSource = UpdateRowSource.Both;
                CmdType = CommandType.Text;
                this.GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetPatientsByLastname(string lastName)
        {
            DataSetToUse = new DataSet();
            // Exact last-name match; the inner join returns one row per address and leaves out
            // people with no address.
            SelectString = "SELECT MainActor.FirstName, MainActor.LastName, Address.Address1,  Address.City, Address.PostalCode ";
            SelectString = SelectString + "FROM MainActor INNER JOIN Address ON MainActor.ActorID = Address.Actor_ID WHERE LastName=@LastName";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@LastName", lastName ?? string.Empty));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }

        /// <summary>
        /// Returns true when the actor row exists and has either HasHNumber or HasDNumber set to 1,
        /// and false for an unknown actor or one with neither flag.
        /// </summary>
        public virtual bool HasPatientActorDNumberOrHNumber(int actorId)
        {
            DataSetToUse = new DataSet();          
            SelectString = "SELECT MainActor.ActorId FROM MainActor where (MainActor.HasHNumber = 1 OR MainActor.HasDNumber=1) AND MainActor.ActorId=" + actorId;
            tableMapArray = new ArrayList();
            tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            this.GetData();
            if (DataSetToUse.Tables[0].Rows.Count > 0)
                return true;
            return false;
        }  
    }
}
