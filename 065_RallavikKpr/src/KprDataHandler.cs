/*
 * Reads dental journal rows from a clinic's SQL Server database in ID-ordered batches and maps
 * them into diagnosis or procedure payloads. Callers probe the database first with the clinic-id,
 * public-clinic and reserved-column queries, then pass those results with a WatermarkResponse into
 * GetDiagnosisDataAsync or GetProcedureDataAsync. Each of these builds its query from one shared
 * template, runs it through ReadBatchItems, and maps each row with a type-specific mapper layered
 * over MapJournalRawData. The WatermarkResponse is shared state: its EarliestDate is filled in
 * here when empty. Every public method runs its blocking ADO.NET work in a task on the default
 * scheduler.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Threading;
using System.Threading.Tasks;
using Rallavik.Kpr.Models;

namespace Rallavik.Kpr {
	public static class KprDataHandler {
		/// <summary>
		/// Spliced verbatim into the query's IN clause by GetStatusFilterSql; the parentheses are
		/// part of the constants.
		/// </summary>
		private const string DiagnosisStatusFilterSql = "('D','F','T','STD')";
		private const string ProcedureStatusFilterSql = "('U','PSD','PSU','STU')";
		/// <summary>
		/// Applied to every command here; the journal query may also rebuild the global temp table,
		/// and that work counts against this limit.
		/// </summary>
		private const int CommandTimeoutSeconds = 60;

		/// <summary>
		/// Lower bound on journal date when the watermark carries no EarliestDate. The offset is
		/// fixed at +1 hour, so the instant falls one hour earlier in UTC.
		/// </summary>
		public static readonly DateTimeOffset DefaultPublicClinicEarliestDate =
			new DateTimeOffset(2018, 1, 1, 0, 0, 0, TimeSpan.FromHours(1));

		/// <summary>
		/// Used instead of the public default when the clinic was reported as not public.
		/// </summary>
		public static readonly DateTimeOffset DefaultPrivateClinicEarliestDate =
			new DateTimeOffset(2022, 1, 1, 0, 0, 0, TimeSpan.FromHours(1));

		private static string BuildJournalQuery(JournalQueryType queryType, bool supportsReservedFromDataExport) {
			return @"   DECLARE @createDate DATETIME;

                        SELECT @createDate = create_date
                        FROM tempdb.sys.tables
                        WHERE name = '##TempCustHist'

                        IF @createDate IS NULL
	                        OR @createDate < DATEADD(HOUR, -15, GETDATE())
                        BEGIN
	                        BEGIN TRY
		                        IF OBJECT_ID('tempdb..##TempCustHist') IS NOT NULL
			                        DROP TABLE ##TempCustHist;

		                        SELECT *
		                        INTO ##TempCustHist
		                        FROM CustomerHistoryWithPeriods;

		                        CREATE INDEX IX_GlobalCustHistPer_ActorID_FromDate
		                        ON ##TempCustHist (ActorID, FromDate)
		                        INCLUDE (HealthGroup, ToDate);
	                        END TRY
	                        BEGIN CATCH
		                        -- ##TempCustHist is visible to every session, so another concurrent
		                        -- call may have just (re)created it between our check and our attempt.
		                        -- That's fine - just use whatever exists now. Only re-raise if it
		                        -- turns out nothing usable exists after all.
		                        IF OBJECT_ID('tempdb..##TempCustHist') IS NULL
			                        THROW;
	                        END CATCH
                        END

                        SELECT TOP (@batchSize)

                        --Common journal fields
                        j.ID AS Journal_ID,
                        j.Kode AS Journal_Kode,
                        j.CodeX AS Journal_CodeX,
                        j.CodeY AS Journal_CodeY,
                        j.Status AS Journal_Status,
                        j.BehDato AS Journal_BehDato,
                        j.Tekst AS Journal_Tekst,
                        j.Dato AS Journal_Dato,

                        grp.HealthGroup AS Historical_HealthGroup, -- Only in view CustomerHistoryWithPeriods
                        grp.ToDate AS Historical_ToDate, -- Only in view CustomerHistoryWithPeriods

                        --ToothAnatomy
                        j.Tann AS Journal_Tann,
                        j.Surface AS Journal_Surface,

                        --Procedure specific
                        j.TakstID AS Journal_TakstID,
                        j.TakstIDText AS Journal_TakstIDText,
                        j.FkHon AS Journal_FkHon,
                        j.Hon AS Journal_Hon,

                        --Patient (MainActor is dbo.Patient's underlying source via bPatient/Customer; NoPatientActor supplies HealthGroup)
                        m.ActorID AS Patient_ActorID,
                        m.DisplayedPersonalNo AS Patient_DisplayedPersonalNo,
                        m.BirthDate AS Patient_BirthDate,
                        npa.HealthGroup AS Patient_HealthGroup,
                        m.HasDNumber AS Patient_HasDNumber,
                        m.PersonalNo AS Patient_PersonalNo,

                        --Employee
                        ea.EmployeeLicenseID AS Employee_EmployeeLicenseID, -- From EmployeeActor
                        ea.ProviderID AS Employee_ProviderID, -- From EmployeeActor
                        ea.PrescriptionID AS Employee_PrescriptionID, -- From EmployeeActor
                        empActor.Title AS Employee_Title, -- From MainActor

                        --Clinic (Utførende virksomhet)
                        bu.BusinessLicenseID AS Business_BusinessLicenseID, -- From BusinessActor
                        bizActor.OrgNo AS Business_OrgNo, -- From MainActor
                        bu.SubunitNumber AS Business_SubunitNumber, -- From BusinessActor
                        bizActor.CompanyName AS Business_CompanyName -- From MainActor

                    FROM dbo.Journal j

                    -- Patient: dbo.Patient = bPatient (= Customer INNER JOIN PatientActor) LEFT JOIN NoPatientActor.
                    -- Customer = MainActor INNER JOIN CustomerActor. Reproduced here as MainActor plus explicit
                    -- existence checks (ca/pat below) for CustomerActor/PatientActor, so a patient missing either
                    -- row is excluded exactly like the view excludes it; NoPatientActor stays LEFT/optional to
                    -- match the view (HealthGroup is simply NULL when absent, the row is not dropped).
                    LEFT JOIN dbo.MainActor m ON j.PID = m.ActorID
                    LEFT JOIN dbo.CustomerActor ca ON m.ActorID = ca.ActorID
                    LEFT JOIN dbo.PatientActor pat ON m.ActorID = pat.ActorID
                    LEFT JOIN dbo.NoPatientActor npa ON m.ActorID = npa.ActorID

                    -- Employee: dbo.Employee = EmployeeSimple (= MainActor INNER JOIN EmployeeActor) LEFT JOIN Address.
                    LEFT JOIN dbo.EmployeeActor ea ON j.BID = ea.EmployeeLicenseID
                    LEFT JOIN dbo.MainActor empActor ON ea.ActorID = empActor.ActorID

                    -- Business: dbo.Business joins BusinessActor INNER JOIN MainActor (plus optional economy/address data we don't use).
                    LEFT JOIN dbo.BusinessActor bu ON j.RID = bu.BusinessLicenseID
                    LEFT JOIN dbo.MainActor bizActor ON bu.ActorID = bizActor.ActorID

                    OUTER APPLY (
                        SELECT TOP (1) cu.HealthGroup, cu.FromDate, cu.ToDate
                        FROM ##TempCustHist cu
                        WHERE cu.ActorID = j.PID AND CAST(cu.FromDate AS date) <= CAST(j.Dato AS date) -- CAST intentional to make sure we compare date to date (not datetime)
                        ORDER BY cu.FromDate DESC
                    ) grp

                    WHERE j.Kode IS NOT NULL
                        AND j.[Status] IN " + GetStatusFilterSql(queryType) + @"
                        AND j.Dato >= @earliestDate
                        AND m.ActorID IS NOT NULL
                        AND ca.ActorID IS NOT NULL
                        AND pat.ActorID IS NOT NULL
                        AND j.ID > @watermark
                        AND j.RID = @clinicId
                        " + BuildReservedFromDataExportFilterSql(queryType, supportsReservedFromDataExport) + @"
                    ORDER BY j.ID ASC;";
		}

		/// <summary>
		/// Returns an extra AND clause, or an empty string when the ReservedFromDataExport column
		/// is absent, which leaves the WHERE unchanged. A NoPatientActor row that is missing or
		/// NULL yields 0 through ISNULL, so the journal row passes.
		/// </summary>
		private static string BuildReservedFromDataExportFilterSql(JournalQueryType queryType, bool supportsReservedFromDataExport) {
			// Referencing a column that does not exist would make the whole query fail, which is
			// why the filter is left out entirely.
			if (!supportsReservedFromDataExport) {
				return string.Empty;
			}

			var refusjonLineForProcedures = queryType == JournalQueryType.Procedure
				? " OR j.Refusjon IS NOT NULL"
				: string.Empty;

			// Example: Procedure with support gives AND (ISNULL(npa.ReservedFromDataExport, 0) = 0
			// OR j.Refusjon IS NOT NULL). Reserved patients are then still kept when Refusjon is
			// set. Diagnosis gives the same clause without the OR part.
			return "AND (ISNULL(npa.ReservedFromDataExport, 0) = 0" + refusjonLineForProcedures + ")";
		}

		/// <summary>
		/// Any value other than the two known ones throws. A new JournalQueryType member therefore
		/// needs a case here before BuildJournalQuery can use it.
		/// </summary>
		private static string GetStatusFilterSql(JournalQueryType queryType) {
			switch (queryType) {
				case JournalQueryType.Diagnosis:
					return DiagnosisStatusFilterSql;
				case JournalQueryType.Procedure:
					return ProcedureStatusFilterSql;
				default:
					throw new ArgumentOutOfRangeException("queryType");
			}
		}

		/// <summary>
		/// Lists BusinessLicenseID values from BusinessActor in ascending order; an empty table
		/// gives an empty array. The token is checked before and after opening the connection and
		/// on each row. Cancellation therefore ends the task as canceled, and any ids read so far
		/// are discarded.
		/// </summary>
		public static Task<int[]> GetAllClinicIdsAsync(string connectionString, CancellationToken cancellationToken = default(CancellationToken)) {
			return Task.Factory.StartNew(
				() => {
					var clinicIds = new List<int>();
					using (var connection = new SqlConnection(connectionString))
					using (var command = new SqlCommand("SELECT BusinessLicenseID AS RID FROM BusinessActor ORDER BY BusinessLicenseID;", connection) {
						CommandTimeout = CommandTimeoutSeconds
					}) {
						cancellationToken.ThrowIfCancellationRequested();
						connection.Open();
						cancellationToken.ThrowIfCancellationRequested();

						using (var reader = command.ExecuteReader()) {
							while (reader.Read()) {
								cancellationToken.ThrowIfCancellationRequested();
								// GetInt32 throws on NULL, so NULL ids are skipped before it is
								// called.
								if (!reader.IsDBNull(0))
									clinicIds.Add(reader.GetInt32(0));
							}
						}
					}
					return clinicIds.ToArray();
				},
				cancellationToken, TaskCreationOptions.None, TaskScheduler.Default);
		}

		/// <summary>
		/// Returns true only when dbo.regsetting holds 2 for setting_id 27. A missing setting, a
		/// NULL or any other value gives false.
		/// </summary>
		public static Task<bool> GetIsPublicClinicAsync(string connectionString, CancellationToken cancellationToken = default(CancellationToken)) {
			return Task.Factory.StartNew(
				() => {
					using (var conn = new SqlConnection(connectionString))
					using (var cmd = new SqlCommand(
						@"DECLARE @version INT = (SELECT settingvalue FROM dbo.regsetting WHERE setting_id = 27);
                                      SELECT CASE WHEN @version = 2 THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END;", conn) {
						CommandTimeout = CommandTimeoutSeconds
					}) {
						cancellationToken.ThrowIfCancellationRequested();
						conn.Open();
						cancellationToken.ThrowIfCancellationRequested();
						var result = cmd.ExecuteScalar();
						// ExecuteScalar returns the BIT as a bool; the pattern match also turns a
						// null or DBNull result into false.
						return result is bool b && b;
					}
				},
				cancellationToken,
				TaskCreationOptions.None,
				TaskScheduler.Default
			);
		}

		/// <summary>
		/// COL_LENGTH is NULL when either the column or the table is missing. The result decides
		/// whether BuildReservedFromDataExportFilterSql adds its filter.
		/// </summary>
		public static Task<bool> GetSupportsReservedFromDataExportAsync(string connectionString, CancellationToken cancellationToken = default(CancellationToken)) {
			return Task.Factory.StartNew(
				() => {
					using (var conn = new SqlConnection(connectionString))
					using (var cmd = new SqlCommand(
						"SELECT CASE WHEN COL_LENGTH('dbo.NoPatientActor', 'ReservedFromDataExport') IS NOT NULL THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END;", conn) {
						CommandTimeout = CommandTimeoutSeconds
					}) {
						cancellationToken.ThrowIfCancellationRequested();
						conn.Open();
						cancellationToken.ThrowIfCancellationRequested();
						var result = cmd.ExecuteScalar();
						return result is bool b && b;
					}
				},
				cancellationToken,
				TaskCreationOptions.None,
				TaskScheduler.Default
			);
		}

		/// <summary>
		/// MessageType and the UTC extraction time are set when the method is called, not when the
		/// task runs. ClinicRID is set only after reading. Each row is passed with the metadata to
		/// KprDataHelpers.PopulateMetadataIfEmpty. A batch with no rows still returns a payload,
		/// with an empty list.
		/// </summary>
		public static Task<DiagnosisRawPayload> GetDiagnosisDataAsync(string databaseConnectionString, int clinicId, WatermarkResponse watermarkResponse, bool isPublicClinic, bool supportsReservedFromDataExport, CancellationToken cancellationToken = default(CancellationToken)) {
			var metadata = new PayloadMetadata {
				MessageType = "Tann_FunnDiagnose",
				DataExtractionDate = DateTime.UtcNow
			};
			return Task.Factory.StartNew(
				() => {
					// Mutates the caller's WatermarkResponse. A missing EarliestDate is replaced
					// by the default for the clinic type and stays set for later calls that use
					// the same object. A value that is already present is kept.
					watermarkResponse.EarliestDate = watermarkResponse.EarliestDate 
						?? (isPublicClinic ? DefaultPublicClinicEarliestDate : DefaultPrivateClinicEarliestDate);
					string cmdText = BuildJournalQuery(JournalQueryType.Diagnosis, supportsReservedFromDataExport);
					List<DiagnosisRawData> diagnoses = ReadBatchItems(databaseConnectionString, cmdText, metadata, watermarkResponse, clinicId, MapDiagnosis, cancellationToken);
					metadata.ClinicRID = clinicId;
					return new DiagnosisRawPayload {
						Metadata = metadata,
						Diagnoses = diagnoses
					};
				},
				cancellationToken,
				TaskCreationOptions.None,
				TaskScheduler.Default
			);
		}

		/// <summary>
		/// Same flow as GetDiagnosisDataAsync, except that it uses the procedure status list, the
		/// Refusjon exception in the export filter, and MapProcedure.
		/// </summary>
		public static Task<ProcedureRawPayload> GetProcedureDataAsync(string databaseConnectionString, int clinicId, WatermarkResponse watermarkResponse, bool isPublicClinic, bool supportsReservedFromDataExport, CancellationToken cancellationToken = default(CancellationToken)) {
			var metadata = new PayloadMetadata {
				MessageType = "Tann_Prosedyre",
				DataExtractionDate = DateTime.UtcNow
			};
			return Task.Factory.StartNew(
				() => {
					// Same defaulting as for diagnoses; when both calls share one object,
					// whichever runs first fills the value.
					watermarkResponse.EarliestDate = watermarkResponse.EarliestDate 
						?? (isPublicClinic ? DefaultPublicClinicEarliestDate : DefaultPrivateClinicEarliestDate);
					string cmdText = BuildJournalQuery(JournalQueryType.Procedure, supportsReservedFromDataExport);
					List<ProcedureRawData> procedures = ReadBatchItems(databaseConnectionString, cmdText, metadata, watermarkResponse, clinicId, MapProcedure, cancellationToken);
					metadata.ClinicRID = clinicId;
					return new ProcedureRawPayload {
						Metadata = metadata,
						Procedures = procedures
					};
				},
				cancellationToken,
				TaskCreationOptions.None,
				TaskScheduler.Default
			);
		}

		/// <summary>
		/// Opens one connection, binds the batch parameters, streams the result and maps each row
		/// with mapItem in query order (ascending Journal_ID). The token is checked between steps
		/// and between rows. A cancellation during the read throws before the list is returned, so
		/// the rows read so far are lost.
		/// </summary>
		private static List<T> ReadBatchItems<T>(string connectionString, string cmdText, PayloadMetadata metadata, WatermarkResponse watermarkResponse, int clinicId, Func<SqlDataReader, T> mapItem, CancellationToken cancellationToken) {
			var items = new List<T>();

			using (var conn = new SqlConnection(connectionString))
			using (var cmd = new SqlCommand(cmdText, conn) {
				CommandTimeout = CommandTimeoutSeconds
			}) {
				// Must run before ExecuteReader, because the query references @batchSize,
				// @watermark, @earliestDate and @clinicId.
				KprDataHelpers.AddBatchParameters(cmd, watermarkResponse, clinicId);
				cancellationToken.ThrowIfCancellationRequested();
				conn.Open();
				cancellationToken.ThrowIfCancellationRequested();

				using (var reader = cmd.ExecuteReader()) {
					while (reader.Read()) {
						cancellationToken.ThrowIfCancellationRequested();
						KprDataHelpers.PopulateMetadataIfEmpty(metadata, reader);
						items.Add(mapItem(reader));
					}
				}
			}

			return items;
		}

		private static DiagnosisRawData MapDiagnosis(SqlDataReader reader) {
			return MapJournalRawData(reader, new DiagnosisRawData());
		}

		/// <summary>
		/// Fills the shared columns first, then the four procedure-only columns. The diagnosis
		/// query also returns these columns, but only this mapper reads them.
		/// </summary>
		private static ProcedureRawData MapProcedure(SqlDataReader reader) {
			var procedure = MapJournalRawData(reader, new ProcedureRawData());
			procedure.Journal_TakstID = KprDataHelpers.GetNullableString(reader, "Journal_TakstID");
			procedure.Journal_TakstIDText = KprDataHelpers.GetNullableString(reader, "Journal_TakstIDText");
			procedure.Journal_FkHon = KprDataHelpers.GetNullableDouble(reader, "Journal_FkHon");
			procedure.Journal_Hon = KprDataHelpers.GetNullableDouble(reader, "Journal_Hon");
			return procedure;
		}

		/// <summary>
		/// Copies the shared SELECT aliases into item by column name, so any alias renamed in
		/// BuildJournalQuery must be renamed here too.
		/// </summary>
		private static T MapJournalRawData<T>(SqlDataReader reader, T item) where T : JournalRawData {
			// The WHERE condition j.ID > @watermark excludes NULL IDs, so the non-nullable read
			// holds.
			item.Journal_ID = KprDataHelpers.GetInt32(reader, "Journal_ID");
			item.Journal_Kode = KprDataHelpers.GetNullableInt16(reader, "Journal_Kode");
			item.Journal_CodeX = KprDataHelpers.GetNullableInt16(reader, "Journal_CodeX");
			item.Journal_CodeY = KprDataHelpers.GetNullableInt16(reader, "Journal_CodeY");
			item.Journal_Status = KprDataHelpers.GetNullableString(reader, "Journal_Status");
			item.Journal_BehDato = KprDataHelpers.GetNullableDateTime(reader, "Journal_BehDato");
			item.Journal_Tekst = KprDataHelpers.GetNullableString(reader, "Journal_Tekst");
			item.Journal_Dato = KprDataHelpers.GetNullableDateTime(reader, "Journal_Dato");
			item.Historical_HealthGroup = KprDataHelpers.GetNullableString(reader, "Historical_HealthGroup");
			item.Historical_ToDate = KprDataHelpers.GetNullableDateTime(reader, "Historical_ToDate");
			item.Journal_Tann = KprDataHelpers.GetNullableInt16(reader, "Journal_Tann");
			item.Journal_Surface = KprDataHelpers.GetNullableInt32(reader, "Journal_Surface");
			// Never NULL here, because the WHERE requires m.ActorID IS NOT NULL.
			item.Patient_ActorID = KprDataHelpers.GetInt32(reader, "Patient_ActorID");
			item.Patient_HasDNumber = KprDataHelpers.GetNullableString(reader, "Patient_HasDNumber");
			item.Patient_PersonalNo = KprDataHelpers.GetNullableString(reader, "Patient_PersonalNo");
			item.Patient_BirthDate = KprDataHelpers.GetNullableDateTime(reader, "Patient_BirthDate");
			item.Patient_DisplayedPersonalNo = KprDataHelpers.GetNullableString(reader, "Patient_DisplayedPersonalNo");
			item.Patient_HealthGroup = KprDataHelpers.GetNullableString(reader, "Patient_HealthGroup");
			item.Employee_EmployeeLicenseID = KprDataHelpers.GetNullableInt32(reader, "Employee_EmployeeLicenseID");
			item.Employee_ProviderID = KprDataHelpers.GetNullableString(reader, "Employee_ProviderID");
			item.Employee_PrescriptionID = KprDataHelpers.GetNullableString(reader, "Employee_PrescriptionID");
			item.Employee_Title = KprDataHelpers.GetNullableString(reader, "Employee_Title");
			item.Business_BusinessLicenseID = KprDataHelpers.GetInt32(reader, "Business_BusinessLicenseID");
			item.Business_OrgNo = KprDataHelpers.GetNullableString(reader, "Business_OrgNo");
			item.Business_SubunitNumber = KprDataHelpers.GetNullableString(reader, "Business_SubunitNumber");
			item.Business_CompanyName = KprDataHelpers.GetNullableString(reader, "Business_CompanyName");
			return item;
		}

		/// <summary>
		/// Chooses the status list and whether the Refusjon exception applies.
		/// </summary>
		private enum JournalQueryType {
			Diagnosis,
			Procedure
		}
	}
}
