/*
 * Reads Finnish SV3 form and treatment data, insurance code lists and price lists from the
 * database and returns each result as a DataSet. Every public query method follows one pattern: it
 * resets the inherited DataSetToUse, selectParamsArrList and tableMapArray fields, writes SQL text
 * into SelectString, sets CmdType to text, calls the inherited GetData and returns DataSetToUse.
 * Because these fields live on the instance, each call overwrites what the previous call left
 * there. A shared static list of item codes is turned once into a SQL IN list and cached in a
 * static string for the US treatment query.
 */
#region

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Text;
using OPUS.DataAccess.General;

#endregion

namespace OPUS.DataAccess.Dental
{
    /// <summary>
    /// Each method maps the default result set names Table, Table1 and so on to named tables, so
    /// callers find results by those names rather than by position.
    /// </summary>
    public class Sv3FinlandFetcher : OPUSFetcher
    {
        /// <summary>
        /// Cache for the parenthesised SQL IN list built from Sv3ConnectableUsItems. The empty
        /// string means it has not been built yet, and it is static, so every instance in the
        /// process shares it.
        /// </summary>
        private static string sv3UsItemsSqlString = string.Empty;

        /// <summary>
        /// InternalCode values that GetSv3UsTreatments accepts. The list is public, static and
        /// mutable, but the cached SQL string is built from it only once, so changes made after the
        /// first GetSv3UsTreatments call do not reach the query.
        /// </summary>
        public static List<string> Sv3ConnectableUsItems = new List<string>
        {
            "1011", "1016", "1019", "1020", "1024", "1026", "1028", "1029", "1032", "1033", "1034", "1036", "1046",
            "1055", "1058", "1062", "1068", "1076", "1078", "1097", "1103", "1128", "1137", "1142", "1152", "1153",
            "1155", "1156", "1158", "1159", "1165", "1166", "1171", "1172", "1182", "1183", "1185", "1189", "1205", "1211", "1214",
            "1216", "1217", "1220", "1240", "1243", "1254", "1256", "1258", "1264", "1270", "1329", "1330", "1331",
            "1332", "1335", "1336", "1337", "1339", "1341", "1344", "1358", "1378", "1387", "1399", "1413", "1414",
            "1416", "1429", "1431", "1432", "1448", "1454", "1462", "1463", "1465", "1467", "1468", "1469", "1471",
            "1473", "1475", "1483", "1484", "1489", "1505", "1506", "1507", "1542", "1545", "1552", "1554", "1559",
            "1560", "1601", "1602", "1604", "1605", "1606", "1607", "1608", "1614", "1615", "1616", "1628", "1640",
            "1660", "1666", "1673", "1688", "1713", "1720", "1721", "1722", "1723", "1731", "1737", "1738", "1772",
            "1775", "1806", "1845", "1862", "1864", "1871", "1881", "1885", "1886", "1900", "1906", "1915", "1930",
            "1958", "1994", "1999", "2001", "2004", "2008", "2011", "2013", "2019", "2021", "2027", "2031", "2054",
            "2059", "2060", "2077", "2080", "2082", "2086", "2095", "2097", "2099", "2106", "2107", "2128", "2129",
            "2130", "2141", "2142", "2143", "2145", "2203", "2218", "2225", "2260", "2303", "2305", "2342", "2360",
            "2367", "2368", "2376", "2382", "2386", "2404", "2406", "2408", "2421", "2441", "2442", "2443", "2444",
            "2471", "2472", "2473", "2474", "2475", "2481", "2500", "2506", "2513", "2516", "2519", "2542", "2547",
            "2579", "2594", "2600", "2607", "2608", "2620", "2630", "2631", "2632", "2633", "2643", "2703", "2704",
            "2727", "2733", "2738", "2749", "2750", "2759", "2764", "2766", "2782", "2783", "2789", "2790", "2791",
            "2812", "2813", "2815", "2816", "2885", "2888", "2890", "2923", "2935", "2950", "2951", "2953", "2955",
            "2961", "2962", "2967", "2975", "2985", "2989", "3015", "3053", "3058", "3060", "3080", "3124", "3125",
            "3134", "3154", "3162", "3163", "3164", "3168", "3266", "3268", "3269", "3270", "3277", "3292", "3293",
            "3294", "3346", "3347", "3355", "3399", "3400", "3442", "3443", "3444", "3455", "3473", "3487", "3491",
            "3492", "3493", "3494", "3498", "3500", "3506", "3508", "3509", "3525", "3527", "3528", "3529", "3552",
            "3557", "3578", "3584", "3594", "3607", "3609", "3616", "3617", "3622", "3635", "3647", "3671", "3672",
            "3673", "3681", "3695", "3696", "3702", "3732", "3777", "3805", "3813", "3815", "3828", "3853", "3854",
            "3855", "3864", "3872", "3894", "3896", "3907", "3909", "3920", "3922", "3939", "3957", "3959", "3964",
            "3990", "4025", "4026", "4027", "4031", "4032", "4047", "4051", "4053", "4054", "4056", "4067", "4094",
            "4095", "4096", "4097", "4100", "4113", "4150", "4151", "4156", "4167", "4168", "4169", "4180", "4184",
            "4191", "4194", "4202", "4203", "4204", "4206", "4249", "4250", "4251", "4257", "4258", "4290", "4294",
            "4302", "4314", "4328", "4345", "4351", "4358", "4371", "4373", "4381", "4385", "4392", "4401", "4405",
            "4406", "4409", "4410", "4411", "4415", "4416", "4419", "4420", "4439", "4467", "4469", "4490", "4497",
            "4499", "4510", "4514", "4515", "4516", "4520", "4521", "4534", "4546", "4568", "4573", "4577", "4586",
            "4587", "4589", "4590", "4591", "4592", "4593", "4594", "4595", "4597", "4598", "4599", "4600", "4601",
            "4618", "4744", "4746", "4747", "4748", "4784", "4804", "4807", "4814", "4816", "4817", "4824", "4829",
            "4937", "4942", "4955", "4963", "6022", "6023", "6027", "6298", "6299", "6300", "6372", "6599", "AA1AA",
            "AA3AA", "CA1AA", "DM1AA", "DM1AD", "DM1AI", "DM1BD", "DM1BI", "DM1CI", "DM1QA", "EB1AA", "EB1AI", "EB1BI",
            "EB1CA", "EB1CI", "EB1DI", "EB1HA", "EB1JA", "EB1MA", "EB1SA", "ED1AA", "EE1AA", "EE1HA", "EE1JA", "EE1KA",
            "EG1AA", "EG1AD", "EG1BD", "EG1BF", "EG1BG", "EG1CD", "EG1CF", "EG1CG", "EG1DF", "EG1DG", "EL1CB", "EL2CB",
            "EL3AA", "EL3AE", "NA1AA", "NK6HD", "NK6MA", "NK6PA", "NK6QA", "QX2CB", "XQ800", "XQ802", "XQ830"
        };
        
