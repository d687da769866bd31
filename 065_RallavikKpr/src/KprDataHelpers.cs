/*
 * Helpers for reading typed column values from the current SqlDataReader row and for adding the
 * batch query parameters taken from a watermark. The nullable getters return null for DBNull and
 * otherwise convert with Convert, so a value of the wrong kind or out of range throws.
 */
using System;
using System.Data.SqlClient;
using Rallavik.Kpr.Models;

namespace Rallavik.Kpr {
	internal static class KprDataHelpers {
		/// <summary>
		/// There is no DBNull check, so a NULL column throws from Convert.ToInt32.
		/// </summary>
		internal static int GetInt32(SqlDataReader reader, string columnName) {
			return Convert.ToInt32(reader[columnName]);
		}

		internal static int? GetNullableInt32(SqlDataReader reader, string columnName) {
			return reader[columnName] is DBNull
				? default(int?)
				: Convert.ToInt32(reader[columnName]);
		}

		/// <summary>
		/// A value outside the Int16 range, such as 40000, throws OverflowException.
		/// </summary>
		internal static short? GetNullableInt16(SqlDataReader reader, string columnName) {
			return reader[columnName] is DBNull
				? default(short?)
				: Convert.ToInt16(reader[columnName]);
		}

		internal static double? GetNullableDouble(SqlDataReader reader, string columnName) {
			return reader[columnName] is DBNull
				? default(double?)
				: Convert.ToDouble(reader[columnName]);
		}

		/// <summary>
		/// Fills only fields that are null, empty or whitespace. The first row with a value sets
		/// OrgNo and SubunitNumber, and later rows leave them unchanged.
		/// </summary>
		internal static void PopulateMetadataIfEmpty(PayloadMetadata metadata, SqlDataReader reader) {
			if (string.IsNullOrWhiteSpace(metadata.OrgNo)) {
				metadata.OrgNo = GetNullableString(reader, "Business_OrgNo");
			}

			if (string.IsNullOrWhiteSpace(metadata.SubunitNumber)) {
				metadata.SubunitNumber = GetNullableString(reader, "Business_SubunitNumber");
			}
		}

		/// <summary>
		/// BatchSize and EarliestDate must already be set on the watermark. Kpr fills a missing
		/// BatchSize from configuration before the data is read.
		/// </summary>
		internal static void AddBatchParameters(SqlCommand command, WatermarkResponse watermarkResponse, int clinicId) {
			if (watermarkResponse == null) {
				throw new ArgumentNullException("watermarkResponse");
			}

			if (watermarkResponse.BatchSize == null) {
				throw new ArgumentException("BatchSize is required.", "watermarkResponse");
			}

			if (watermarkResponse.EarliestDate == null) {
				throw new ArgumentException("EarliestDate is required.", "watermarkResponse");
			}

			// A missing watermark or a LastSentJournalId that is not an integer gives 0. For
			// example, "1234" becomes 1234, while null or "abc" becomes 0.
			var lastSentJournalId = 0;
			int parsed;
			if (watermarkResponse.Watermark != null && int.TryParse(watermarkResponse.Watermark.LastSentJournalId, out parsed)) {
				lastSentJournalId = parsed;
			}

			command.Parameters.Add(new SqlParameter("@watermark", System.Data.SqlDbType.Int) { Value = lastSentJournalId });
			command.Parameters.Add(new SqlParameter("@clinicId", System.Data.SqlDbType.Int) { Value = clinicId });
			command.Parameters.Add(new SqlParameter("@batchSize", System.Data.SqlDbType.Int) { Value = watermarkResponse.BatchSize.Value });
			command.Parameters.Add(new SqlParameter("@earliestDate", System.Data.SqlDbType.DateTimeOffset) { Value = watermarkResponse.EarliestDate.Value });
		}

		internal static string GetNullableString(SqlDataReader reader, string columnName) {
			return reader[columnName] is DBNull
				? null
				: Convert.ToString(reader[columnName]);
		}

		internal static DateTime? GetNullableDateTime(SqlDataReader reader, string columnName) {
			return reader[columnName] is DBNull
				? default(DateTime?)
				: Convert.ToDateTime(reader[columnName]);
		}
	}
}
