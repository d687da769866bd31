// 018's frmMunicipalityTypeSupport (municipality type support, kommuntypsstöd): the FK claims (SeClaimMessage,
// SeClaimMessageTreatments, their Journal rows as the claim fetchers read them) of a period and scope, each with the
// support percent of its patient's municipality type. The percent per type stands in no file: it is read from the
// register table SeMunicipalityTypeRegister (one row per municipality code and valid-from date), as the reference
// prices are read from their price rows; the register's table is created when missing, as PerformanceLogger creates its
// own.
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Text;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Enums;
using OPUS.Main;

namespace OPUS.BusinessLogic.Controllers
{
    /// <summary>
    /// The municipality type register: the type and the support percent of each municipality code from a date on.
    /// </summary>
    public static class SeMunicipalityTypeRegister
    {
        public const string TableName = "SeMunicipalityTypeRegister";

        /// <summary>
        /// The earliest date the register gives a type for; an empty register gives SQL Server's earliest date.
        /// </summary>
        public static DateTime ValidFrom
        {
            get
            {
                EnsureTable();
                var ds = DatabaseFactory.ExecuteDataSet("SELECT MIN(ValidFrom) FROM " + TableName);
                var value = ds.Tables[0].Rows[0][0];
                return value == DBNull.Value ? System.Data.SqlTypes.SqlDateTime.MinValue.Value : Convert.ToDateTime(value);
            }
        }

        public static DataTable GetRegister()
        {
            EnsureTable();
            return DatabaseFactory.ExecuteDataSet(
                "SELECT MunicipalityCode, MunicipalityType, SupportPercent, ValidFrom FROM " + TableName).Tables[0];
        }

        private static void EnsureTable()
        {
            if (DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM sys.tables WHERE name = '" + TableName + "'") == 0)
            {
                DatabaseFactory.ExecuteNonQuery("CREATE TABLE [dbo].[" + TableName + "]( " +
                    "[MunicipalityCode] [varchar](25) NOT NULL, [MunicipalityType] [nvarchar](100) NOT NULL, " +
                    "[SupportPercent] [decimal](5, 2) NOT NULL, [ValidFrom] [date] NOT NULL, " +
                    "CONSTRAINT [PK_" + TableName + "] PRIMARY KEY CLUSTERED ([MunicipalityCode] ASC, [ValidFrom] ASC))");
            }
        }
    }

    /// <summary>
    /// One FK claim with its treatments and the support its patient's municipality type gives.
    /// </summary>
    public class MunicipalityTypeSupportClaim
    {
        public class Treatment
        {
            public DateTime TreatmentDate { get; set; }
            public string Text { get; set; }
            public decimal ReferencePrice { get; set; }
        }

        public int ClaimMessageID { get; set; }
        public string ClaimID { get; set; }
        public FKResponseResultType FKResponse { get; set; }
        public int ActorID { get; set; }
        public int CustomerNo { get; set; }
        public string PatientName { get; set; }
        public string MunicipalityCode { get; set; }
        /// <summary>The municipality type of the register; the code alone when the register lacks it.</summary>
        public string District { get; set; }
        public decimal SupportPercent { get; set; }
        public List<Treatment> Treatments { get; private set; }

        public MunicipalityTypeSupportClaim()
        {
            Treatments = new List<Treatment>();
        }

        /// <summary>The patient's home address names a municipality.</summary>
        public bool HasMunicipality
        {
            get { return !string.IsNullOrEmpty(MunicipalityCode); }
        }

        /// <summary>The latest treatment date of the claim.</summary>
        public DateTime TreatmentDate
        {
            get { return Treatments.Count == 0 ? DateTime.MinValue : Treatments.Max(t => t.TreatmentDate); }
        }

        public decimal ReferencePrice
        {
            get { return Treatments.Sum(t => t.ReferencePrice); }
        }

        public decimal SupportAmount
        {
            get { return Math.Round(ReferencePrice * SupportPercent / 100m, 2, MidpointRounding.AwayFromZero); }
        }
    }

