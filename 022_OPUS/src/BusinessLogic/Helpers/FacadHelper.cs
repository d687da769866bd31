// Its callers: 007's frm_KjeveOrt, its Facad tab: LoadFacadXML, DataBindCboAndTxtToFacad,
// cboFacadTracings_SelectedIndexChanged, CheckFacadErrors. It reads the XML file that the Facad cephalometric plugin
// writes (FacadExternalService.GenerateFacadDataFile) into a DataSet, whose tables the form reads: "Case" (name, time,
// case_id) and "patient" (id, name, familyname). The other tables are found by the columns the form reads from them, as
// the file names them: the error report (patient_found, error_msg), a case's tracing (name, value, value_plan, norm,
// unit, dev, dev_plan) and analysis (comment), and its image data (imdata, base64).
namespace OPUS.BusinessLogic.Helpers
{
    using System;
    using System.Data;
    using System.IO;
    using System.Linq;

    public class FacadHelper
    {
        public DataSet facadDS { get; private set; }

        public FacadHelper(string xmlFileName)
        {
            facadDS = new DataSet();
            facadDS.ReadXml(xmlFileName);
        }

        public void TryToDelete(string fileName)
        {
            try
            {
                if (File.Exists(fileName))
                    File.Delete(fileName);
            }
            catch (IOException)
            {
            }
            catch (UnauthorizedAccessException)
            {
            }
        }

        public DataTable CheckForErrors()
        {
            return TableWith("error_msg");
        }

        // The rows of the index-th case (the case list's order) in the table that holds the tracing's measurements.
        public DataTable GetTracing(int caseIndex)
        {
            return RowsOfCase(TableWith("value_plan"), caseIndex);
        }

        public DataTable GetAnalysis(int caseIndex)
        {
            return RowsOfCase(TableWith("comment"), caseIndex);
        }

        // The index-th case's image, decoded; an empty stream when the case has none.
        public Stream GetDecodedImDataFromXML(int caseIndex)
        {
            DataTable table = TableWith("imdata");
            if (table != null)
            {
                DataTable rows = RowsOfCase(table, caseIndex);
                if (rows.Rows.Count > 0 && rows.Rows[0]["imdata"] != DBNull.Value)
                {
                    string text = rows.Rows[0]["imdata"].ToString().Trim();
                    if (text.Length > 0)
                        return new MemoryStream(Convert.FromBase64String(text));
                }
            }
            return new MemoryStream();
        }

        private DataTable TableWith(string column)
        {
            return facadDS.Tables.Cast<DataTable>().FirstOrDefault(t => t.Columns.Contains(column));
        }

        // The rows of the table that belong to the index-th "Case" row, following the relations ReadXml made from the
        // nesting of the elements (a table nested deeper below the case is followed down through its parents).
        private DataTable RowsOfCase(DataTable table, int caseIndex)
        {
            DataTable result = table.Clone();
            DataTable cases = facadDS.Tables["Case"];
            if (cases == null || table == cases)
            {
                if (table == cases && caseIndex >= 0 && caseIndex < cases.Rows.Count)
                    result.ImportRow(cases.Rows[caseIndex]);
                return result;
            }
            if (caseIndex < 0 || caseIndex >= cases.Rows.Count)
                return result;
            DataRow caseRow = cases.Rows[caseIndex];
            foreach (DataRow row in table.Rows)
            {
                if (BelongsTo(row, caseRow))
                    result.ImportRow(row);
            }
            return result;
        }

        private static bool BelongsTo(DataRow row, DataRow caseRow)
        {
            foreach (DataRelation relation in row.Table.ParentRelations)
            {
                DataRow parent = row.GetParentRow(relation);
                if (parent == null)
                    continue;
                if (parent == caseRow || BelongsTo(parent, caseRow))
                    return true;
            }
            return false;
        }
    }
}
