/*
 * Reads two lookup tables, STBPatientGroups and SeFkFileDescription, with the second ordered by
 * Priority. When SeFkFileDescription holds no rows, it seeds that table with sixteen default
 * entries.
 */
using OPUS.BusinessLogic.DA;
using System.Data;
using System.Text;

namespace OPUS.BusinessLogic.Controllers
{
    public class ForsakringskassanController
    {
        public DataSet GetSTBPatientGroups()
        {
            return DatabaseFactory.ExecuteDataSet("SELECT * FROM STBPatientGroups");
        }

        public DataSet GetTableSeFkFileDescription()
        {
            // Ordered by Priority, so the seeded entries come back in steps of 10, from 10 to 160.
            return DatabaseFactory.ExecuteDataSet("SELECT * FROM SeFkFileDescription ORDER BY Priority");
        }

        /// <summary>
        /// Inserts the defaults only when the table is empty, so calling this again adds no
        /// duplicates; if any row already exists, none of the defaults are added. All sixteen rows
        /// go in one multi-row INSERT.
        /// </summary>
        public void FillEmptyTableSeFkFileDescription()
        {
            int count = DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM SeFkFileDescription");

            if (count == 0)
            {
                var sql = new StringBuilder();

                // DateType is 0 for every entry except those whose displayed text asks for a date,
                // which get 1, 2 or 3.
                sql.AppendLine(
                    "INSERT INTO SeFkFileDescription ([Description], DisplayedDescription, DateType, [Priority]) VALUES ");
                sql.AppendLine("('Daganteckning', 'Daganteckning (ange datumperiod)', 1, 10),");
                sql.AppendLine("('Karies_Föregående tandvård', 'Karies / Föregående tandvård', 0, 20),");
                sql.AppendLine("('Remiss_Remissvar', 'Remiss / Remissvar', 0, 30),");
                sql.AppendLine("('Skrivelse_Meddelande', 'Skrivelse / Meddelande', 0, 40),");
                sql.AppendLine("('Anamnes', 'Anamnes', 0, 50),");
                sql.AppendLine("('Terapi_Behandlingsplan', 'Terapi / Behandlingsplan', 0, 60),");
                sql.AppendLine("('Tandstatus', 'Tandstatus', 0, 70),");
                sql.AppendLine("('Tandteknisk följesedel', 'Tandteknisk följesedel', 0, 80),");
                sql.AppendLine("('Tandteknisk faktura', 'Tandteknisk faktura', 0, 90),");
                sql.AppendLine("('Kostnadsförslag', 'Kostnadsförslag', 0, 100),");
                sql.AppendLine("('EU-kort', 'EU-kort', 0, 110),");
                sql.AppendLine("('Intyg', 'Intyg', 0, 120),");
                sql.AppendLine("('Läkarintyg', 'Läkarintyg', 0, 130),");
                sql.AppendLine("('Parod_Fickstatus', 'Parod / Fickstatus (ange undersökningsdatum)', 2, 140),");
                sql.AppendLine("('Röntgen', 'Röntgen (ange exponeringsdatum)', 3, 150),");
                sql.AppendLine("('Foto', 'Foto (ange exponeringsdatum)', 3, 160);");

                DatabaseFactory.ExecuteNonQuery(sql.ToString());
            }
        }
    }
}