    public class MunicipalityTypeSupportController
    {
        /// <summary>
        /// The claims of one treatment day added up.
        /// </summary>
        public class DailyTotal
        {
            public DateTime TreatmentDate { get; set; }
            public List<string> ClaimIDs { get; set; }
            public decimal ReferencePrice { get; set; }
            public decimal SupportAmount { get; set; }
        }

        /// <summary>
        /// The active claims with one of the given FK responses whose latest treatment falls in from..to (whole days)
        /// and which hold a treatment of the provider at the clinic, of the clinic (BLID) or of a clinic of the
        /// organisation (enterprise).
        /// </summary>
        public List<MunicipalityTypeSupportClaim> GetClaims(DateTime from, DateTime to, ActorSelection scope,
            int elid, int blid, int enterpriseActorID, List<FKResponseResultType> responses)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@From", SqlDbType.DateTime) { Value = from.Date },
                new SqlParameter("@ToNext", SqlDbType.DateTime) { Value = to.Date.AddDays(1) },
                new SqlParameter("@ELID", SqlDbType.Int) { Value = elid },
                new SqlParameter("@BLID", SqlDbType.Int) { Value = blid },
                new SqlParameter("@EnterpriseID", SqlDbType.Int) { Value = enterpriseActorID }
            };
            var responseNames = new List<string>();
            foreach (var response in responses.Distinct())
            {
                var name = "@R" + responseNames.Count;
                responseNames.Add(name);
                parameters.Add(new SqlParameter(name, SqlDbType.TinyInt) { Value = (byte)response });
            }
            if (responseNames.Count == 0)
                return new List<MunicipalityTypeSupportClaim>();

            string scopeWhere;
            switch (scope)
            {
                case ActorSelection.Provider:
                    scopeWhere = "J2.BID = @ELID AND J2.RID = @BLID";
                    break;
                case ActorSelection.Enterprise:
                    scopeWhere = "J2.RID IN (SELECT BusinessLicenseID FROM Business WHERE Enterprise_ID = @EnterpriseID)";
                    break;
                default:
                    scopeWhere = "J2.RID = @BLID";
                    break;
            }

            var sql = new StringBuilder();
            sql.Append("SELECT C.SeClaimMessageID, C.ClaimID, C.FKResponse, C.PatientActor_ID AS ActorID, CA.CustomerNo, \n");
            sql.Append("       MA.DisplayedName AS PatientName, A.MunicipalityCode, T.TreatmentDate, J.Tekst AS [Text], \n");
            sql.Append("       J.FKHon2 AS ReferencePrice \n");
            sql.Append("FROM SeClaimMessage C \n");
            sql.Append("INNER JOIN SeClaimMessageTreatments T ON T.SeClaimMessage_ID = C.SeClaimMessageID \n");
            sql.Append("LEFT JOIN Journal J ON T.Record_ID = J.ID \n");
            sql.Append("LEFT JOIN MainActor MA ON MA.ActorID = C.PatientActor_ID \n");
            sql.Append("LEFT JOIN CustomerActor CA ON CA.ActorID = C.PatientActor_ID \n");
            sql.Append("OUTER APPLY (SELECT TOP 1 MunicipalityCode FROM Address WHERE Address.Actor_ID = C.PatientActor_ID ORDER BY Priority) A \n");
            sql.Append("WHERE C.Active = 1 AND C.FKResponse IN (" + string.Join(", ", responseNames.ToArray()) + ") \n");
            sql.Append("  AND C.SeClaimMessageID IN (SELECT T2.SeClaimMessage_ID FROM SeClaimMessageTreatments T2 \n");
            sql.Append("      INNER JOIN Journal J2 ON T2.Record_ID = J2.ID WHERE " + scopeWhere + ") \n");
            sql.Append("  AND (SELECT MAX(T3.TreatmentDate) FROM SeClaimMessageTreatments T3 WHERE T3.SeClaimMessage_ID = C.SeClaimMessageID) \n");
            sql.Append("      >= @From \n");
            sql.Append("  AND (SELECT MAX(T3.TreatmentDate) FROM SeClaimMessageTreatments T3 WHERE T3.SeClaimMessage_ID = C.SeClaimMessageID) \n");
            sql.Append("      < @ToNext \n");
            sql.Append("ORDER BY C.SeClaimMessageID, T.TreatmentDate");

