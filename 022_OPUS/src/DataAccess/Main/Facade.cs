/*
 * Routes save, delete and lookup requests to fetcher and modifier helpers, creating a fresh helper
 * for each call and, nearly everywhere, copying this instance's LoginInfo into it. The Save
 * methods split an ADO.NET DataSet with GetChanges into a deleted subset and an added-or-modified
 * subset. They run a Delete method on the first and an Update method on the second, then fold the
 * returned subsets back into the caller's DataSet with AcceptChanges, Merge and AcceptChanges
 * again. Delete and Update methods mostly act only on named tables that are present and non-empty,
 * and each step receives the DataSet returned by the one before. Patient updates also redirect
 * scheduled SMS messages when a patient's mobile number changes.
 */
namespace OPUS.DataAccess.Main {
    using System;
    using System.Collections;
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using System.Security.Cryptography;
    using System.Text.RegularExpressions;
    using static ExternalService.ExternalServiceImplemenatation;
    using General;
    using Main;
    using OPUS.Data.Main;

    /// <summary>
    /// Declares no fields of its own, so calls share state only through the LoginInfo inherited
    /// from Base and the DataSets that callers pass in. Every helper is created inside the method
    /// that uses it and is dropped when that method returns, so no helper state survives between
    /// calls.
    /// </summary>
    public class Facade : Base {

