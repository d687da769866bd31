/*
 * Builds predefined lookup tables (VAT rates, treatment colours, measurement units, patient
 * groups) and picks the ones that apply to the current installation. Each Populate method is
 * public and tagged with an OpusDB attribute that gives a table name, build flags, the app and
 * database version where the table starts, and optional expiry versions. AddPredefines and
 * AddDataTable scan this class's public methods by reflection and keep those whose attribute
 * matches the current build and version. They then invoke those methods to get the tables. The
 * current build and versions, and the DataTables collection that AddPredefines fills, are state
 * the class holds outside these methods.
 */
using System;
using System.Data;
using System.Reflection;
using OPUS.Main;
using OPUS.DataAccess.Properties;
using OPUS.BusinessLogic;

namespace OPUS.DataAccess
{
    public partial class OpusDBPredef
    {
        #region opus6.0DBver.0
        [OpusDB("VAT", 80, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public DSVAT.VATDataTable PopulateVAT()
        {
            DSVAT.VATDataTable dsVAT = new DSVAT.VATDataTable();
            const short nobreak = 0;
            // Each call appends one row with its key first. The first two rows take their names
            // from resources, and the later rows use fixed names.
            dsVAT.AddVATRow(1, Resources.ResText_Low, 12, 60, nobreak, 32731, 0, 0);
            dsVAT.AddVATRow(2, Resources.ResText_High, 25, 60, nobreak, 32731, 0, 0);
            dsVAT.AddVATRow(3, "AdmPercentage", 4, 60, nobreak, 16, 0, 0);
            dsVAT.AddVATRow(4, "ALV 24", 24, 60, nobreak, 32, 0, 0);
            dsVAT.AddVATRow(5, "ALV 14", 14, 60, nobreak, 32, 0, 0);
            dsVAT.AddVATRow(6, "ALV 10", 10, 60, nobreak, 32, 0, 0);
            dsVAT.AddVATRow(7, "Moms 15", 15, 70, 1699, 4, 0, 0);
            dsVAT.AddVATRow(8, "Moms 25", 25, 70, 1699, 4, 0, 0);
            return dsVAT;
        }

        #endregion

        #region opus6.0DBver.1203
        [OpusDB("TreatmentColour", 77, OpusAppVer.Opus60, 1203, OPUS.Main.OpusBuild.General)]
        public DSTreatmentColour.TreatmentColourDataTable PopulateTreatmentColour()
        {
            DSTreatmentColour.TreatmentColourDataTable dsTreatmentColour = new DSTreatmentColour.TreatmentColourDataTable();
            // Every row is stamped with 1203, the same database version the attribute above
            // declares for this table.
            const short updateVer = 1203;
            dsTreatmentColour.AddTreatmentColourRow(1, "A1", "A1", "A1", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(2, "A2", "A2", "A2", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(3, "A3", "A3", "A3", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(4, "A3.5", "A3.5", "A3.5", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(5, "A4", "A4", "A4", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(6, "B1", "B1", "B1", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(7, "B2", "B2", "B2", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(8, "B3", "B3", "B3", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(9, "B4", "B4", "B4", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(10, "C1", "C1", "C1", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(11, "C2", "C2", "C2", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(12, "C3", "C3", "C3", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(13, "C4", "C4", "C4", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(14, "D2", "D2", "D2", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(15, "D3", "D3", "D3", 60, updateVer, 32767, 0, 0);
            dsTreatmentColour.AddTreatmentColourRow(16, "D4", "D4", "D4", 60, updateVer, 32767, 0, 0);

            return dsTreatmentColour;
        }

        [OpusDB("Measurement", 78, OpusAppVer.Opus60, 1203, OPUS.Main.OpusBuild.General)]
        public Measurement.MeasurementDataTable PopulateMeasurement()
        {
            Measurement.MeasurementDataTable dtMeasurement = new Measurement.MeasurementDataTable();
            const short updateVer = 1203;

            // Keys 1 to 5 are given explicitly, so a new unit needs the next free key.
            dtMeasurement.AddMeasurementRow(1, "ml", 60, updateVer, 32767, 0, 0);
            dtMeasurement.AddMeasurementRow(2, "mg", 60, updateVer, 32767, 0, 0);
            dtMeasurement.AddMeasurementRow(3, "mm", 60, updateVer, 32767, 0, 0);
            dtMeasurement.AddMeasurementRow(4, "g", 60, updateVer, 32767, 0, 0);
            dtMeasurement.AddMeasurementRow(5, "stk", 60, updateVer, 32767, 0, 0);

            return dtMeasurement;
        }
        #endregion

        #region opus7.1DBver.2033
        [OpusDB("STBPatientGroups", 79, OpusAppVer.Opus71, 2033, OPUS.Main.OpusBuild.General)]
        public DSSTBPatientGroups.STBPatientGroupsDataTable PopulateSTBPatientGroups()
        {
            DSSTBPatientGroups.STBPatientGroupsDataTable dsSTBPatientGroups = new DSSTBPatientGroups.STBPatientGroupsDataTable();
            // Returns the table structure with no rows. Wherever its version window matches, it is
            // still collected as an empty table.
            return dsSTBPatientGroups;
        }
        #endregion

        #region add datatables

        /// <summary>
        /// Collects every predefined table that applies to the current build and version into
        /// DataTables and returns that same collection. GetMethods returns only public methods, so
        /// these internal scanners are never picked up. Any public method carrying OpusDB, however,
        /// is invoked with no arguments.
        /// </summary>
        internal PreDefinedDataTables AddPredefines()
        {
            Type dt = this.GetType();

            PredefinedDataTable predefinedDT = new PredefinedDataTable();

            MethodInfo[] methods = dt.GetMethods();
            foreach (MethodInfo method in methods)
            {
                // Only OpusDB attributes whose build flags share at least one bit with
                // CurrentBuild are considered, so a table flagged only for another build is
                // skipped.
                foreach (Attribute attr in Attribute.GetCustomAttributes(method))
                {
                    // find out opustable constructor
                    if (attr.GetType() == typeof(OpusDBAttribute) && (((OpusDBAttribute)attr).OpusBuild & CurrentBuild) > 0)
                    {
                        // Start check: a table from an earlier app version always qualifies, and
                        // one from the current app version qualifies only once the database has
                        // reached its version. At Opus71 with DBVer 2000, STBPatientGroups
                        // (Opus71, 2033) is skipped; at 2033 or later it is included.
                        if (((OpusDBAttribute)attr).AppVer < CurrentAppVer ||
                            (((OpusDBAttribute)attr).AppVer == CurrentAppVer && ((OpusDBAttribute)attr).DBVer <= CurrentDBVer))
                        {
                            // Expiry check: ExpAppVer 0 means the table never expires. Otherwise
                            // it stays while the current app version is below ExpAppVer, or equal
                            // to it with the database still below ExpDBVer. With an expiry of
                            // Opus72 and 3099, a table is kept throughout Opus71, and at Opus72
                            // only while DBVer is under 3099.
                            if ((((OpusDBAttribute)attr).ExpAppVer == 0) ||
                                (((OpusDBAttribute)attr).ExpAppVer > CurrentAppVer) ||
                                ((((OpusDBAttribute)attr).ExpAppVer == CurrentAppVer && ((OpusDBAttribute)attr).ExpDBVer > CurrentDBVer)))
                            {
                                try{
                                    // Invoke wraps any exception thrown inside the method in a
                                    // TargetInvocationException. The catch therefore reports the
                                    // inner exception's message together with the method name.
                                    predefinedDT.DataTable = (DataTable)(method.Invoke(this, null));
                                    predefinedDT.OrderNum = ((OpusDBAttribute)attr).OrderNum;
                                    DataTables.Add(predefinedDT);
                                }
                                catch (Exception ex)
                                {
                                    throw new Exception(string.Format("Method {0} failed.\nReason: {1}", method.Name, ex.InnerException.Message));
                                }
                            }
                        }
                    }
                }
            }
            return DataTables;
        }

        /// <summary>
        /// Returns the table named name from the first public method whose attribute passes the
        /// same name, build, start and expiry tests as AddPredefines. When none qualifies, it
        /// returns an empty DataTable rather than null, so callers cannot tell a missing table from
        /// an empty one with a null check.
        /// </summary>
        internal DataTable AddDataTable(string name)
        {
            Type dt = this.GetType();

            DataTable retDataTable = new DataTable();
            MethodInfo[] methods = dt.GetMethods();
            foreach (MethodInfo method in methods)
            {
                foreach (Attribute attr in Attribute.GetCustomAttributes(method))
                {
                    // find out opustable constructor
                    if (attr.GetType() == typeof(OpusDBAttribute))
                    {
                        OpusDBAttribute objAttr = (OpusDBAttribute)attr;
                        if (objAttr.Name == name && (objAttr.OpusBuild & CurrentBuild) > 0)
                        {
                            if (objAttr.AppVer < CurrentAppVer ||
                                (objAttr.AppVer == CurrentAppVer && objAttr.DBVer <= CurrentDBVer))
                            {
                                if ((objAttr.ExpAppVer == 0) ||
                                    (objAttr.ExpAppVer > CurrentAppVer) ||
                                    ((objAttr.ExpAppVer == CurrentAppVer && objAttr.ExpDBVer > CurrentDBVer)))
                                {
                                    // Returns at the first qualifying method, so if two methods
                                    // share a name, the one reflection lists first wins.
                                    // Exceptions from the method are not caught here and arrive
                                    // wrapped by Invoke.
                                    retDataTable = (DataTable)method.Invoke(this, null);
                                    return retDataTable;
                                }
                            }
                        }
                    }
                }
            }
            return retDataTable;
        }
        #endregion
    }
}
