/*
 * Exposes a patient's economic responsible ID and the details of up to two guardians, all read
 * from the DataRow held in the inherited _dr field. Each guardian value is found the same way:
 * fetch the child rows over the "Guardian" relation, scan for the first row whose GuardianType
 * matches One or Two, and return one column through a NotDBNull helper, falling back to "", 0 or
 * null. Birth dates and raw personal numbers go through two private helpers that take the guardian
 * type as a parameter, while the other getters repeat the lookup inline. Nothing is cached or
 * written back, so every read goes to the current row and its child rows, and the relation must be
 * in place before any guardian property is read.
 */
using System;
using System.Data;
using OPUS.Main;
using OPUS.Data;
using OPUS.General;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Read-only view over a loaded patient row. Guardian values come from child rows reached
    /// through the "Guardian" relation of that row's DataSet, so the relation must exist in the set
    /// that holds _dr.
    /// </summary>
    public class PatientSimple : CustomerSimple, IPatientSimple
    {
        /// <summary>
        /// Leaves the inherited row unset. Every getter below then returns its empty value: "", 0
        /// or null.
        /// </summary>
        public PatientSimple() : base()
        {}

        /// <summary>
        /// Keeps a reference to the caller's row rather than copying it. Later edits to that row or
        /// to its guardian child rows show up in these properties.
        /// </summary>
        public PatientSimple(DataRow dr)
        {
            // This runs after the implicit base() call, so the row set here is what _dr holds once
            // construction finishes. Passing null gives the same empty results as the
            // parameterless constructor.
            _dr = dr;
        }

        #region Properties (35)

        /// <summary>
        /// Get-only in this class. The value comes from the patient row's own EconomicResp_ID
        /// column, not from the guardian child rows.
        /// </summary>
        public override int EconomicResp_ID
        {
            get
            {
                // A patient with no row reports 0, the same value as a row whose EconomicResp_ID
                // is DBNull.
                if (_dr == null) return 0;

                // DBNull is checked here before NotDBNullInt is called, so both cases return 0
                // whatever that helper does.
                if (_dr["EconomicResp_ID"]==DBNull.Value)
                    return 0;

                // Reached only when the column holds a real value, so only a non-DBNull value is
                // ever passed to the helper here.
                return OPUS.General.Functions.NotDBNullInt(_dr["EconomicResp_ID"]);
            }
        }

        /// <summary>
        /// Example: child rows typed Two then One make the loop skip the first row and return the
        /// Email of the second.
        /// </summary>
        public string Guardian1Email
        {
            get
            {
                if (_dr == null) return "";

                // GetChildRows is evaluated again on every property read, so reading many guardian
                // fields walks the child rows many times. Cache the rows if you read fields in
                // bulk.
                DataRow[] rows = _dr.GetChildRows("Guardian");
                // The length test only skips the loop. An empty array would reach the same
                // fallback return without it.
                if (rows.Length > 0)
                {
                    // Rows are scanned in the order GetChildRows returns them. No sorting is done
                    // here, so that order alone decides which matching row counts as first.
                    foreach (DataRow row in rows)
                    {
                        // The unboxing cast needs GuardianType to hold the enum's underlying type.
                        // A DBNull or a value of another boxed type throws InvalidCastException
                        // and is not skipped.
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            // The first child row marked One wins. If two guardian rows share a
                            // type, the second is never read.
                            return OPUS.General.Functions.NotDBNullString(row["Email"]);
                        }
                    }
                }
                // "" covers three cases: no row, no child rows, and no guardian of this type.
                // Callers cannot tell these apart.
                return "";
            }
        }

        /// <summary>
        /// Reads guardian One's Home column. It uses the same first-match rule as Guardian1Email.
        /// </summary>
        public string Guardian1PhoneHome
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Home"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian One's Work column. The first One row decides, even when a later One row holds a
        /// Work value.
        /// </summary>
        public string Guardian1PhoneWork
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Work"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// "" means either that guardian One is missing or that the helper turned its Mobile value
        /// into an empty string, so an empty result does not show that the guardian exists.
        /// </summary>
        public string Guardian1PhoneMobile
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Mobile"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Matches eGuardianType.Two. A patient whose only guardian row is typed One gets "" here,
        /// while Guardian1Email still returns a value.
        /// </summary>
        public string Guardian2Email
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Email"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's Home column. Rows typed One are skipped, but their GuardianType is still
        /// cast, so a bad value on a One row can throw here too.
        /// </summary>
        public string Guardian2PhoneHome
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Home"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's Work column. It returns on the first Two row, whatever that row's Work
        /// value holds.
        /// </summary>
        public string Guardian2PhoneWork
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Work"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Reading Guardian1PhoneMobile and then Guardian2PhoneMobile fetches and scans the child
        /// rows twice, once for each property.
        /// </summary>
        public string Guardian2PhoneMobile
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Mobile"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// The Guardian1 and Guardian2 getters all follow the same pattern and differ only in the
        /// column they read and the eGuardianType they match. Change them together.
        /// </summary>
        public string Guardian1DisplayedName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            // Only the DisplayedName column is read. FirstName and LastName are
                            // separate properties, and no name is built from the others here.
                            return OPUS.General.Functions.NotDBNullString(row["DisplayedName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian One's FirstName column. It is returned as the helper gives it, with no trimming
        /// or casing here.
        /// </summary>
        public string Guardian1FirstName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["FirstName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian One's LastName column. A missing guardian and an empty name both come back as
        /// "".
        /// </summary>
        public string Guardian1LastName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["LastName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Reads the DisplayedPersonalNo column with the inline lookup, not the
        /// GetGuardianPersonalNo helper used further down.
        /// </summary>
        public string Guardian1DisplayedPersonalNo
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["DisplayedPersonalNo"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Returns 0 when there is no row, no guardian One, or an ActorID the helper maps to 0.
        /// Treat 0 as "no guardian", not as an ID.
        /// </summary>
        public int Guardian1ActorID
        {
            get
            {
                if (_dr == null) return 0;

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            // Returns as soon as a One row is found, even when its ActorID
                            // converts to 0, so the loop never goes on to a later One row to find
                            // a usable ID.
                            return OPUS.General.Functions.NotDBNullInt(row["ActorID"]);
                        }
                    }
                }
                return 0;
            }
        }

        /// <summary>
        /// Matches eGuardianType.Two, with the same 0 fallbacks as Guardian1ActorID.
        /// </summary>
        public int Guardian2ActorID
        {
            get
            {
                if (_dr == null) return 0;

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        // The first Two row decides the result. A Two row whose ActorID converts
                        // to 0 hides any later Two row.
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullInt(row["ActorID"]);
                        }
                    }
                }
                return 0;
            }
        }

        /// <summary>
        /// Guardian Two's DisplayedName column. A patient with only guardian One gets "" here.
        /// </summary>
        public string Guardian2DisplayedName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["DisplayedName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's FirstName column. A patient with only guardian One gets "" here.
        /// </summary>
        public string Guardian2FirstName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["FirstName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's LastName column. The lookup and fallbacks match Guardian1LastName.
        /// </summary>
        public string Guardian2LastName
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["LastName"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's DisplayedPersonalNo. It is read inline, unlike Guardian2PersonalNo, which
        /// goes through the shared helper.
        /// </summary>
        public string Guardian2DisplayedPersonalNo
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["DisplayedPersonalNo"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Address1 and Address2 are separate columns returned as they stand. Nothing here joins
        /// them into one line.
        /// </summary>
        public string Guardian1Address1
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Address1"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian One's second address line. It is "" when the guardian is missing, as well as
        /// when the helper maps the value to "".
        /// </summary>
        public string Guardian1Address2
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Address2"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's first address line, found with the same first-match scan on
        /// eGuardianType.Two.
        /// </summary>
        public string Guardian2Address1
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Address1"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's second address line. Each address property fetches the child rows again.
        /// </summary>
        public string Guardian2Address2
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["Address2"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// The postal code is returned as the helper gives it. No format check or padding is done
        /// here.
        /// </summary>
        public string Guardian1PostalCode
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["PostalCode"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian One's City column. Postal code and city are read separately, so two reads can
        /// come from different rows only if the child rows change in between.
        /// </summary>
        public string Guardian1City
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.One)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["City"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's PostalCode column. It returns on the first Two match whatever the column
        /// holds.
        /// </summary>
        public string Guardian2PostalCode
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["PostalCode"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Guardian Two's City column. Its fallbacks are the same as Guardian1City.
        /// </summary>
        public string Guardian2City
        {
            get
            {
                if (_dr == null) return "";

                DataRow[] rows = _dr.GetChildRows("Guardian");
                if (rows.Length > 0)
                {
                    foreach (DataRow row in rows)
                    {
                        if (((eGuardianType)row["GuardianType"]) == eGuardianType.Two)
                        {
                            return OPUS.General.Functions.NotDBNullString(row["City"]);
                        }
                    }
                }
                return "";
            }
        }

        /// <summary>
        /// Returns null for three cases: no row, no matching guardian, and a DBNull BirthDate.
        /// Callers cannot tell these apart.
        /// </summary>
        private DateTime? GetGuardianBirthDate(eGuardianType guardianType)
        {
            // With no row there is no relation to follow, so null is returned before GetChildRows
            // is ever called.
            if (_dr == null) return null;

            // The guardian type comes in as a parameter, so one loop serves both birth date
            // properties instead of being repeated inline.
            DataRow[] rows = _dr.GetChildRows("Guardian");
            if (rows.Length > 0)
            {
                foreach (DataRow row in rows)
                {
                    // Uses the same unboxing cast as the properties above, so a bad GuardianType
                    // value throws here too.
                    if (((eGuardianType)row["GuardianType"]) == guardianType)
                    {
                        // Checked before the cast below, because casting DBNull to DateTime would
                        // throw.
                        if (row["BirthDate"]==DBNull.Value)
                            return null;

                        // This direct cast needs the BirthDate column to hold DateTime. Any other
                        // stored type throws.
                        return (DateTime)row["BirthDate"];
                    }
                }
            }
            // Reached when the set has no child rows or none of them matches the requested type.
            return null;
        }

        /// <summary>
        /// Guardian One's birth date. The Two variant below differs only in the enum value it
        /// passes.
        /// </summary>
        public DateTime? Guardian1BirthDate
        {
            get
            {
                return GetGuardianBirthDate(eGuardianType.One);
            }
        }

        /// <summary>
        /// Guardian Two's birth date, with the same null results as Guardian1BirthDate.
        /// </summary>
        public DateTime? Guardian2BirthDate
        {
            get
            {
                return GetGuardianBirthDate(eGuardianType.Two);
            }
        }

        /// <summary>
        /// Reads the raw PersonalNo column. The DisplayedPersonalNo properties above read a
        /// separate column.
        /// </summary>
        private string GetGuardianPersonalNo(eGuardianType guardianType)
        {
            // Matches the string getters above: with no row, the result is "" rather than null.
            if (_dr == null) return "";

            DataRow[] rows = _dr.GetChildRows("Guardian");
            if (rows.Length > 0)
            {
                foreach (DataRow row in rows)
                {
                    if (((eGuardianType)row["GuardianType"]) == guardianType)
                    {
                        // The first matching row decides. Its PersonalNo is returned through the
                        // same string helper the inline getters use.
                        return OPUS.General.Functions.NotDBNullString(row["PersonalNo"]);
                    }
                }
            }
            // Reached when no child row matches the requested guardian type, including when there
            // are no child rows at all.
            return "";
        }

        /// <summary>
        /// Guardian One's raw PersonalNo. Compare Guardian1DisplayedPersonalNo, which reads a
        /// different column.
        /// </summary>
        public string Guardian1PersonalNo
        {
            get
            {
                return GetGuardianPersonalNo(eGuardianType.One);
            }
        }

        /// <summary>
        /// Guardian Two's raw PersonalNo. It is "" when there is no Two row.
        /// </summary>
        public string Guardian2PersonalNo
        {
            get
            {
                return GetGuardianPersonalNo(eGuardianType.Two);
            }
        }

        #endregion Properties
    }


}