            var rows = DatabaseFactory.ExecuteDataSet(sql.ToString(), null, parameters).Tables[0];
            var claims = ReadClaims(rows);
            SetSupportPercents(claims, SeMunicipalityTypeRegister.GetRegister());
            return claims.OrderBy(c => c.TreatmentDate).ThenBy(c => c.PatientName).ToList();
        }

        private static List<MunicipalityTypeSupportClaim> ReadClaims(DataTable rows)
        {
            var claims = new List<MunicipalityTypeSupportClaim>();
            MunicipalityTypeSupportClaim claim = null;
            foreach (DataRow row in rows.Rows)
            {
                var id = Convert.ToInt32(row["SeClaimMessageID"]);
                if (claim == null || claim.ClaimMessageID != id)
                {
                    claim = new MunicipalityTypeSupportClaim
                    {
                        ClaimMessageID = id,
                        ClaimID = Convert.ToString(row["ClaimID"]),
                        FKResponse = row["FKResponse"] == DBNull.Value ? FKResponseResultType.None : (FKResponseResultType)Convert.ToInt32(row["FKResponse"]),
                        ActorID = Convert.ToInt32(row["ActorID"]),
                        CustomerNo = row["CustomerNo"] == DBNull.Value ? 0 : Convert.ToInt32(row["CustomerNo"]),
                        PatientName = Convert.ToString(row["PatientName"]),
                        MunicipalityCode = Convert.ToString(row["MunicipalityCode"]).Trim()
                    };
                    claims.Add(claim);
                }
                claim.Treatments.Add(new MunicipalityTypeSupportClaim.Treatment
                {
                    TreatmentDate = Convert.ToDateTime(row["TreatmentDate"]),
                    Text = Convert.ToString(row["Text"]),
                    ReferencePrice = row["ReferencePrice"] == DBNull.Value ? 0 : Convert.ToDecimal(row["ReferencePrice"])
                });
            }
            return claims;
        }

        /// <summary>
        /// Each claim takes the register row of its municipality code valid at its treatment date (the latest
        /// ValidFrom not after it); a code the register lacks shows as such with no support.
        /// </summary>
        public static void SetSupportPercents(IEnumerable<MunicipalityTypeSupportClaim> claims, DataTable register)
        {
            foreach (var claim in claims)
            {
                claim.District = claim.MunicipalityCode;
                claim.SupportPercent = 0;
                if (!claim.HasMunicipality)
                    continue;
                var valid = register.Rows.Cast<DataRow>()
                    .Where(r => Convert.ToString(r["MunicipalityCode"]).Trim() == claim.MunicipalityCode
                        && Convert.ToDateTime(r["ValidFrom"]) <= claim.TreatmentDate)
                    .OrderByDescending(r => Convert.ToDateTime(r["ValidFrom"]))
                    .FirstOrDefault();
                if (valid == null)
                    continue;
                claim.District = Convert.ToString(valid["MunicipalityType"]);
                claim.SupportPercent = Convert.ToDecimal(valid["SupportPercent"]);
            }
        }

        /// <summary>
        /// One total per treatment day (the claim's latest treatment date), in date order.
        /// </summary>
        public static List<DailyTotal> GetDailyTotals(List<MunicipalityTypeSupportClaim> claims)
        {
            return claims
                .GroupBy(c => c.TreatmentDate.Date)
                .OrderBy(g => g.Key)
                .Select(g => new DailyTotal
                {
                    TreatmentDate = g.Key,
                    ClaimIDs = g.Select(c => c.ClaimID).ToList(),
                    ReferencePrice = g.Sum(c => c.ReferencePrice),
                    SupportAmount = g.Sum(c => c.SupportAmount)
                })
                .ToList();
        }
    }
}
