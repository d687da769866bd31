// DataSet of frmKIR (the Swedish population register files it reads, all columns text as read from
// the tab-separated lines): Patient for the child and adult files, Deceased for the deceased file.
using System;
using System.Data;

namespace OPUS.UI.Main
{
    [Serializable]
    public class dsKIR : DataSet
    {
        public dsKIR()
        {
            DataSetName = "dsKIR";
            AddTable("Patient", "PersonNr", "Namn", "Adress", "PostNr", "Ort", "UppdDatum", "SAdress", "SPostNr", "SOrt");
            AddTable("Deceased", "PersonNr", "Namn", "Avregdat", "Bearbdat");
        }

        private void AddTable(string name, params string[] columns)
        {
            DataTable table = Tables.Add(name);
            foreach (string column in columns)
                table.Columns.Add(column, typeof(string));
        }
    }
}