        /// <summary>
        /// Returns the static list itself, not a copy, so any change a caller makes to it is seen
        /// by every other user of the list.
        /// </summary>
        public List<string> GetSv3ConnectableUsItems()
        {
            return Sv3ConnectableUsItems;
        }

        /// <summary>
        /// Builds the IN list by quoting each code and joining the codes with commas. For example,
        /// the codes 1011 and 1016 give " ( '1011', '1016' ) ". The codes are concatenated into the
        /// SQL rather than passed as parameters.
        /// </summary>
        private void SetSv3UsItemsSqlString()
        {
            var stringBuilder = new StringBuilder();
            stringBuilder.Append(" ( ");

            // Writing the first element outside the loop avoids a leading comma, but it requires
            // the list to hold at least one code; an empty list throws ArgumentOutOfRangeException
            // here.
            stringBuilder.Append("'" + Sv3ConnectableUsItems[0] + "'");
            for (var i = 1; i < Sv3ConnectableUsItems.Count; i++)
            {
                stringBuilder.Append(", '" + Sv3ConnectableUsItems[i] + "'");
            }
            stringBuilder.Append(" ) ");

            sv3UsItemsSqlString = stringBuilder.ToString();
        }

        /// <summary>
        /// Returns the distinct insurance codes and names on one price list whose InsuranceCode
        /// starts with either of the two prefixes in the LIKE patterns, sorted by code.
        /// </summary>
        public DataSet GetSv3FvTreatments(string priceListGuid)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList();
            // A null GUID is sent as DBNull. Under default ANSI null handling an equality test
            // against NULL is never true, so the resulting table would be empty.
            selectParamsArrList.Add(new SqlParameter("@PriceListGuid", (object)priceListGuid ?? DBNull.Value));
            tableMapArray = new ArrayList();
            