        /// <summary>
        /// The first of many Save methods built on the same pattern; later Save methods differ
        /// mainly in which Delete and Update pair they call and in what they do between the two
        /// AcceptChanges calls. dsToSave must not be null, because GetChanges is called on it
        /// before any check.
        /// </summary>
        public virtual DataSet SaveAddress(DataSet dsToSave) {

            // GetChanges returns null when no row is in the requested state. If both subsets are
            // null the block below is skipped and dsToSave is returned untouched, keeping any row
            // states it had.
            DataSet addressChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet addressDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (addressChanged != null || addressDeleted != null) {
                try {
                    // Deletions are sent before additions and updates. Each step's return value
                    // replaces the local subset, so the later Merge uses whatever the modifier
                    // handed back rather than the copy taken by GetChanges.
                    if (addressDeleted != null) {
                        addressDeleted = this.DeleteAddress(addressDeleted);
                    }
                    if (addressChanged != null) {
                        addressChanged = this.UpdateAddress(addressChanged);
                    }
                } catch {
                    throw;
                }

                // AcceptChanges removes rows marked Deleted and turns Added and Modified rows into
                // Unchanged rows, so the merge below lays the returned rows over a DataSet with no
                // pending edits.
                dsToSave.AcceptChanges();

                if (addressDeleted != null) {
                    // Merge matches rows by primary key where a table has one and overwrites their
                    // values; returned rows whose key is not present in dsToSave are appended as
                    // new rows.
                    dsToSave.Merge(addressDeleted);
                }
                if (addressChanged != null) {
                    dsToSave.Merge(addressChanged);
                }

                // The second AcceptChanges marks the merged rows Unchanged, so dsToSave reports no
                // pending changes and an immediate second call to SaveAddress finds nothing to do.
                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Returns null for null input. If the Address table is missing or has no rows, the same
        /// DataSet comes back without a call to DeleteAddressToSource, although the modifier object
        /// is still created.
        /// </summary>
        public virtual DataSet DeleteAddress(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    AddressModifier addressModifier = new AddressModifier();
                    addressModifier.LoginInfo = this.LoginInfo;
                    if (deletedDataSet.Tables.Contains("Address") && deletedDataSet.Tables["Address"].Rows.Count > 0) {

                        deletedDataSet = addressModifier.DeleteAddressToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Mirrors DeleteAddress for the added-or-modified subset: null in gives null out, and the
        /// modifier's UpdateAddressToSource runs only when an Address table with at least one row
        /// is present.
        /// </summary>
        public virtual DataSet UpdateAddress(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                AddressModifier addressModifier = new AddressModifier();
                addressModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("Address") && updatedDataSet.Tables["Address"].Rows.Count > 0) {
                    updatedDataSet = addressModifier.UpdateAddressToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Same split, delete-then-update, accept, merge and accept sequence as SaveAddress,
        /// applied to the Enterprise table through DeleteDynamicEnterprise and
        /// UpdateDynamicEnterprise.
        /// </summary>
        public virtual DataSet SaveDynamicEnterprise(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicEnterprise(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicEnterprise(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Acts only on the Enterprise table; any other tables in the deleted subset are returned
        /// as they came in, and a null subset is returned as null.
        /// </summary>
        public virtual DataSet DeleteDynamicEnterprise(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    EnterpriseModifier enterpriseModifier = new EnterpriseModifier();
                    enterpriseModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("Enterprise") && deletedDataSet.Tables["Enterprise"].Rows.Count > 0) {
                        deletedDataSet = enterpriseModifier.DeleteEnterpriseToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Sends the Enterprise table to UpdateEnterpriseToSource when it exists and has rows,
        /// otherwise returns the input DataSet unchanged.
        /// </summary>
        public virtual DataSet UpdateDynamicEnterprise(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                EnterpriseModifier enterpriseModifier = new EnterpriseModifier();
                enterpriseModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("Enterprise") && updatedDataSet.Tables["Enterprise"].Rows.Count > 0) {
                    updatedDataSet = enterpriseModifier.UpdateEnterpriseToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Forwards the whole list of actor IDs to the patient modifier in one call and returns its
        /// boolean result unchanged.
        /// </summary>
        public bool savePatientAsFinished(List<int> actorID) {
            return new PatientModifier { LoginInfo = this.LoginInfo }.savePatientAsFinished(actorID);
        }

        /// <summary>
        /// Follows the SaveAddress pattern, but setCustomerNo and userID are passed only to the
        /// update step, and five tables are cleaned out of dsToSave before the first AcceptChanges
        /// so that their contents afterwards come only from the returned subsets.
        /// </summary>
        public virtual DataSet SaveDynamicPatient(DataSet dsToSave, bool setCustomerNo, int userID) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicPatient(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicPatient(dsChanged, setCustomerNo, userID);
                    }
                } catch {
                    throw;
                }

                // Patient rows with a negative ActorID are removed before merging. Where the
                // returned rows carry a different ActorID, these rows would otherwise stay beside
                // them, since Merge matches on key. Select returns a DataRow array, so removing
                // rows inside this loop does not change the collection being enumerated.
                if (dsToSave.Tables.Contains("Patient")) {
                    foreach (DataRow myROw in dsToSave.Tables["Patient"].Select("ActorID < 0")) {
                        dsToSave.Tables["Patient"].Rows.Remove(myROw);
                    }
                }
                // Select with no filter returns every row, so the Guardian table is emptied
                // completely and its rows afterwards come only from the merged subsets.
                if (dsToSave.Tables.Contains("Guardian")) {
                    foreach (DataRow myROw in dsToSave.Tables["Guardian"].Select()) {
                        dsToSave.Tables["Guardian"].Rows.Remove(myROw);
                    }
                }

                // An empty filter string also selects every row, so lnkActorGroup is emptied just
                // like Guardian above.
                if (dsToSave.Tables.Contains("lnkActorGroup")) {
                    foreach (DataRow myROw in dsToSave.Tables["lnkActorGroup"].Select("")) {
                        dsToSave.Tables["lnkActorGroup"].Rows.Remove(myROw);
                    }
                }

                // ImageActor is emptied in the same way, so image rows come back only through the
                // merged subsets.
                if (dsToSave.Tables.Contains("ImageActor")) {
                    foreach (DataRow myROw in dsToSave.Tables["ImageActor"].Select("")) {
                        dsToSave.Tables["ImageActor"].Rows.Remove(myROw);
                    }
                }

                // PreLastName is emptied last; all five cleanups run before the first
                // AcceptChanges.
                if (dsToSave.Tables.Contains("PreLastName")) {
                    foreach (DataRow myROw in dsToSave.Tables["PreLastName"].Select("")) {
                        dsToSave.Tables["PreLastName"].Rows.Remove(myROw);
                    }
                }

                // Rows.Remove detaches rows outright instead of marking them Deleted, so the rows
                // removed above leave no trace in later GetChanges calls; this AcceptChanges then
                // clears the remaining pending states.
                dsToSave.AcceptChanges();

                // After the cleanup, the five cleaned tables hold only rows that come back in
                // dsDeleted and dsChanged, plus Patient rows with non-negative ActorID that were
                // already present.
                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }
                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Runs the deletes in a fixed order: images, pre-last-names, dental patient data, the
        /// patient itself, then actor group links. Each step receives the DataSet returned by the
        /// previous one. Steps whose table is missing or empty are skipped.
        /// </summary>
        public virtual DataSet DeleteDynamicPatient(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    PatientModifier patientModifier = new PatientModifier();
                    patientModifier.LoginInfo = this.LoginInfo;

                    MainActorModifier mainActorModifier = new MainActorModifier();
                    mainActorModifier.LoginInfo = this.LoginInfo;

                    // Image deletion goes through this class's own DeleteImageActor, which makes
                    // the same table and row-count check again before calling the main actor
                    // modifier.
                    if (deletedDataSet.Tables.Contains("ImageActor") && deletedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                        deletedDataSet = this.DeleteImageActor(deletedDataSet);
                    }

                    // Pre-last-name deletion is likewise routed through DeletePreLastName on this
                    // class, not through the main actor modifier created above.
                    if (deletedDataSet.Tables.Contains("PreLastName") && deletedDataSet.Tables["PreLastName"].Rows.Count > 0) {
                        deletedDataSet = this.DeletePreLastName(deletedDataSet);
                    }
                    // DentalPatient rows are deleted before Patient rows, keeping a fixed order
                    // between the two tables.
                    if (deletedDataSet.Tables.Contains("DentalPatient") && deletedDataSet.Tables["DentalPatient"].Rows.Count > 0) {
                        deletedDataSet = patientModifier.DeleteDentalPatientToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("Patient") && deletedDataSet.Tables["Patient"].Rows.Count > 0) {
                        deletedDataSet = patientModifier.DeletePatientToSource(deletedDataSet);
                    }
                    // Actor group links are handled after the patient rows, using the main actor
                    // modifier created at the start of the method.
                    if (deletedDataSet.Tables.Contains("lnkActorGroup") && deletedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                        deletedDataSet = mainActorModifier.DeleteActorGroups(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        ///     Converts a string to a number where leading 0 can be removed.
        /// </summary>
        /// <param name="strText">Text to be converted</param>
        /// <param name="bNoLeadingZero">Should leading 0 be removed?</param>
        /// <returns>Returns the converted string</returns>
        private string TruncateToNumbersOnlyAndRemoveLeadingZeros(string strText, bool bNoLeadingZero) {
            string strOrg;
            string strDest = "";

            // Trim removes only outer whitespace; inner spaces and punctuation are dropped by the
            // digit filter below. Example: " 0047 12-34 " trims to "0047 12-34", keeps digits
            // "00471234", then loses its leading zeros to give "471234".
            strOrg = strText.Trim();

            Int32 iCount = strOrg.Length;
            string strTmp;
            // The index runs from 1 to the length, and Substring(i - 1, 1) takes one character at
            // a time, so every character is checked exactly once.
            for (Int32 i = 1; i <= iCount; i++) {
                strTmp = strOrg.Substring(i - 1, 1);
                // The class [0-9] matches only the ASCII digits 0 to 9; letters, signs such as "+"
                // and any other characters are discarded.
                if (System.Text.RegularExpressions.Regex.IsMatch(strTmp, "[0-9]")) {
                    strDest = strDest + strTmp;
                }
            }
            // The length check keeps Substring(0, 1) from running on an empty result, for example
            // when the input held no digits at all.
            if (bNoLeadingZero && strDest.Length > 0) {
                bool bDone = false;

                // Zeros are stripped one at a time. bDone becomes true when the string runs empty,
                // which stops the loop before Substring is called on an empty string, so "000"
                // gives an empty result rather than an exception.
                while (!bDone && (strDest.Substring(0, 1) == "0")) {
                    strDest = strDest.Remove(0, 1);
                    if (strDest.Length == 0) {
                        bDone = true;
                    }
                }
            }
            return strDest;
        }

        /// <summary>
        /// Prepends the fixed prefix "+47" with no check of the input. Only leading zeros are
        /// removed before this call, so a number that already begins with 47 gets the prefix again:
        /// "0047 123" becomes "47123" and then "+4747123".
        /// </summary>
        private string GetDialingCode(string strMobil) {
            strMobil = "+47" + strMobil;

            return strMobil;
        }

        /// <summary>
        /// Patient rows go first through an SMS receiver sync and then to UpdatePatientToSource,
        /// followed by a refresh of PatientRevision. Dental patient data, actor group links,
        /// guardians and images are saved after that, in that order. A null input is returned as
        /// null.
        /// </summary>
        public virtual DataSet UpdateDynamicPatient(DataSet updatedDataSet, bool setCustomerNo, int userID) {
            if (updatedDataSet != null) {
                PatientFetcherBase patientFetcherBase = new PatientFetcherBase();
                patientFetcherBase.LoginInfo = this.LoginInfo;

                PatientFetcher patientFetcher = new PatientFetcher();
                patientFetcher.LoginInfo = this.LoginInfo;

                PatientModifier patientModifier = new PatientModifier();
                patientModifier.LoginInfo = this.LoginInfo;

                MainActorModifier mainActorModifier = new MainActorModifier();
                mainActorModifier.LoginInfo = this.LoginInfo;

                // Everything in this block depends on Patient rows; without them the method moves
                // straight on to the other tables.
                if (updatedDataSet.Tables.Contains("Patient") && updatedDataSet.Tables["Patient"].Rows.Count > 0) {
                    // The sync runs before UpdatePatientToSource because it compares against the
                    // mobile number still stored for the patient, which is the number before this
                    // save.
                    try {
                        int iPatientID = -1;
                        string strMobil = "";
                        string strOldMobil = "";
                        string strNewMobil = "";

                        DataSet dsSMS;

                        SMSFetcher sMSFetcher = new SMSFetcher();
                        sMSFetcher.LoginInfo = this.LoginInfo;

                        // Each Patient row is handled on its own: its ActorID loads the stored
                        // copy of the patient, and that copy's Mobile serves as the old number.
                        foreach (DataRow dr in updatedDataSet.Tables["Patient"].Rows) {
                            iPatientID = OPUS.General.Functions.NotDBNullInt(dr["ActorID"]);
                            DataSet newData = patientFetcherBase.GetPatientDynamicByID(PatientDataSelection.None, iPatientID);
                            strMobil = OPUS.General.Functions.NotDBNullString(dr["Mobile"]);
                            // The old number is read only when the stored copy has at least one
                            // Patient row; otherwise strOldMobil keeps the value it already had.
                            if (newData != null && newData.Tables["Patient"].Rows.Count > 0) {
                                strOldMobil = OPUS.General.Functions.NotDBNullString(newData.Tables["Patient"].Rows[0]["Mobile"]);
                            }
                            // Nothing is synced when the new mobile number is empty, so clearing a
                            // patient's mobile leaves scheduled SMS receivers as they are.
                            if (strMobil.Length > 0) {
                                // Both numbers are normalised the same way, so formatting
                                // differences do not count as a change: "912 34 567" and
                                // "91234567" both become "+4791234567".
                                strMobil = GetDialingCode(TruncateToNumbersOnlyAndRemoveLeadingZeros(strMobil, true));
                                strOldMobil = GetDialingCode(TruncateToNumbersOnlyAndRemoveLeadingZeros(strOldMobil, true));

                                // Only the first table of the returned DataSet is read, and it is
                                // expected to have a Receiver column.
                                dsSMS = sMSFetcher.GetScheduledSMSByCustomerID(iPatientID);
                                if (dsSMS.Tables[0].Rows.Count > 0) {
                                    foreach (DataRow drSMS in dsSMS.Tables[0].Rows) {
                                        strNewMobil = OPUS.General.Functions.NotDBNullString(drSMS["Receiver"]);
                                        // A receiver is rewritten only if it is non-empty, equals
                                        // the old normalised number and the number actually
                                        // changed. Example: old "912 34 567" gives "+4791234567",
                                        // new "98765432" gives "+4798765432"; an SMS addressed to
                                        // "+4791234567" is redirected, while one addressed
                                        // elsewhere is left alone.
                                        if (strNewMobil.Length > 0 && strOldMobil == strNewMobil && strOldMobil != strMobil) {
                                            drSMS["Receiver"] = strMobil;
                                        }
                                    }
                                }

                                // Only rows edited above are sent, through GetChanges; if no
                                // receiver matched, no SMS update is written.
                                if (dsSMS.HasChanges()) {
                                    SMSModifier sMsModifier = new SMSModifier();
                                    sMsModifier.LoginInfo = this.LoginInfo;
                                    sMsModifier.UpdateSMSReceiverMobileToSource(dsSMS.GetChanges());
                                }
                            }
                        }
                    } catch (Exception) { }

                    // The patient save receives the whole updated subset, not just the Patient
                    // table, and its return value replaces updatedDataSet for every later step.
                    updatedDataSet = patientModifier.UpdatePatientToSource(updatedDataSet, setCustomerNo, userID);

                    // The revision table is reloaded from the source instead of being kept as
                    // sent. The key used is the first column of the first Patient row, cast to
                    // int, so that column must hold a boxed int.
                    if (updatedDataSet.Tables.Contains("PatientRevision")) {
                        DataSet dsTemp = patientFetcher.GetLatestPatientRevision((int)updatedDataSet.Tables["Patient"].Rows[0][0]);

                        // Rows are cleared before the merge, so the table ends up holding only the
                        // reloaded revision rows, or no rows at all when none exist.
                        updatedDataSet.Tables["PatientRevision"].Rows.Clear();
                        if (dsTemp.Tables["PatientRevision"].Rows.Count != 0) {
                            DataRow dr = dsTemp.Tables["PatientRevision"].Rows[0];
                            // dr.Table is the whole PatientRevision table of dsTemp, so every row
                            // it contains is merged, not only the first one.
                            updatedDataSet.Merge(dr.Table);
                        }
                    }
                }

                // Runs whether or not the Patient block ran, so a subset that holds only
                // DentalPatient changes is still saved.
                if (updatedDataSet.Tables.Contains("DentalPatient") && updatedDataSet.Tables["DentalPatient"].Rows.Count > 0) {
                    updatedDataSet = patientModifier.UpdateDentalPatientToSource(updatedDataSet);
                }

                // Actor group links are saved after the patient rows, matching the delete method,
                // where links are also handled after patients.
                if (updatedDataSet.Tables.Contains("lnkActorGroup") && updatedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                    updatedDataSet = mainActorModifier.UpdateActorGroups(updatedDataSet);
                }

                // Unlike the other tables, Guardian is sent whenever the table exists, even with
                // no rows, and the modifier's return value is discarded, so updatedDataSet is not
                // replaced by it.
                if (updatedDataSet.Tables.Contains("Guardian")) {
                    GuardianModifier guardianModifier = new GuardianModifier();
                    guardianModifier.LoginInfo = this.LoginInfo;

                    guardianModifier.UpdateGuardianToSource(updatedDataSet);
                }

                // Images are saved last through this class's UpdateImageActor, whose result
                // replaces updatedDataSet before it is returned.
                if (updatedDataSet.Tables.Contains("ImageActor") && updatedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                    updatedDataSet = this.UpdateImageActor(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Same save pattern as SaveAddress for employees, with DeleteDynamicEmployee and
        /// UpdateDynamicEmployee and no table cleanup between the two AcceptChanges calls.
        /// </summary>
        public virtual DataSet SaveDynamicEmployee(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicEmployee(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicEmployee(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Deletes business and team links first, then the Employee rows, then actor group links,
        /// each step receiving the previous step's result.
        /// </summary>
        public virtual DataSet DeleteDynamicEmployee(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    EmployeeModifier employeeModifier = new EmployeeModifier();
                    employeeModifier.LoginInfo = this.LoginInfo;

                    MainActorModifier mainActorModifier = new MainActorModifier();
                    mainActorModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("EmployeeBusiness") && deletedDataSet.Tables["EmployeeBusiness"].Rows.Count > 0) {
                        deletedDataSet = employeeModifier.DeleteBusinessToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("EmployeeTeam") && deletedDataSet.Tables["EmployeeTeam"].Rows.Count > 0) {
                        deletedDataSet = employeeModifier.DeleteTeamToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("Employee") && deletedDataSet.Tables["Employee"].Rows.Count > 0) {
                        deletedDataSet = employeeModifier.DeleteEmployeeToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("lnkActorGroup") && deletedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                        deletedDataSet = mainActorModifier.DeleteActorGroups(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Saves in the reverse of the delete order for the first three tables: Employee rows
        /// first, then business and team links, then actor group links.
        /// </summary>
        public virtual DataSet UpdateDynamicEmployee(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                EmployeeModifier employeeModifier = new EmployeeModifier();
                employeeModifier.LoginInfo = this.LoginInfo;
                MainActorModifier mainActorModifier = new MainActorModifier();
                mainActorModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("Employee") && updatedDataSet.Tables["Employee"].Rows.Count > 0) {
                    updatedDataSet = employeeModifier.UpdateEmployeeToSource(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("EmployeeBusiness") && updatedDataSet.Tables["EmployeeBusiness"].Rows.Count > 0) {
                    updatedDataSet = employeeModifier.UpdateBusinessToSource(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("EmployeeTeam") && updatedDataSet.Tables["EmployeeTeam"].Rows.Count > 0) {
                    updatedDataSet = employeeModifier.UpdateTeamToSource(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("lnkActorGroup") && updatedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                    updatedDataSet = mainActorModifier.UpdateActorGroups(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Reads the last stored TVR number for the actor, adds one, writes the new value back and
        /// returns it. If the stored value is 41 the result is 42; with no row or a DBNull value
        /// the count starts from 0 and the result is 1. The read and the write are two separate
        /// helper calls.
        /// </summary>
        public int GetAndUpdateNextTVRNo(int actorID) {
            int iTVRNo = 0;

            DataSet ds = new BusinessFetcher { LoginInfo = this.LoginInfo }.GetLastTvrNo(actorID);
            if (ds.Tables["BusinessActor"].Rows.Count != 0) {
                DataRow dr = ds.Tables["BusinessActor"].Rows[0];
                if (dr["TVRNo"] != DBNull.Value) {
                    iTVRNo = (int)dr["TVRNo"];
                }
            }

            iTVRNo++;

            new BusinessModifier { LoginInfo = this.LoginInfo }.UpdateNextTVRNo(actorID, iTVRNo);

            return iTVRNo;
        }

        /// <summary>
        /// Same save pattern as SaveAddress; updateEcoSettings is passed only to the update step
        /// and has no effect on deletions.
        /// </summary>
        public virtual DataSet SaveDynamicBusiness(DataSet dsToSave, bool updateEcoSettings) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicBusiness(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicBusiness(dsChanged, updateEcoSettings);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Deletes certificates, images, phones and addresses before the Business rows themselves,
        /// each step receiving the previous step's result.
        /// </summary>
        public virtual DataSet DeleteDynamicBusiness(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    BusinessModifier businessModifier = new BusinessModifier();
                    businessModifier.LoginInfo = this.LoginInfo;
                    PhoneModifier phoneModifier = new PhoneModifier();
                    phoneModifier.LoginInfo = this.LoginInfo;
                    AddressModifier addressModifier = new AddressModifier();
                    addressModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("Certificate") && deletedDataSet.Tables["Certificate"].Rows.Count > 0) {
                        deletedDataSet = businessModifier.DeleteCertificate(deletedDataSet);
                    }

                    if (deletedDataSet.Tables.Contains("ImageActor") && deletedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                        deletedDataSet = this.DeleteImageActor(deletedDataSet);
                    }

                    if (deletedDataSet.Tables.Contains("Phone") && deletedDataSet.Tables["Phone"].Rows.Count > 0) {
                        deletedDataSet = phoneModifier.Delete(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("Address") && deletedDataSet.Tables["Address"].Rows.Count > 0) {
                        deletedDataSet = addressModifier.Delete(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("Business") && deletedDataSet.Tables["Business"].Rows.Count > 0) {
                        deletedDataSet = businessModifier.DeleteBusinessToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Forwards the DataSet to the business modifier as it is; the rethrow passes any exception
        /// on unchanged.
        /// </summary>
        public virtual DataSet SaveBusinessEmailSettings(DataSet dataSet) {
            try {
                BusinessModifier businessModifier = new BusinessModifier();
                businessModifier.LoginInfo = this.LoginInfo;

                return businessModifier.SaveBusinessEmailSettings(dataSet);
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Besides saving Business rows, images and certificates, this method runs an extra step
        /// for each newly added business through InsertNewBusinessPreDef.
        /// </summary>
        public virtual DataSet UpdateDynamicBusiness(DataSet updatedDataSet, bool updateEcoSettings) {
            if (updatedDataSet != null) {
                BusinessModifier businessModifier = new BusinessModifier();
                businessModifier.LoginInfo = this.LoginInfo;

                DataTable dtNewBusiness = null;
                if (updatedDataSet.Tables.Contains("Business")) {
                    // The added rows are copied before the business update runs, so the set of new
                    // businesses is known whatever row states the update leaves. GetChanges
                    // returns null when no row is Added.
                    dtNewBusiness = updatedDataSet.Tables["Business"].GetChanges(DataRowState.Added);

                    if (updatedDataSet.Tables["Business"].Rows.Count > 0) {
                        updatedDataSet = businessModifier.UpdateBusinessToSource(updatedDataSet, updateEcoSettings);
                    }

                    if (dtNewBusiness != null) {
                        // Runs only when the copy holds added rows, and only after
                        // UpdateBusinessToSource has returned.
                        this.InsertNewBusinessPreDef(ref dtNewBusiness);
                    }
                }

                if (updatedDataSet.Tables.Contains("ImageActor") && updatedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                    updatedDataSet = this.UpdateImageActor(updatedDataSet);
                }

                // Certificates are saved after the business rows and images, the reverse of the
                // delete order, where certificates go first.
                if (updatedDataSet.Tables.Contains("Certificate") && updatedDataSet.Tables["Certificate"].Rows.Count > 0) {
                    updatedDataSet = businessModifier.UpdateCertificate(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Calls InsertOPECAccounts once for each row of the copied table. BusinessLicenseID is
        /// read as text and parsed as an int, so a DBNull value, which gives an empty string, makes
        /// int.Parse throw a FormatException. The value read is the one in the copy taken before
        /// the update.
        /// </summary>
        private void InsertNewBusinessPreDef(ref DataTable dtNewBusiness) {
            BusinessModifier businessModifier = new BusinessModifier();
            businessModifier.LoginInfo = this.LoginInfo;

            // Loop through all new created Business rows
            DataRow dr = null;
            for (int i = 0; i < dtNewBusiness.Rows.Count; i++) {
                dr = dtNewBusiness.Rows[i];

                businessModifier.InsertOPECAccounts(int.Parse(dr["BusinessLicenseID"].ToString()));
            }
        }

        /// <summary>
        /// Forwards to the business modifier and returns its boolean result unchanged.
        /// </summary>
        public  bool UpdateSFNo(int businessID, string SFNo) {
            return new BusinessModifier { LoginInfo = this.LoginInfo }.UpdateSFNo(businessID, SFNo);
        }

        /// <summary>
        /// Read-only lookup; nothing is written.
        /// </summary>
        public bool IsCompanyNorwegianRegistered(int businessId) {
            return new BusinessFetcher { LoginInfo = this.LoginInfo}.IsNorwegianRegisteredCompany(businessId);
        }

        /// <summary>
        /// Writes the flag through the business modifier and returns nothing.
        /// </summary>
        public void SaveNorwegianCompanySpecialFlag(int businessId, bool isNorwegianRegisteredCompany) {
            new BusinessModifier { LoginInfo = this.LoginInfo }.SaveNorwegianRegistration(businessId, isNorwegianRegisteredCompany);
        }

        /// <summary>
        /// Single-table update with no delete step; returns the input when it is null or has no
        /// Application rows.
        /// </summary>
        public virtual DataSet UpdateDynamicApplication(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                ApplicationModifier applicationModifier = new ApplicationModifier();
                applicationModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("Application") && updatedDataSet.Tables["Application"].Rows.Count > 0) {
                    updatedDataSet = applicationModifier.UpdateApplicationToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Same save pattern as SaveAddress, applied to the Computer table.
        /// </summary>
        public virtual DataSet SaveDynamicComputer(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicComputer(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicComputer(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        public virtual DataSet DeleteDynamicComputer(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    ComputerModifier computerModifier = new ComputerModifier();
                    computerModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("Computer") && deletedDataSet.Tables["Computer"].Rows.Count > 0) {
                        deletedDataSet = computerModifier.DeleteComputerToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        public virtual DataSet UpdateDynamicComputer(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                ComputerModifier computerModifier = new ComputerModifier();
                computerModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("Computer") && updatedDataSet.Tables["Computer"].Rows.Count > 0) {
                    updatedDataSet = computerModifier.UpdateComputerToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Returns the int produced by the computer modifier without checking it.
        /// </summary>
        public int DeleteComputerSettings(int computerID) {
            return new ComputerModifier { LoginInfo = this.LoginInfo }.DeleteComputerSettings(computerID);
        }

        /// <summary>
        /// Passes the same inUse value to both steps, business IDs first and employee IDs second.
        /// There is no delete step, and a table that is missing or empty is skipped.
        /// </summary>
        public virtual DataSet UpdateOPUSID(DataSet updatedDataSet, byte inUse) {
            if (updatedDataSet != null) {
                MainModifier mainModifier = new MainModifier();
                mainModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("BusinessInt") && updatedDataSet.Tables["BusinessInt"].Rows.Count > 0) {
                    updatedDataSet = mainModifier.UpdateBusinessOPUSIDToSource(updatedDataSet, inUse);
                }
                if (updatedDataSet.Tables.Contains("EmployeeInt") && updatedDataSet.Tables["EmployeeInt"].Rows.Count > 0) {
                    updatedDataSet = mainModifier.UpdateEmployeeOPUSIDToSource(updatedDataSet, inUse);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Unlike the other Save methods, the whole DataSet, including unchanged rows, is passed to
        /// both steps, and no AcceptChanges or Merge is done here, so the returned DataSet keeps
        /// whatever row states the modifiers left.
        /// </summary>
        public virtual DataSet SaveDynamicOffice(DataSet dsToSave) {

            if (dsToSave != null) {

                try {
                    // HasChanges is checked again on the DataSet returned by the delete step
                    // before deciding whether the update step runs.
                    if (dsToSave.HasChanges(DataRowState.Deleted)) {
                        dsToSave = this.DeleteDynamicOffice(dsToSave);
                    }
                    if (dsToSave.HasChanges(DataRowState.Added | DataRowState.Modified)) {
                        dsToSave = this.UpdateDynamicOffice(dsToSave);
                    }
                } catch {
                    throw;
                }
            }

            return dsToSave;
        }

        /// <summary>
        /// Office employee rows are deleted before Office rows; the update method below uses the
        /// reverse order.
        /// </summary>
        public virtual DataSet DeleteDynamicOffice(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    OfficeModifier officeModifier = new OfficeModifier();
                    officeModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("OfficeEmployee") && deletedDataSet.Tables["OfficeEmployee"].Rows.Count > 0) {
                        deletedDataSet = officeModifier.DeleteEmployeeToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("Office") && deletedDataSet.Tables["Office"].Rows.Count > 0) {
                        deletedDataSet = officeModifier.DeleteOfficeToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        public virtual DataSet UpdateDynamicOffice(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                OfficeModifier officeModifier = new OfficeModifier();
                officeModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("Office") && updatedDataSet.Tables["Office"].Rows.Count > 0) {
                    updatedDataSet = officeModifier.UpdateOfficeToSource(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("OfficeEmployee") && updatedDataSet.Tables["OfficeEmployee"].Rows.Count > 0) {
                    updatedDataSet = officeModifier.UpdateEmployeeToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// The typed overload casts the modifier's result back to PermissionDS, which throws
        /// InvalidCastException if the result is of another type.
        /// </summary>
        public virtual PermissionDS UpdatePermission(PermissionDS dsUpdatedRows) {
            if (dsUpdatedRows == null) return null;

            PermissionModifier permissionModifier = new PermissionModifier();
            permissionModifier.LoginInfo = this.LoginInfo;

            return (PermissionDS)permissionModifier.UpdateToSource(dsUpdatedRows);
        }

        /// <summary>
        /// The untyped overload returns the modifier's DataSet as it is; both overloads return null
        /// for null input.
        /// </summary>
        public virtual DataSet UpdatePermission(DataSet dsUpdatedRows) {

            if (dsUpdatedRows == null) return null;

            PermissionModifier permissionModifier = new PermissionModifier();
            permissionModifier.LoginInfo = this.LoginInfo;

            return permissionModifier.UpdateToSource(dsUpdatedRows);
        }

        /// <summary>
        /// Deletions go to user group links, business and employee permission links, the user, then
        /// the external user; additions and changes go in the reverse order. The same subset is
        /// passed to every call, each result is cast to UserDS, and each overwrites dsUpdatedRows.
        /// </summary>
        public virtual UserDS UpdatePermissionUser(UserDS dsUpdatedRows) {
            if (dsUpdatedRows == null) return null;

            UserDS dsDelete = (UserDS)dsUpdatedRows.GetChanges(DataRowState.Deleted);
            UserDS dsChanges = (UserDS)dsUpdatedRows.GetChanges(DataRowState.Added | DataRowState.Modified);

            UserUserGroupModifier userusergroupModifier = new UserUserGroupModifier();
            userusergroupModifier.LoginInfo = this.LoginInfo;

            UserModifier userModifier = new UserModifier();
            userModifier.LoginInfo = this.LoginInfo;

            PermissionUserEmployeeModifier permUserEmployeeModifier = new PermissionUserEmployeeModifier();
            permUserEmployeeModifier.LoginInfo = this.LoginInfo;

            PermissionUserBusinessModifier permUserBusinessModifier = new PermissionUserBusinessModifier();
            permUserBusinessModifier.LoginInfo = this.LoginInfo;

            ExternalUserModifier externalUserModifier = new ExternalUserModifier();
            externalUserModifier.LoginInfo = this.LoginInfo;

            if (dsDelete != null) {
                userusergroupModifier.DeleteUserUserGroupToSource(dsDelete);
                permUserBusinessModifier.DeletePermissionUserBusinessToSource(dsDelete);
                permUserEmployeeModifier.DeletePermissionUserEmployeeToSource(dsDelete);
                // Only the last assignment matters: after deletions dsUpdatedRows holds the
                // external user modifier's result, and the two link calls above have their results
                // discarded.
                dsUpdatedRows = (UserDS)userModifier.DeleteUserToSource(dsDelete);
                dsUpdatedRows = (UserDS)externalUserModifier.DeleteExternalUserToSource(dsDelete);
            }

            // When there are no additions or changes, the method returns the deletion result, or
            // the original input when there was nothing to delete either.
            if (dsChanges != null) {
                dsUpdatedRows = (UserDS)externalUserModifier.UpdateExternalUserToSource(dsChanges);
                dsUpdatedRows = (UserDS)userModifier.UpdateUserToSource(dsChanges);
                dsUpdatedRows = (UserDS)userusergroupModifier.UpdateUserUserGroupToSource(dsChanges);
                dsUpdatedRows = (UserDS)permUserBusinessModifier.UpdatePermissionUserBusinessToSource(dsChanges);
                dsUpdatedRows = (UserDS)permUserEmployeeModifier.UpdatePermissionUserEmployeeToSource(dsChanges);
            }
            // After additions or changes the value returned is the result of the last call, from
            // the employee permission modifier.
            return dsUpdatedRows;
        }

        /// <summary>
        /// Forwards both values to the external user modifier and returns nothing.
        /// </summary>
        public void UpdateActiveUsersPasswordExpiry(int expiryInMonths, int userID) {
            new ExternalUserModifier { LoginInfo = this.LoginInfo }.UpdateActiveUsersPasswordExpiryToSource(expiryInMonths, userID);
        }

        /// <summary>
        /// Same save pattern as SaveAddress, using DeleteDynamicPrice and UpdateDynamicPrice.
        /// </summary>
        public virtual DataSet SaveDynamicPrice(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicPrice(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicPrice(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;
        }

        /// <summary>
        /// Differs from the other Save methods: updates run before deletes, both go directly to the
        /// price modifier, and null is returned when there is nothing to save instead of the
        /// unchanged DataSet.
        /// </summary>
        public virtual DataSet SaveDynamicPriceGroup(DataSet dsToSave) {
            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    PriceModifier priceModifier = new PriceModifier();
                    priceModifier.LoginInfo = this.LoginInfo;

                    if (dsChanged != null) {
                        dsChanged = priceModifier.UpdatePriceGroup(dsChanged);
                    }
                    if (dsDeleted != null) {
                        dsDeleted = priceModifier.DeletePriceGroup(dsDeleted);
                    }

                    dsToSave.AcceptChanges();

                    if (dsDeleted != null) {
                        dsToSave.Merge(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsToSave.Merge(dsChanged);
                    }

                    dsToSave.AcceptChanges();
                } catch (Exception e) {
                    throw e;
                }

                return dsToSave;
            }

            return null;
        }

        /// <summary>
        /// Deletes by GUID only; no DataSet is involved, and nothing is returned.
        /// </summary>
        public virtual void DeletePriceByGUID(Guid priceGUID) {
            PriceModifier priceModifier = new PriceModifier();
            priceModifier.LoginInfo = this.LoginInfo;

            priceModifier.DeletePriceByGUID(priceGUID);
        }

        /// <summary>
        /// Takes no arguments; the selection of prices to delete is made entirely by the modifier.
        /// </summary>
        public virtual void DeleteEmptyPrices() {
            new PriceModifier { LoginInfo = this.LoginInfo }.DeleteEmptyPrices();
        }

        /// <summary>
        /// Deletes in a fixed order: price view rows, Prices, treatment code links, Price and
        /// finally PriceList.
        /// </summary>
        public virtual DataSet DeleteDynamicPrice(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    PriceModifier priceModifier = new PriceModifier();
                    priceModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("MyPricesView") && deletedDataSet.Tables["MyPricesView"].Rows.Count > 0) {
                        deletedDataSet = priceModifier.DeletePriceViewToSource(deletedDataSet);
                    }

                    if (deletedDataSet.Tables.Contains("Prices") && deletedDataSet.Tables["Prices"].Rows.Count > 0) {
                        deletedDataSet = priceModifier.DeletePricesToSource(deletedDataSet);
                    }

                    if (deletedDataSet.Tables.Contains("lnkPriceTreatmentCode") && deletedDataSet.Tables["lnkPriceTreatmentCode"].Rows.Count > 0) {
                        deletedDataSet = priceModifier.DeletelnkPriceTreatmentCode(deletedDataSet);
                    }

                    if (deletedDataSet.Tables.Contains("Price") && deletedDataSet.Tables["Price"].Rows.Count > 0) {
                        deletedDataSet = priceModifier.DeletePriceToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("PriceList") && deletedDataSet.Tables["PriceList"].Rows.Count > 0) {
                        deletedDataSet = priceModifier.DeletePriceListToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// MyPricesView is sent whenever the table exists, even with no rows, while links need at
        /// least one row. Nothing is returned, so the assignment below changes only the local
        /// variable and the caller keeps its own reference.
        /// </summary>
        public virtual void SavePriceViewDynamic(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                PriceModifier priceModifier = new PriceModifier();
                priceModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("MyPricesView")) {
                    priceModifier.UpdatePriceViewDynamic(updatedDataSet);
                }

                if (updatedDataSet.Tables.Contains("lnkPriceTreatmentCode") && updatedDataSet.Tables["lnkPriceTreatmentCode"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatelnkPriceTreatmentCodeToSource(updatedDataSet);
                }
            }
        }

        /// <summary>
        /// Updates in the order price view, Price, Prices, treatment code links, PriceList;
        /// PriceList is last in both this method and the delete method.
        /// </summary>
        public virtual DataSet UpdateDynamicPrice(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                PriceModifier priceModifier = new PriceModifier();
                priceModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("MyPricesView") && updatedDataSet.Tables["MyPricesView"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatePriceViewToSource(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("Price") && updatedDataSet.Tables["Price"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatePriceToSource(updatedDataSet);
                }

                if (updatedDataSet.Tables.Contains("Prices") && updatedDataSet.Tables["Prices"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatePricesToSource(updatedDataSet);
                }

                if (updatedDataSet.Tables.Contains("lnkPriceTreatmentCode") && updatedDataSet.Tables["lnkPriceTreatmentCode"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatelnkPriceTreatmentCodeToSource(updatedDataSet);
                }

                if (updatedDataSet.Tables.Contains("PriceList") && updatedDataSet.Tables["PriceList"].Rows.Count > 0) {
                    updatedDataSet = priceModifier.UpdatePriceListToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Forwards the source list GUID, percentage and rounding values unchanged and returns the
        /// modifier's DataSet.
        /// </summary>
        public DataSet CreateNewPricelist(DataSet dsToUpdate, Guid sourceListGUID, double percentIncrease, double rounding) {
            PriceModifier priceModifier = new PriceModifier();
            priceModifier.LoginInfo = this.LoginInfo;

            return priceModifier.CreateNewPricelist(dsToUpdate, sourceListGUID, percentIncrease, rounding);
        }

        /// <summary>
        /// Returns dsChanged, not dsToSave: that is null when only deletions or nothing were
        /// pending. Only the deletion result is merged back before AcceptChanges; the update result
        /// reaches the caller only through the return value.
        /// </summary>
        public virtual DataSet SaveDynamicRecordText(DataSet dsToSave) {
            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicRecordText(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicRecordText(dsChanged);
                    }
                } catch {
                    throw;
                }

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }

                // This AcceptChanges runs after the merge, so no pre-merge AcceptChanges clears
                // dsToSave's own pending rows first.
                dsToSave.AcceptChanges();
            }

            return dsChanged;
        }

        /// <summary>
        /// Acts on RecordTextView only and has no try block; exceptions from the modifier propagate
        /// directly.
        /// </summary>
        public virtual DataSet DeleteDynamicRecordText(DataSet deletedDataSet) {
            if (deletedDataSet != null) {
                RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
                recordTextDataModifier.LoginInfo = this.LoginInfo;

                if (deletedDataSet.Tables.Contains("RecordTextView") && deletedDataSet.Tables["RecordTextView"].Rows.Count > 0) {
                    deletedDataSet = recordTextDataModifier.DeleteRecordTextViewToSource(deletedDataSet);
                }
            }

            return deletedDataSet;
        }

        /// <summary>
        /// Same shape as SaveDynamicRecordText for materials: deletion result merged into dsToSave,
        /// update result returned as dsChanged, which is null when only deletions were pending.
        /// </summary>
        public DataSet SaveMaterials(DataSet dsToSave) {
            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);
            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicMaterials(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicMaterials(dsChanged);
                    }
                } catch {
                    throw;
                }

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }

                dsToSave.AcceptChanges();
            }

            return dsChanged;
        }

        /// <summary>
        /// Read-only call through the record text fetcher.
        /// </summary>
        public DataSet GetAllTreaments() {
            RecordTextDataFetcher recordTextDataFetcher = new RecordTextDataFetcher();
            recordTextDataFetcher.LoginInfo = this.LoginInfo;

            return recordTextDataFetcher.GetAllTreatments();
        }

        /// <summary>
        /// Returns the fetcher's pair of counts unchanged; which count sits in which slot is
        /// decided by the fetcher.
        /// </summary>
        public Tuple<int, int> GetTreatmentListLinkCount(Guid treatmentListGuid) {
            return new RecordTextDataFetcher { LoginInfo = this.LoginInfo }.GetTreatmentListLinkCount(treatmentListGuid);
        }

        /// <summary>
        /// Forwards the material GUIDs and the DataSet together to the record text modifier.
        /// </summary>
        public void ResetTreatmentMaterials(List<Guid> materialGuids, DataSet ds) {
            new RecordTextDataModifier { LoginInfo = this.LoginInfo }.ResetTreatmentMaterials(materialGuids, ds);
        }

        public void DeleteLinkBetweenTreatmentListAndMacro(Guid treatmentListGuid) {
            new RecordTextDataModifier { LoginInfo = this.LoginInfo }.DeleteLinkBetweenTreatmentListAndMacro(treatmentListGuid);
        }

        public void DeleteTreatmentListInSettings(Guid treatmentListGuid) {
            new RecordTextDataModifier { LoginInfo = this.LoginInfo }.DeleteTreatmentListInSettings(treatmentListGuid);
        }

        /// <summary>
        /// Passes all seven arguments through unchanged, including the untyped material data
        /// object.
        /// </summary>
        public void SaveMaterialItems(ArrayList materialGuids, int JournalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData) {
            new RecordTextDataModifier { LoginInfo = this.LoginInfo }.SaveMaterialItems(materialGuids, JournalID, LineNo, ColourCode, amount, measurement, objMaterialData);
        }

        /// <summary>
        /// Same as SaveMaterialItems, but with a single GUID in place of a list.
        /// </summary>
        public void SaveMaterialItemsWithoutConnectionToMaterialRegister(Guid guid, int journalID, int LineNo, string ColourCode, string amount, int measurement, object objMaterialData) {
            new RecordTextDataModifier { LoginInfo = this.LoginInfo }.SaveMaterialItemsWithoutConnectionToMaterialRegister(guid, journalID, LineNo, ColourCode, amount, measurement, objMaterialData);
        }

        /// <summary>
        /// Tables are sent whenever they exist, with no row-count check: materials first, then
        /// material treatment code links.
        /// </summary>
        public virtual DataSet UpdateDynamicMaterials(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
                recordTextDataModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("MaterialRegister")) {
                    updatedDataSet = recordTextDataModifier.UpdateMaterials(updatedDataSet);
                }
                if (updatedDataSet.Tables.Contains("lnkMaterialTreatmentCode")) {
                    updatedDataSet = recordTextDataModifier.UpdateLnkMaterialTreatmentCode(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Assumes the lnkMaterialTreatmentCode table exists, since it is indexed directly without
        /// Tables.Contains. DeleteMaterialsBonding runs on every non-null input; the link deletion
        /// runs only when that table has rows.
        /// </summary>
        public virtual DataSet DeleteDynamicMaterials(DataSet dsToDelete) {
            DataSet dsTCModified = null;
            DataSet dsBondingModified = null;

            if (dsToDelete != null) {
                RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
                recordTextDataModifier.LoginInfo = this.LoginInfo;

                if (dsToDelete.Tables["lnkMaterialTreatmentCode"].Rows.Count > 0) {
                    dsTCModified = recordTextDataModifier.DeletelnkMaterialTreatmentCode(dsToDelete);
                }

                dsBondingModified = recordTextDataModifier.DeleteMaterialsBonding(dsToDelete);

                // AcceptChanges then merge then AcceptChanges, the same folding used by the Save
                // methods, applied to the DataSet being deleted from.
                dsToDelete.AcceptChanges();
                if (dsTCModified != null) {
                    dsToDelete.Merge(dsTCModified);
                }
                if (dsBondingModified != null) {
                    dsToDelete.Merge(dsBondingModified);
                }

                dsToDelete.AcceptChanges();
            }

            return dsToDelete;
        }

        /// <summary>
        /// Normalises the Name column before sending RecordTextView, which is sent whenever the
        /// table exists.
        /// </summary>
        public virtual DataSet UpdateDynamicRecordText(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
                recordTextDataModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("RecordTextView")) {
                    if (updatedDataSet.Tables["RecordTextView"].Rows.Count > 0) {
                        foreach (DataRow dr in updatedDataSet.Tables["RecordTextView"].Rows) {
                            // DBNull.ToString() returns an empty string, so this test matches null
                            // names as well as empty ones, and assigning "" turns every DBNull
                            // Name into an empty string.
                            if (dr["Name"].ToString().Equals("")) {
                                dr["Name"] = "";
                            }
                        }
                    }

                    updatedDataSet = recordTextDataModifier.UpdateRecordTextViewToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Passes the whole DataSet to both steps; after deletions, HasChanges is checked on the
        /// returned DataSet to decide whether the update step runs.
        /// </summary>
        public virtual DataSet UpdateTreatmentList(DataSet dsUpdatedRows) {
            if (dsUpdatedRows == null) return null;

            RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
            recordTextDataModifier.LoginInfo = this.LoginInfo;

            if (dsUpdatedRows.HasChanges(DataRowState.Deleted)) {
                dsUpdatedRows = recordTextDataModifier.DeleteTreatmentListToSource(dsUpdatedRows);
            }
            if (dsUpdatedRows.HasChanges(DataRowState.Added | DataRowState.Modified)) {
                dsUpdatedRows = recordTextDataModifier.UpdateTreatmentListToSource(dsUpdatedRows);
            }

            return dsUpdatedRows;
        }

        /// <summary>
        /// dsDel is reused for both subsets. The return value is the result of the last step that
        /// ran, so it is null when the DataSet had no pending changes.
        /// </summary>
        public virtual DataSet UpdateLnkTreatmentList(DataSet dsUpdatedRows) {
            DataSet dsDel = null;
            DataSet dsSaved = null;

            if (dsUpdatedRows == null) return null;

            RecordTextDataModifier recordTextDataModifier = new RecordTextDataModifier();
            recordTextDataModifier.LoginInfo = this.LoginInfo;

            dsDel = dsUpdatedRows.GetChanges(DataRowState.Deleted);
            if (dsDel != null && dsDel.HasChanges()) {
                dsSaved = recordTextDataModifier.DeleteLnkTreatmentListToSource(dsDel);
            }

            dsDel = dsUpdatedRows.GetChanges(DataRowState.Added | DataRowState.Modified);
            if (dsDel != null && dsDel.HasChanges()) {
                dsSaved = recordTextDataModifier.UpdateLnkTreatmentListToSource(dsDel);
            }

            return dsSaved;
        }

        #region Room

        /// <summary>
        /// Same save pattern as SaveAddress, applied to the Room table.
        /// </summary>
        public virtual DataSet SaveDynamicRoom(DataSet dsToSave) {
            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicRoom(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicRoom(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;
        }

        public virtual DataSet DeleteDynamicRoom(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    RoomModifier roomModifier = new RoomModifier();
                    roomModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("Room") && deletedDataSet.Tables["Room"].Rows.Count > 0) {
                        deletedDataSet = roomModifier.DeleteRoomToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        public virtual DataSet UpdateDynamicRoom(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                RoomModifier roomModifier = new RoomModifier();
                roomModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("Room") && updatedDataSet.Tables["Room"].Rows.Count > 0) {
                    updatedDataSet = roomModifier.UpdateRoomToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        #endregion // Room

        #region RegSettings

        /// <summary>
        /// Hands all four values to the setting modifier in one call; nothing is returned or
        /// checked here.
        /// </summary>
        public virtual void UpdateRegSetting(int ownerId, int settingId, OPUS.Main.SettingType settingType, string settingValue) {
            SettingModifier settingModifier = new SettingModifier();
            settingModifier.LoginInfo = this.LoginInfo;

            settingModifier.SaveRegSetting(ownerId, settingId, settingType, settingValue);
        }

        #endregion

        #region Eco

        /// <summary>
        /// The methods of this region create a new economic fetcher or modifier per call and return
        /// its result unchanged.
        /// </summary>
        public void DeletePayments(DateTime startDate) {
            new EconomicModifier { LoginInfo = LoginInfo }.DeletePayments(startDate);
        }

        public string PrepareDataForIcount(DateTime startDate) {
            return new EconomicModifier { LoginInfo = LoginInfo }.PrepareDataForIcount(startDate);
        }

        public bool PrepareDataForKassadagbok(DateTime startDate, int rid) {
            return new EconomicModifier { LoginInfo = LoginInfo }.PrepareDataForKassadagbok(startDate, rid);
        }

        public bool PrepareDataForKassadagbokSIE(DateTime startDate, int rid) {
            return new EconomicModifier { LoginInfo = LoginInfo }.PrepareDataForKassadagbokSIE(startDate, rid);
        }

        public virtual DateTime GetStartDateForUpdatePayments() {
            return new EconomicFetcher { LoginInfo = LoginInfo }.GetStartDateForUpdatePayments();
        }

        public virtual DataSet GetPaymentsForUpdatePayments(DateTime startDate) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.GetPaymentsForUpdatePayments(startDate);
        }

        public virtual DataSet GetFileEcoExportByID(int fileEcoExportID) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.GetFileEcoExportByID(fileEcoExportID);
        }

        /// <summary>
        /// warningMessage is passed by reference, so any value the fetcher assigns reaches the
        /// caller; the short result is returned as is.
        /// </summary>
        public virtual short WriteSIETransactionFile(int company_ID, DateTime financialYearFrom, DateTime financialYearTo, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN, ExternalServiceTypeID externalServiceType, ref string warningMessage) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.WriteSIETransactionFile(company_ID, financialYearFrom, financialYearTo, useCostCenter, useFile, sendopec, clinicID, userName, userSSN, externalServiceType, ref warningMessage);
        }

        public virtual int ReWriteSIETransactionFile(int exportedID, bool useCostCenter, bool useFile, bool sendopec, int clinicID, string userName, string userSSN) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.ReWriteSIETransactionFile(exportedID, useCostCenter, useFile, sendopec, clinicID, userName, userSSN);
        }

        public virtual string SendOpecXml(int fileId, string responseMessage, string xmlFile, int clinicID, string userName, string userSSN) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.SendOpecXml(fileId, responseMessage, xmlFile, clinicID, userName, userSSN);
        }

        public virtual string SendIntelliCountXml(int fileID, string _responseMessage, string xmlFile, int clinicID, int businessId) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.SendIntelliCountXml(fileID, _responseMessage, xmlFile, clinicID, businessId);
        }

        /// <summary>
        /// responseMessage is passed by reference and receives whatever the fetcher assigns.
        /// </summary>
        public bool ReSendBellaren(int fileID, int businessLicenceID, ref string responseMessage, string opusApplicationVersion) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.ReSendBellaren(fileID, businessLicenceID, ref responseMessage, opusApplicationVersion);
        }

        public virtual void DeleteAccountsForBusiness(int bussinessLicenseId) {
            new EconomicModifier { LoginInfo = LoginInfo }.DeleteAccountsForBusiness(bussinessLicenseId);
        }

        public virtual DataSet GetReconciliation(int terminalType, DateTime dateFrom, DateTime dateTo) {
            return new EconomicFetcher { LoginInfo = LoginInfo }.GetReconciliation(terminalType, dateFrom, dateTo);
        }

        public int UpdateDimensionsForBusiness(DataSet dataSet) {
            return new EconomicModifier { LoginInfo = LoginInfo }.UpdateDimensionsForBusiness(dataSet);
        }

        #endregion // Eco

        #region Communication templates

        /// <summary>
        /// The methods of this region forward to the communication fetcher or modifier, apart from
        /// the two save methods, which check table and rows first.
        /// </summary>
        public int GetMaxTemplateNo() {
            return new CommunicationFetcher { LoginInfo = LoginInfo }.GetMaxTemplateNo();
        }

        public DataSet GetCommunicationTemplates(int businessID, int employeeID, OPUS.Main.CommunicationTemplateType templateType, bool onlyActive) {
            CommunicationFetcher communicationFetcher = new CommunicationFetcher();
            communicationFetcher.LoginInfo = this.LoginInfo;

            return communicationFetcher.GetCommunicationTemplates(businessID, employeeID, templateType, onlyActive);
        }

        public virtual DataSet GetCommunicationTemplatesList(int businessID, int employeeID, bool showInactive) {
            return new CommunicationFetcher { LoginInfo = LoginInfo }.GetCommunicationTemplatesList(businessID, employeeID, showInactive);
        }

        public virtual DataSet GetCommunicationTemplateByGUID(Guid CommunicationTemplateGUID) {
            return new CommunicationFetcher { LoginInfo = LoginInfo }.GetCommunicationTemplateByGUID(CommunicationTemplateGUID);
        }

        /// <summary>
        /// Sends the template table only when it exists and has rows; otherwise returns the input
        /// unchanged.
        /// </summary>
        public virtual DataSet SaveCommunicationTemplateToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                CommunicationModifier communicationModifier = new CommunicationModifier();
                communicationModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("CommunicationTemplate") && updatedDataSet.Tables["CommunicationTemplate"].Rows.Count > 0) {
                    updatedDataSet = communicationModifier.UpdateCommunicationTemplateToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// The rethrow passes any exception on unchanged; no DataSet state is involved.
        /// </summary>
        public void DeleteCommunicationTemplate(Guid CommunicationTemplateGUID) {
            try {
                new CommunicationModifier { LoginInfo = LoginInfo }.DeleteCommunicationTemplate(CommunicationTemplateGUID);
            } catch {
                throw;
            }
        }

        public virtual DataSet GetDentalRecordCommunicationItemByGUID(Guid DentalRecordCommunicationItemGUID) {
            return new CommunicationFetcher { LoginInfo = this.LoginInfo }.GetDentalRecordCommunicationItemByGUID(DentalRecordCommunicationItemGUID);
        }

        public virtual DataSet GetBookingDataForCommunicationItem(long bookingID) {
            return new CommunicationFetcher { LoginInfo = LoginInfo }.GetBookingDataForCommunicationItem(bookingID);
        }

        public DataSet GetAbsentBookingDataForCommunicationItem(long bookingID) {
            return new CommunicationFetcher { LoginInfo = LoginInfo }.GetAbsentBookingDataForCommunicationItem(bookingID);
        }

        /// <summary>
        /// Same check-then-forward shape as SaveCommunicationTemplateToSource, for
        /// DentalRecordCommunicationItem rows.
        /// </summary>
        public virtual DataSet SaveDentalRecordCommunicationItemToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                CommunicationModifier communicationModifier = new CommunicationModifier();
                communicationModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("DentalRecordCommunicationItem") && updatedDataSet.Tables["DentalRecordCommunicationItem"].Rows.Count > 0) {
                    updatedDataSet = communicationModifier.UpdateDentalRecordCommunicationItemToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public void DeleteDentalRecordCommunicationItem(Guid DentalRecordCommunicationItemGUID) {
            try {
                new CommunicationModifier { LoginInfo = LoginInfo }.DeleteDentalRecordCommunicationItem(DentalRecordCommunicationItemGUID);
            } catch {
                throw;
            }
        }
        #endregion

        #region SMS

        /// <summary>
        /// Sends the SMSSettings table when present and non-empty; the SMS methods below mostly
        /// forward their arguments straight to a new SMS fetcher or modifier.
        /// </summary>
        public virtual DataSet UpdateSMSSettings(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("SMSSettings") && updatedDataSet.Tables["SMSSettings"].Rows.Count > 0) {
                    updatedDataSet = sMSModifier.UpdateSMSSettingsToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public int AddChryptoReply(byte[] chrypto, int smsReplyID) {
            return new SMSModifier { LoginInfo = LoginInfo }.AddChryptoReply(chrypto, smsReplyID);
        }

        public int AddChryptoToSMS(byte[] chrypto, int smsID) {
            return new SMSModifier { LoginInfo = LoginInfo }.AddChryptoToSMS(chrypto, smsID);
        }

        public int UpdateSentSMSLinkWithNewBooking(long oldBookingID, long newBookingID) {
            return new SMSModifier { LoginInfo = LoginInfo }.UpdateSentSMSLinkWithNewBooking(oldBookingID, newBookingID);
        }

        public int RepointScheduledSmsBooking(long smsID, long newBookingID) {
            return new SMSModifier { LoginInfo = LoginInfo }.RepointScheduledSmsBooking(smsID, newBookingID);
        }

        public void DeleteSMSByBookingIDToSource(long bookingID, bool doNotDeleteSentOrAnsweredSMS) {
            new SMSModifier { LoginInfo = LoginInfo }.DeleteSMSByBookingIDToSource(bookingID, doNotDeleteSentOrAnsweredSMS);
        }

        /// <summary>
        /// The optional bookingWasRescheduled flag defaults to false and is passed on whatever its
        /// value.
        /// </summary>
        public void UpdateSMSAfterDeleteOfBooking(long bookingID, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false) {
            new SMSModifier { LoginInfo = LoginInfo }.UpdateSMSAfterDeleteOfBooking(bookingID, permanentDeleteOfBooking, bookingWasRescheduled);
        }

        public void UpdateSMSOriginalBookingTimestamp(long bookingID) {
            new SMSModifier { LoginInfo = LoginInfo }.UpdateSMSOriginalBookingTimestamp(bookingID);
        }

        public int DeleteAllFeaturedReminderSMSNotSent(int businessID, int patientActorID) {
            return new SMSModifier { LoginInfo = LoginInfo }.DeleteAllFeaturedReminderSMSNotSent(businessID, patientActorID);
        }

        public void DeleteSMSBySMSID(int smsID) {
            new SMSModifier { LoginInfo = LoginInfo }.DeleteSMSBySMSID(smsID);
        }

        public void SaveAllSMSWithNewCheckSum(DataSet updatedDataSet) {
            new SMSModifier { LoginInfo = LoginInfo }.SaveAllSMSWithNewCheckSum(updatedDataSet);
        }

        public void DeleteSMSOlderThan() {
            new SMSModifier { LoginInfo = LoginInfo }.DeleteSMSOlderThan();
        }

        /// <summary>
        /// Acts only on the SMS table; other tables in the DataSet are returned with it as they
        /// came.
        /// </summary>
        public virtual DataSet DeleteSMSToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("SMS") && updatedDataSet.Tables["SMS"].Rows.Count > 0) {
                    updatedDataSet = sMSModifier.DeleteSMSToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public virtual DataSet UpdateSMSSentToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                // A count not equal to zero is the same test as greater than zero used elsewhere.
                if (updatedDataSet.Tables.Contains("SMSSent") && updatedDataSet.Tables["SMSSent"].Rows.Count != 0) {
                    updatedDataSet = sMSModifier.UpdateSMSSentToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public virtual void DeleteEmailHistory(int emailId) {
            new EmailModifier { LoginInfo = LoginInfo }.DeleteEmailHistory(emailId);
        }

        public virtual void UpdateEmailAfterDeleteOfBooking(long deletedBookingId, bool permanentDeleteOfBooking, bool bookingWasRescheduled = false) {
            new EmailModifier { LoginInfo = LoginInfo }.UpdateEmailAfterDeleteOfBooking(deletedBookingId, permanentDeleteOfBooking, bookingWasRescheduled);
        }

        public virtual List<string> GetFileNameOfEmailAttachments(int emailId) {
            return new EmailFetcher { LoginInfo = LoginInfo }.GetFileNameOfEmailAttachments(emailId);
        }

        public string GetEmailMessageText(int emailId) {
            return new EmailFetcher { LoginInfo = LoginInfo }.GetEmailMessageText(emailId);
        }

        public virtual DataSet UpdateSMSReplyToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("SMSReply") && updatedDataSet.Tables["SMSReply"].Rows.Count != 0) {
                    updatedDataSet = sMSModifier.UpdateSMSReplyToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public virtual DataSet UpdateSMSTextToSource(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("SMSText") && updatedDataSet.Tables["SMSText"].Rows.Count > 0) {
                    updatedDataSet = sMSModifier.UpdateSMSTextToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }


        /// <summary>
        /// The SMS table goes first with the getNewCheckSum flag, then booking links; the flag is
        /// not passed to the link step.
        /// </summary>
        public virtual DataSet UpdateSMSToSource(DataSet updatedDataSet, bool getNewCheckSum) {
            if (updatedDataSet != null) {
                SMSModifier sMSModifier = new SMSModifier();
                sMSModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("SMS") && updatedDataSet.Tables["SMS"].Rows.Count > 0) {
                    updatedDataSet = sMSModifier.UpdateSMSToSource(updatedDataSet, getNewCheckSum);
                }
                if (updatedDataSet.Tables.Contains("lnkBookingSMS") && updatedDataSet.Tables["lnkBookingSMS"].Rows.Count > 0) {
                    updatedDataSet = sMSModifier.UpdatelnkBookingSMSToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        public string GetDefaultSMSText(OPUS.Main.SMS_Type smsType, int business_ID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetDefaultSMSText(smsType, business_ID);
        }

        public OPUS.Main.SMS_HandleSMSReminder GetHandleSMSReminder(int business_ID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetHandleSMSReminder(business_ID);
        }


        /// <summary>
        /// Forwards the reminder setting, business and date to the SMS fetcher.
        /// </summary>
        public virtual DataSet GetMovedBookingsWithoutSMSForCreationOfSMS(OPUS.Main.SMS_HandleSMSReminder handleSMSReminder, int business_ID, DateTime date) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetMovedBookingsWithoutSMSForCreationOfSMS(handleSMSReminder, business_ID, date);
        }

        public int GetNewCheckSum(int smsID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetNewCheckSum(smsID);
        }

        public int GetNewCheckSumReply(int smsReplyID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetNewCheckSumReply(smsReplyID);
        }

        public byte[] GetSavedCheckSum(int smsID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSavedCheckSum(smsID);
        }

        public byte[] GetSavedCheckSumReply(int smsReplyID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSavedCheckSumReply(smsReplyID);
        }

        public virtual DataSet GetSMSBySMSID(int smsID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSBySMSID(smsID);
        }

        public virtual DataSet GetSMSByBookingID(long bookingID, OPUS.Main.SMS_Type smstype) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSByBookingID(bookingID, smstype);
        }

        public virtual DataSet GetSMSSettingsByBusinessID(int businessID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSSettingsByBusinessID(businessID);
        }

        public virtual DataSet GetSMSSettingsAndSMSServiceByBusinessID(int businessID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSSettingsAndSMSServiceByBusinessID(businessID);
        }

        /// <summary>
        ///     get method to get a row from datatable SMSSetup by Business_ID and SMSSetup_Type
        /// </summary>
        public virtual DataSet GetSMSSetupByBusinessIDANDType(int businessID, int type) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSSetupByBusinessIDANDType(businessID, type);
        }

        public virtual DataSet GetAllSMSWithNewCheckSum() {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetAllSMSWithNewCheckSum();
        }

        /// <summary>
        ///     get method to get a collection of rows from datatable SMSSetup by Business_ID and SMSSetup_Type
        /// </summary>
        /// <param name="smsTypes">Optional parameter to specify the sms types to include in the result. If not set, only types for 'Bookings' are returned.</param>
        public virtual DataSet GetSMSSetupBookingByBusinessID(int businessID, List<int> smsTypes = null) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSSetupBookingByBusinessID(businessID, smsTypes);
        }

        public int GetSMSStatus(int smsID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSStatus(smsID);
        }

        public virtual DataSet GetSMSTextList(int businessID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.GetSMSTextList(businessID);
        }

        public virtual DataSet IsServiceStateOK(int businessID) {
            return new SMSFetcher { LoginInfo = LoginInfo }.IsServiceStateOK(businessID);
        }

        #endregion // SMS

        #region Announcement

        /// <summary>
        /// The methods of this region forward their arguments to a new announcement fetcher or
        /// modifier and return its result.
        /// </summary>
        public virtual DataSet CheckCustomerAnnouncement(string ssn) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.CheckCustomerAnnouncement(ssn);
        }

        public virtual DataSet GetCustomerAnnouncement(string ssn) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetCustomerAnnouncement(ssn);
        }

        public virtual DataSet GetCustomerPossibleMatch(DateTime birthDate, string firstName, string lastName, string address1, string postalCode) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetCustomerPossibleMatch(birthDate, firstName, lastName, address1, postalCode);
        }

        public virtual DataSet GetAnnouncements(bool treated, int filter, DateTime dateFrom, DateTime dateTo) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetAnnouncements(treated, filter, dateFrom, dateTo);
        }

        /// <summary>
        /// Passes the SQL text through unchanged and returns the fetcher's result as an untyped
        /// object.
        /// </summary>
        public virtual object GetSingelData(string sqlstring) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetSingelData(sqlstring);
        }

        public virtual bool SaveAnnouncementNote(int ID, string Note) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.SaveAnnouncementNote(ID, Note);
        }

        public virtual DataSet GetPRIVILIXService() {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPRIVILIXService();
        }

        public virtual void UpdatePRIVILIXService(bool onOff, int scheduledDays, DateTime scheduledTime, bool enableFullSync, bool importNewPatients, bool autoDeleteGuardians, bool allAges, short minAge, short maxAge) {
            new AnnouncementModifier { LoginInfo = LoginInfo }.UpdatePRIVILIXService(onOff, scheduledDays, scheduledTime, enableFullSync, importNewPatients, autoDeleteGuardians, allAges, minAge, maxAge);
        }

        public virtual void TriggerPRIVILIXFullSync() {
            new AnnouncementModifier { LoginInfo = LoginInfo }.TriggerPRIVILIXFullSync();
        }

        public virtual void UpdateGuardian(OPUS.Data.Main.dsPatient ds) {
            new AnnouncementFetcher { LoginInfo = LoginInfo }.UpdateGuardian(ds);
        }

        public virtual bool UpdateAnnouncement(int AnnID, OPUS.Data.Main.AnnouncementResult value, int EmpID, int UserID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.UpdateAnnouncement(AnnID, value, EmpID, UserID);
        }

        public virtual DataSet GetCustomerHistory(int AnnouncementID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetCustomerHistory(AnnouncementID);
        }

        public virtual DataSet GetCustomerHistoryByActorID(int actorID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetCustomerHistoryByActorID(actorID);
        }

        public virtual bool RemoveCustomerHistory(int AnnouncementID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.RemoveCustomerHistory(AnnouncementID);
        }

        public virtual int SaveCustomerHistoryOriginalData(int actorID, int? userID) {
            return new AnnouncementModifier { LoginInfo = LoginInfo }.SaveCustomerHistoryOriginalData(actorID, userID);
        }

        public virtual int SaveCustomerHistoryModifiedData(int actorID, int userID) {
            return new AnnouncementModifier { LoginInfo = LoginInfo }.SaveCustomerHistoryModifiedData(actorID, userID);
        }

        public virtual bool ExistNewerAnnouncement(int AnnID, string PersonalNo) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.ExistNewerAnnouncement(AnnID, PersonalNo);
        }

        public virtual DataSet GetAnnouncementSettings(int BusinessID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetAnnouncementSettings(BusinessID);
        }

        public virtual DataSet GetCompanyEmployees(int companyId, int employeeId) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetCompanyEmployees(companyId, employeeId);
        }

        public virtual DataSet GetPRIVILIXMunicipalitycodes() {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPRIVILIXMunicipalitycodes();
        }

        /// <summary>
        /// Forwards the DataSet and the isNorway flag; the rethrow passes any exception on
        /// unchanged.
        /// </summary>
        public virtual DataSet SaveAnnouncementSettings(DataSet dataSet, bool isNorway) {
            try {
                AnnouncementModifier announcementModifier = new AnnouncementModifier();
                announcementModifier.LoginInfo = LoginInfo;
                return announcementModifier.SaveAnnouncementSettings(dataSet, isNorway);
            } catch {
                throw;
            }
        }

        public virtual DataSet GetPatientByPersonalNr(string PersonalNo) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPatientByPersonalNr(PersonalNo);
        }

        public virtual DataSet GetPatientBySSN(DateTime birthDate, string personalNo) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPatientBySSN(birthDate, personalNo);
        }

        public virtual List<string> GetActiveChildrenFromDB(int childAge) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetActiveChildrenFromDB(childAge);
        }

        public DataSet GetPatientsFromDB(DateTime start, DateTime end) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPatientsFromDB(start, end);
        }

        public virtual void InsertPatient(OPUS.Data.Main.dsPatient ds) {
            new AnnouncementFetcher { LoginInfo = LoginInfo }.InsertPatient(ds);
        }

        public virtual void InsertAnnouncement(OPUS.Data.Main.dsAnnouncement ds, int userId) {
            new AnnouncementFetcher { LoginInfo = LoginInfo }.InsertAnnouncement(ds, userId);
        }

        public virtual OPUS.Data.Main.dsAnnouncement GetAnnouncement(bool auto, int ID) {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetAnnouncement(auto, ID);
        }

        /// <summary>
        /// The progress bar control is handed on so that the fetcher can use it while it works.
        /// </summary>
        public virtual void UpdateAutoAnnouncements(OPUS.Data.Main.dsAnnouncement ds, System.Windows.Forms.ProgressBar progressBar1, OPUS.Main.AnnouncementRequest req, int EmpID, int UserID) {
            new AnnouncementFetcher { LoginInfo = LoginInfo }.UpdateAutoAnnouncements(ds, progressBar1, req, EmpID, UserID);
        }

        public virtual DataSet GetPatientWith0() {
            return new AnnouncementFetcher { LoginInfo = LoginInfo }.GetPatientWith0();
        }

        #endregion // Annoucement

        #region Users

        /// <summary>
        /// Deletes user-to-group links before the groups, then on update saves the groups before
        /// the links. There is no try block, so a failure leaves dsToSave with its pending row
        /// states.
        /// </summary>
        public virtual DataSet UpdateUserGroup(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                UserUserGroupModifier usermodifier = new UserUserGroupModifier();
                usermodifier.LoginInfo = this.LoginInfo;

                UserGroupModifier userGroupModifier = new UserGroupModifier();
                userGroupModifier.LoginInfo = this.LoginInfo;

                if (dsDeleted != null) {
                    dsDeleted = usermodifier.DeleteUserUserGroupToSource(dsDeleted);
                    dsDeleted = userGroupModifier.DeleteUserGroupToSource(dsDeleted);
                }

                if (dsChanged != null) {
                    dsChanged = userGroupModifier.UpdateUserGroupToSource(dsChanged);
                    dsChanged = usermodifier.UpdateUserUserGroupToSource(dsChanged);
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Same save pattern as SaveAddress without the try block; behaviour on failure is the
        /// same, since that block only rethrew.
        /// </summary>
        public virtual DataSet SaveDynamicUser(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {

                if (dsDeleted != null) {
                    dsDeleted = this.DeleteDynamicUser(dsDeleted);
                }

                if (dsChanged != null) {
                    dsChanged = this.UpdateDynamicUser(dsChanged);
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Handles the User table only; a null subset is returned as null.
        /// </summary>
        public virtual DataSet DeleteDynamicUser(DataSet deletedDataSet) {
            if (deletedDataSet != null) {
                UserModifier userModifier = new UserModifier();
                userModifier.LoginInfo = this.LoginInfo;

                if (deletedDataSet.Tables.Contains("User") && deletedDataSet.Tables["User"].Rows.Count > 0) {
                    deletedDataSet = userModifier.DeleteUserToSource(deletedDataSet);
                }
            }

            return deletedDataSet;
        }

        /// <summary>
        /// Checks the User table with a not-equal-to-zero row count and forwards it to the user
        /// modifier.
        /// </summary>
        public virtual DataSet UpdateDynamicUser(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                UserModifier userModifier = new UserModifier();
                userModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("User") && updatedDataSet.Tables["User"].Rows.Count != 0) {
                    updatedDataSet = userModifier.UpdateUserToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        #endregion //Users

        #region MainActor

        /// <summary>
        /// Same save pattern as SaveAddress for customers, using DeleteDynamicCustomer and
        /// UpdateDynamicCustomer.
        /// </summary>
        public virtual DataSet SaveDynamicCustomer(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicCustomer(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicCustomer(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Deletes Customer rows before actor group links, each with a modifier created inline.
        /// </summary>
        public virtual DataSet DeleteDynamicCustomer(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    if (deletedDataSet.Tables.Contains("Customer") && deletedDataSet.Tables["Customer"].Rows.Count > 0) {
                        deletedDataSet = new CustomerModifier { LoginInfo = this.LoginInfo }.DeleteCustomerToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("lnkActorGroup") && deletedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                        deletedDataSet = new MainActorModifier { LoginInfo = this.LoginInfo }.DeleteActorGroups(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Saves Customer rows before actor group links; the second step receives the first step's
        /// result.
        /// </summary>
        public virtual DataSet UpdateDynamicCustomer(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                if (updatedDataSet.Tables.Contains("Customer") && updatedDataSet.Tables["Customer"].Rows.Count > 0) {
                    updatedDataSet = new CustomerModifier { LoginInfo = this.LoginInfo }.UpdateCustomerToSource(updatedDataSet);
                }

                if (updatedDataSet.Tables.Contains("lnkActorGroup") && updatedDataSet.Tables["lnkActorGroup"].Rows.Count > 0) {
                    updatedDataSet = new MainActorModifier { LoginInfo = this.LoginInfo }.UpdateActorGroups(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Forwards all four arguments and returns the new customer number as produced by the
        /// modifier.
        /// </summary>
        public virtual int CreateNewCustomerNo(ActorType actorType, int actorID, int employee_ID, bool onlyWhereCustNoIsNull) {
            return new CustomerModifier { LoginInfo = LoginInfo }.CreateNewCustomerNo(actorType, actorID, employee_ID, onlyWhereCustNoIsNull);
        }

        /// <summary>
        /// Like SaveDynamicPatient, strips negative-ID Patient rows, all Guardian rows and all
        /// actor group links before merging, but leaves ImageActor and PreLastName untouched.
        /// </summary>
        public virtual DataSet SaveDynamicGuardian(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicGuardian(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicGuardian(dsChanged);
                    }
                } catch {
                    throw;
                }

                // Patient rows with negative ActorID are removed so that they do not remain beside
                // merged rows that carry a different key.
                if (dsToSave.Tables.Contains("Patient")) {
                    foreach (DataRow myROw in dsToSave.Tables["Patient"].Select("ActorID < 0")) {
                        dsToSave.Tables["Patient"].Rows.Remove(myROw);
                    }
                }
                if (dsToSave.Tables.Contains("Guardian")) {
                    foreach (DataRow myROw in dsToSave.Tables["Guardian"].Select()) {
                        dsToSave.Tables["Guardian"].Rows.Remove(myROw);
                    }
                }
                if (dsToSave.Tables.Contains("lnkActorGroup")) {
                    foreach (DataRow myROw in dsToSave.Tables["lnkActorGroup"].Select("")) {
                        dsToSave.Tables["lnkActorGroup"].Rows.Remove(myROw);
                    }
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        public virtual DataSet DeleteDynamicGuardian(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    GuardianModifier guardianModifier = new GuardianModifier();
                    guardianModifier.LoginInfo = this.LoginInfo;
                    if (deletedDataSet.Tables.Contains("Guardian") && deletedDataSet.Tables["Guardian"].Rows.Count > 0) {
                        deletedDataSet = guardianModifier.DeleteGuardianToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        public virtual DataSet UpdateDynamicGuardian(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                GuardianModifier guardianModifier = new GuardianModifier();
                guardianModifier.LoginInfo = this.LoginInfo;
                if (updatedDataSet.Tables.Contains("Guardian") && updatedDataSet.Tables["Guardian"].Rows.Count > 0) {
                    updatedDataSet = guardianModifier.UpdateGuardianToSource(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        #endregion //MainActor

        #region PayTerminal

        /// <summary>
        /// Same save pattern, but the AcceptChanges and merge steps sit inside the try block; an
        /// exception is rethrown unchanged in either layout.
        /// </summary>
        public virtual DataSet SaveDynamicPayTerminal(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteDynamicPayTerminal(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateDynamicPayTerminal(dsChanged);
                    }

                    dsToSave.AcceptChanges();

                    if (dsDeleted != null) {
                        dsToSave.Merge(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsToSave.Merge(dsChanged);
                    }

                    dsToSave.AcceptChanges();
                } catch {
                    throw;
                }
            }

            return dsToSave;

        }

        /// <summary>
        /// Logical terminals are deleted before physical ones; updates use the reverse order.
        /// </summary>
        public virtual DataSet DeleteDynamicPayTerminal(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    PayTerminalModifier payTerminalModifier = new PayTerminalModifier();
                    payTerminalModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("PayTerminalLogical") && deletedDataSet.Tables["PayTerminalLogical"].Rows.Count > 0) {
                        deletedDataSet = payTerminalModifier.DeletePayTerminalLogicalToSource(deletedDataSet);
                    }
                    if (deletedDataSet.Tables.Contains("PayTerminalPhysical") && deletedDataSet.Tables["PayTerminalPhysical"].Rows.Count > 0) {
                        deletedDataSet = payTerminalModifier.DeletePayTerminalPhysicalToSource(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Each table's changes are copied into a new DataSet of their own and saved separately.
        /// The modifiers' results are discarded and the input DataSet is returned as it came.
        /// </summary>
        public virtual DataSet UpdateDynamicPayTerminal(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                PayTerminalModifier payTerminalModifier = new PayTerminalModifier();
                payTerminalModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("PayTerminalPhysical")) {
                    // DataTable.GetChanges returns a new table that belongs to no DataSet, or null
                    // when nothing changed, which is why it can be added to dsTemp.
                    DataTable dtTemp = updatedDataSet.Tables["PayTerminalPhysical"].GetChanges();
                    if (dtTemp != null && dtTemp.Rows.Count > 0) {
                        DataSet dsTemp = new DataSet();
                        dsTemp.Tables.Add(dtTemp);
                        payTerminalModifier.UpdatePayTerminalPhysicalToSource(dsTemp);
                    }
                }
                if (updatedDataSet.Tables.Contains("PayTerminalLogical")) {
                    DataTable dtTemp = updatedDataSet.Tables["PayTerminalLogical"].GetChanges();
                    if (dtTemp != null && dtTemp.Rows.Count > 0) {
                        DataSet dsTemp = new DataSet();
                        dsTemp.Tables.Add(dtTemp);
                        payTerminalModifier.UpdatePayTerminalLogicalToSource(dsTemp);
                    }
                }
            }

            return updatedDataSet;
        }

        #endregion //PayTerminal

        #region ImageActor

        /// <summary>
        /// Same save pattern as SaveAddress, using this class's DeleteImageActor and
        /// UpdateImageActor.
        /// </summary>
        public virtual DataSet SaveImageActor(DataSet dsToSave) {

            DataSet dsChanged = dsToSave.GetChanges(DataRowState.Added | DataRowState.Modified);
            DataSet dsDeleted = dsToSave.GetChanges(DataRowState.Deleted);

            if (dsChanged != null || dsDeleted != null) {
                try {
                    if (dsDeleted != null) {
                        dsDeleted = this.DeleteImageActor(dsDeleted);
                    }
                    if (dsChanged != null) {
                        dsChanged = this.UpdateImageActor(dsChanged);
                    }
                } catch {
                    throw;
                }

                dsToSave.AcceptChanges();

                if (dsDeleted != null) {
                    dsToSave.Merge(dsDeleted);
                }
                if (dsChanged != null) {
                    dsToSave.Merge(dsChanged);
                }

                dsToSave.AcceptChanges();
            }

            return dsToSave;

        }

        /// <summary>
        /// Returns the main actor modifier's result directly when ImageActor has rows; otherwise
        /// the input comes back unchanged.
        /// </summary>
        public virtual DataSet UpdateImageActor(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                MainActorModifier mainActorModifier = new MainActorModifier();
                mainActorModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("ImageActor") && updatedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                    return mainActorModifier.UpdateImage(updatedDataSet);
                }
            }

            return updatedDataSet;
        }

        /// <summary>
        /// Also called from the patient and business delete methods, which check the ImageActor
        /// table themselves before calling.
        /// </summary>
        public virtual DataSet DeleteImageActor(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    MainActorModifier mainActorModifier = new MainActorModifier();
                    mainActorModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("ImageActor") && deletedDataSet.Tables["ImageActor"].Rows.Count > 0) {
                        deletedDataSet = mainActorModifier.DeleteImage(deletedDataSet);
                    }
                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        #endregion //ImageActor

        #region PreLastName

        /// <summary>
        /// Called from DeleteDynamicPatient as part of its delete sequence; null input is returned
        /// as null.
        /// </summary>
        public virtual DataSet DeletePreLastName(DataSet deletedDataSet) {
            try {
                if (deletedDataSet != null) {
                    MainActorModifier mainActorModifier = new MainActorModifier();
                    mainActorModifier.LoginInfo = this.LoginInfo;

                    if (deletedDataSet.Tables.Contains("PreLastName") && deletedDataSet.Tables["PreLastName"].Rows.Count > 0) {
                        deletedDataSet = mainActorModifier.DeletePreLastName(deletedDataSet);
                    }

                }

                return deletedDataSet;
            } catch {
                throw;
            }
        }

        /// <summary>
        /// Update-only counterpart of DeletePreLastName; rows go to the main actor modifier when
        /// the table has any.
        /// </summary>
        public virtual DataSet SavePrelastName(DataSet updatedDataSet) {
            if (updatedDataSet != null) {
                MainActorModifier mainActorModifier = new MainActorModifier();
                mainActorModifier.LoginInfo = this.LoginInfo;

                if (updatedDataSet.Tables.Contains("PreLastName") && updatedDataSet.Tables["PreLastName"].Rows.Count > 0) {
                    updatedDataSet = mainActorModifier.UpdatePreLastName(updatedDataSet);
                }
            }

            return updatedDataSet;
        }



        #endregion // PreLastName

        #region MainActorEdit

        /// <summary>
        /// The methods of this region forward to a new main actor modifier and return its result.
        /// </summary>
        public virtual bool SaveLastName(string lastName, int actorID) {
            return new MainActorModifier { LoginInfo = LoginInfo }.UpdateLastName(lastName, actorID);
        }

        public virtual bool UpdateGender(DataSet updatedDataSet) {
            return new MainActorModifier { LoginInfo = LoginInfo }.UpdateGender(updatedDataSet);
        }

        public virtual DataSet GiveCustomernoToPatientsWith0() {
            return new MainActorModifier { LoginInfo = LoginInfo }.GiveCustomernoToPatientsWith0();
        }

        #endregion // MainActorEdit

        #region MainActorFetcher

        /// <summary>
        /// The methods of this region forward request objects or IDs to a new main actor fetcher,
        /// apart from the two that save or update through the main actor modifier.
        /// </summary>
        public virtual DataSet GetMainActorGender() {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMainActorGender();
        }

        public virtual string GetMainActorDisplayedPersonalNo(int actorID) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetActorDisplayedPersonalNo(actorID);
        }

        public virtual DataSet GetMainActorRecords(bool includeAddressProtection) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMainActorRecords(includeAddressProtection);
        }

        public virtual DataSet GetMainActorDuplicates(OPUS.BusinessLogic.Entities.MainActorDuplicatesRequest request) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMainActorDuplicates(request);
        }

        public virtual DataSet GetMainActorByIds(OPUS.BusinessLogic.Entities.MainActorByIdsRequest request) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMainActorByIds(request);
        }

        public virtual DataSet GetMainActorsBySearchText(OPUS.BusinessLogic.Entities.MainActorSearchRequest request) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMainActorsBySearchText(request);
        }

        public virtual DataSet GetActorIdsWithHelfoWarning(OPUS.BusinessLogic.Entities.MainActorByIdsRequest request) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetActorIdsWithHelfoWarning(request);
        }

        public virtual DataSet GetMergePatientSummary(OPUS.BusinessLogic.Entities.MainActorByIdsRequest request) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.GetMergePatientSummary(request);
        }

        public virtual DataSet getCTaktByID(int actorID) {
            return new MainActorFetcher { LoginInfo = LoginInfo }.getCTaktByID(actorID);
        }

        /// <summary>
        /// Forwards the DataSet to the main actor modifier and returns its result.
        /// </summary>
        public virtual DataSet SaveCTakt(DataSet dsToSave) {
            return new MainActorModifier { LoginInfo = LoginInfo }.SaveCTakt(dsToSave);
        }

        public virtual bool UpdateGrade(DataSet updatedDataSet) {
            return new MainActorModifier { LoginInfo = LoginInfo }.UpdateGrade(updatedDataSet);
        }

        #endregion // MainActorFetcher

        #region ExternalServiceFetcher

        /// <summary>
        /// Read-only listing through a new external service fetcher.
        /// </summary>
        public virtual DataSet GetExternalServices() {
            return new ExternalServiceFetcher { LoginInfo = LoginInfo }.GetExternalServices();
        }

        #endregion //ExternalServiceFetcher

        #region ExternalServiceModifier

        public virtual void AddExternalServicesSFM() {
            new ExternalServiceModifier { LoginInfo = LoginInfo }.AddExternalServicesSFM();
        }

        /// <summary>
        /// Loads the active businesses first and passes them to the modifier. The business fetcher
        /// used for this is created without LoginInfo being set.
        /// </summary>
        public virtual void AddExternalServicesNationalRegistryIceland() {
            ExternalServiceModifier externalServiceModifier = new ExternalServiceModifier();
            externalServiceModifier.LoginInfo = this.LoginInfo;
            var activeBusinesses = new BusinessFetcher().GetActiveBusinesses();
            externalServiceModifier.AddExternalServicesNationalRegistryIceland(activeBusinesses);
        }

        /// <summary>
        /// Reads the economy type and application type from the database before registering
        /// anything. One registration requires both types to match, another requires only the
        /// economy type, and the rest always run. The active business list is loaded once and
        /// shared by the calls that take it.
        /// </summary>
        public virtual void AddExternalServices() {
            MainFetcher mainFetcher = new MainFetcher { LoginInfo = LoginInfo };
            ExternalServiceModifier externalServiceModifier = new ExternalServiceModifier();
            externalServiceModifier.LoginInfo = this.LoginInfo;

            OPUS.Main.EconomyType economyType = mainFetcher.GetDBEconomyType();
            OPUS.Main.MajorApplicationType applicationType = mainFetcher.GetDBMainApplicationType();

            // Runs only when both the economy type and the application type match; either value on
            // its own is not enough.
            if (economyType == OPUS.Main.EconomyType.President && applicationType == OPUS.Main.MajorApplicationType.Private) {
                externalServiceModifier.AddExternalServices();
            }

            // Loaded after the conditional step above; the business fetcher here is also created
            // without LoginInfo being set.
            var activeBusinesses = new BusinessFetcher().GetActiveBusinesses();

            externalServiceModifier.AddExternalServicesSectra();

            // Depends on the economy type alone, read at the start of the method.
            if (economyType == OPUS.Main.EconomyType.IntelliCount) {
                externalServiceModifier.AddExternalServicesIntelliCount(activeBusinesses);
            }

            // From here every call runs unconditionally, in a fixed order, some with the shared
            // business list and some without it.
            externalServiceModifier.AddExternalServicesCredicare(activeBusinesses);
            externalServiceModifier.AddExternalServicesSveaFinance(activeBusinesses);
            externalServiceModifier.AddExternalServicesOptin(activeBusinesses);
            externalServiceModifier.AddExternalServicesPayEx(activeBusinesses);
            externalServiceModifier.AddExternalServicesEprescriptionNorway();
            externalServiceModifier.AddExternalServicesSFM();
            externalServiceModifier.AddExternalServiceContactAndReservationRegister();
            externalServiceModifier.AddExternalServicesPersonService();
            externalServiceModifier.AddExternalServicesHpr();

            externalServiceModifier.AddExternalServicesBellaren(activeBusinesses);
        }

        #endregion
    }
}