            stringBuilder.Append(" Select DISTINCT InsuranceCode, InsuranceName From TreatmentInsuranceView Where insPriceListGUID = @PriceListGuid AND (InsuranceCode LIKE '7P%' OR InsuranceCode LIKE '8P%') ORDER BY InsuranceCode; \n");
            
            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "Sv3FvTreatments"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the distinct insurance codes and names on one price list whose InternalCode is
        /// in Sv3ConnectableUsItems, sorted by InsuranceCode. The result is mapped to the table
        /// Sv3UsTreatments.
        /// </summary>
        public DataSet GetSv3UsTreatments(string priceListGuid)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@PriceListGuid", (object)priceListGuid ?? DBNull.Value));
            tableMapArray = new ArrayList();

            // Builds the cached IN list lazily on first use. Any later call reuses it even if the
            // list has changed since.
            if (sv3UsItemsSqlString == string.Empty)
            {
                SetSv3UsItemsSqlString();
            }

            stringBuilder.Append("SELECT DISTINCT InsuranceCode, \n");
            stringBuilder.Append("                InsuranceName \n");
            stringBuilder.Append("FROM   TreatmentInsuranceView \n");
            stringBuilder.Append("WHERE  insPriceListGUID = @PriceListGuid\n");
            // The cached list is inserted as literal SQL, so the quoting done in
            // SetSv3UsItemsSqlString is what keeps each code a string literal.
            stringBuilder.Append("       AND InternalCode IN " + sv3UsItemsSqlString + "\n");
            stringBuilder.Append("ORDER  BY InsuranceCode ");
            
            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "Sv3UsTreatments"));
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        } 

        /// <summary>
        /// Takes no parameters. It returns every active PriceList row whose start date and Type
        /// match the fixed values in the SQL, newest start date first.
        /// </summary>
        public DataSet GetSv3PriceList()
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            
            stringBuilder.Append(" SELECT * FROM PriceList WHERE StartDate >= '2014-01-01' AND Active = 1 AND [Type] = 2 ORDER BY StartDate DESC; \n");

            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "Sv3PriceList"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }

        /// <summary>
        /// Returns the ID, displayed name and displayed personal number of the Patient row with the
        /// given ActorID, in a table named ActorInfo.
        /// </summary>
        public DataSet GetSv3ActorInfo(string actorId)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@ActorId", actorId));
            tableMapArray = new ArrayList();
            
            stringBuilder.Append(" SELECT ActorID, DisplayedName, DisplayedPersonalNo FROM Patient WHERE ActorID = @ActorId; \n");

            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "ActorInfo"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }
        
        /// <summary>
        /// Lists unconnected SV3 treatments for one patient and one code, joined with their form to
        /// add prescriber and prescription details.
        /// </summary>
        public DataSet GetSv3ConnectionCandidates(string kelaCode, int patientId)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList { new SqlParameter("@KelaCode", kelaCode), new SqlParameter("@PatientId", patientId) };
            tableMapArray = new ArrayList();
            
            // OBS! Vi läser endast blanketter/blad utan Journal_ID, vilket betyder att
            // de inte hänger ihop med någon journal i OPUS. Det skall vi låta vara!
            // Rapporten skall endast presentera registrerade blanketter/blad vilka inte
            // har kopplats till något journalblad i OPUS.
            
            stringBuilder.Append("SELECT ET.FiSv3TreatmentID AS Sv3TreatmentID, \n");
            // The form ID is returned so that a caller can load the whole form with
            // GetSv3FormFiById.
            stringBuilder.Append("    ET.FiSv3Form_ID AS Sv3FormId, \n");
            stringBuilder.Append("    ET.KelaCode, \n");
            stringBuilder.Append("    EF.PrescribingEmployeeName AS EmployeeName, \n");
            // Adds the prescriber ID in parentheses only when one exists. For example, a name A
            // with ID 123 gives "A (123)", and a name A with no ID gives just "A".
            stringBuilder.Append("    EF.PrescribingEmployeeName + CASE WHEN EF.PrescribingEmployeeIdNo IS NULL THEN '' ELSE ' (' + EF.PrescribingEmployeeIdNo + ')' END AS EmployeeNameAndId, \n");
            // Converting to date drops the time part, so callers see only the calendar day.
            stringBuilder.Append("    CONVERT(date, EF.PrescriptionDate) AS PrescriptionDate, \n");
            stringBuilder.Append("    EF.PrescriptionGivenInPrivateHealthcare \n");
            stringBuilder.Append("FROM FiSv3Treatment ET \n");
            // The join is a LEFT JOIN, but the later conditions on EF.PrescriptionDate and
            // EF.Patient_ID are never true for a missing form row. Treatments without a form
            // therefore do not appear in the result.
            stringBuilder.Append("    LEFT JOIN FiSv3Form EF ON EF.FiSv3FormID = ET.FiSv3Form_ID \n");
            // Upper-casing both sides makes the code comparison case-insensitive whatever the
            // column collation is.
            stringBuilder.Append("    WHERE UPPER(KelaCode) = UPPER(@KelaCode) \n");
            stringBuilder.Append("    AND Journal_ID is NULL \n");
            // Keeps only prescriptions dated within two years before the database server's current
            // time.
            stringBuilder.Append("    AND EF.PrescriptionDate >= DATEADD(yy, -2, GETDATE()) \n");
            stringBuilder.Append("    AND EF.Patient_ID = @PatientId; \n");
            
            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "Sv3ConnectionCandidates"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }
        
        /// <summary>
        /// Runs two queries in one batch: the form row first, then all of its treatment rows. The
        /// two result sets are mapped to FiSv3Form and FiSv3Treatment in that order.
        /// </summary>
        public DataSet GetSv3FormFiById(int sv3FormId)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList { new SqlParameter("@FiSv3FormID", sv3FormId) };
            tableMapArray = new ArrayList();
            
            stringBuilder.Append("SELECT * FROM FiSv3Form WHERE FiSv3FormID = @FiSv3FormID \n");
            stringBuilder.Append("SELECT * FROM FiSv3Treatment WHERE FiSv3Form_ID = @FiSv3FormID \n");
            
            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "FiSv3Form"));
            tableMapArray.Add(new DataTableMapping("Table1", "FiSv3Treatment"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }
        
        /// <summary>
        /// Chooses the filter by which ID is positive, and the treatment ID wins. For example, (7,
        /// 5) loads only treatment 7, while (0, 5) loads every treatment on form 5 ordered by
        /// KelaCode.
        /// </summary>
        public DataSet GetSv3TreatmentFiById(int sv3TreatmentId, int sv3FormId = 0)
        {
            DataSetToUse = new DataSet();

            var stringBuilder = new StringBuilder();
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            
            if (sv3TreatmentId > 0)
            {
                selectParamsArrList.Add(new SqlParameter("@FiSv3TreatmentID", sv3TreatmentId));
                stringBuilder.Append("SELECT * FROM FiSv3Treatment WHERE FiSv3TreatmentID = @FiSv3TreatmentID; \n");
            }
            else if (sv3FormId > 0)
            {
                selectParamsArrList.Add(new SqlParameter("@FiSv3Form_ID", sv3FormId));
                stringBuilder.Append("SELECT * FROM FiSv3Treatment WHERE FiSv3Form_ID = @FiSv3Form_ID ORDER BY KelaCode; \n");
            }
            else
            {
                // When neither ID is positive, the query filters on IDs at or below zero, so the
                // caller still receives a FiSv3Treatment table with its columns.
                stringBuilder.Append("SELECT * FROM FiSv3Treatment WHERE FiSv3TreatmentID <= 0 \n");
            }
            
            SelectString = stringBuilder.ToString();
            tableMapArray.Add(new DataTableMapping("Table", "FiSv3Treatment"));
            CmdType = CommandType.Text;
            GetData();
            
            return DataSetToUse;
        }

        /// <summary>
        /// Runs three queries for a report, mapped in order to FiSv3Form, FiSv3Treatment and
        /// DistinctCombinations. The remittanceId argument is bound as the form ID. In the
        /// treatment query, VisitDate falls back to the journal's BehDato and is formatted with SQL
        /// Server style 104 (dd.mm.yyyy). The optional invoice and payment IDs pick one of four
        /// filters. With both null, every treatment on the form is returned. With only one set, the
        /// linked journal's FaktId or BetId must match it. With both set, both must match. Because
        /// journal is LEFT JOINed, a treatment with no journal appears only when both IDs are null.
        /// </summary>
        public DataSet GetSv3ReportData(int remittanceId, int? invoiceId, int? paymentId)
        {
            SelectString = @"SELECT *
  FROM FiSv3Form
  WHERE FiSv3FormID = @FiSv3FormID;

  SELECT sv3.FiSv3TreatmentID, 
	  sv3.FiSv3Form_ID, 
	  sv3.KelaCode, 
	  sv3.KelaTreatmentName, 
	  sv3.Journal_ID, 
	  CONVERT(varchar(10), ISNULL(sv3.VisitDate, j.BehDato), 104) AS VisitDate, 
	  sv3.ExaminationProvider, 
	  sv3.ExaminationDate, 
	  sv3.ExaminationLocation, 
	  sv3.AnalyzingUnitName, 
	  sv3.AnalyzingUnitIsPublicProvider,
       hon AS TreatmentCost, 
       FkHon AS Reimbursement, 
       COALESCE(ExaminationLocation, '') +  CAST(COALESCE(ExaminationDate, '') AS VARCHAR)  + COALESCE(ExaminationProvider, '') AS MergedLocation 
  FROM FiSv3Treatment sv3 LEFT JOIN journal j ON j.ID = sv3.Journal_ID
  WHERE sv3.FiSv3Form_ID = @FiSv3FormID 
	   AND ((@invoiceId IS NULL AND @paymentId IS NULL) 
	     OR (@invoiceId IS NULL AND @paymentId IS NOT NULL AND j.BetId = @paymentId) 
	     OR (@invoiceId IS NOT NULL AND @paymentId IS NULL AND j.FaktId = @invoiceId) 
	     OR (@invoiceId IS NOT NULL AND @paymentId IS NOT NULL AND j.FaktId = @invoiceId AND j.BetId = @paymentId)) 
   
SELECT DISTINCT  COALESCE(ExaminationLocation, '') +  CAST(COALESCE(ExaminationDate, '') AS VARCHAR)  + COALESCE(ExaminationProvider, '')
  FROM FiSv3Treatment
  WHERE FiSv3Form_ID = @FiSv3FormID";

            // The invoice and payment parameters must be created even when their value is null,
            // because the SQL tests them with IS NULL to choose its filter.
            var invoiceIdParameter = CreateIdParameter(invoiceId, "@invoiceId");
            var paymentIdParameter = CreateIdParameter(paymentId, "@paymentId");
            selectParamsArrList = new ArrayList { new SqlParameter("@FiSv3FormID", remittanceId), invoiceIdParameter, paymentIdParameter };

            tableMapArray = new ArrayList { new DataTableMapping("Table", "FiSv3Form"), new DataTableMapping("Table1", "FiSv3Treatment"), new DataTableMapping("Table2", "DistinctCombinations") };

            // DataSetToUse is reset here, after SelectString is set rather than before it. Only
            // the fields' values at the GetData call matter.
            DataSetToUse = new DataSet();
            CmdType = CommandType.Text;
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Builds an int parameter that carries either the value or DBNull. SqlDbType is set
        /// explicitly so that the null case still has a declared type and is not left to be
        /// inferred from DBNull.
        /// </summary>
        private static SqlParameter CreateIdParameter(int? id, string parameterName)
        {
            if (id != null)
            {
                return new SqlParameter(parameterName, id.Value) { SqlDbType = SqlDbType.Int, IsNullable = true};
            }
            else
            {
                return new SqlParameter(parameterName, DBNull.Value) {SqlDbType = SqlDbType.Int, IsNullable = true};
            }
            
        }
    }
}
