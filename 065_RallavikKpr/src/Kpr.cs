/*
 * Synchronises diagnosis data and then procedure data for each clinic in the database with the
 * cloud service, one batch at a time. RunKprService reads the clinic list and two clinic flags
 * once. For each clinic it runs RunDiagnosesLoop, and it runs RunProceduresLoop only if that
 * returns true. Each loop fetches a watermark from KprApiClient, reads the next batch from
 * KprDataHandler using that watermark, and posts the batch. The watermark returned by the post is
 * then used for the next read, until the database returns an empty batch. The expandedLogging flag
 * is shared by reference across all clinics and both loops, so the value from the latest response
 * carries into the next watermark request.
 */
using System;
using System.Reflection;
using System.Threading;
using System.Linq;
using log4net;
using Rallavik.Kpr.Models;

namespace Rallavik.Kpr {
	public static class Kpr {
		private static readonly ILog Logger = LogManager.GetLogger(MethodBase.GetCurrentMethod().DeclaringType);

		/// <summary>
		/// If reading the clinic list or the flags fails, the failure is logged and the run ends.
		/// An OperationCanceledException thrown by either loop is not caught here, so it ends the
		/// run for every remaining clinic.
		/// </summary>
		public static void RunKprService(string databaseConnectionString, KprSettings kprSettings, CancellationToken cancellationToken = default(CancellationToken)) {
			
			string kprCloudAppBaseUrl = kprSettings.CloudAppBaseUrl;
			string kprCloudAppApiKey = kprSettings.CloudAppApiKey;

			int[] clinicIds;
			bool isPublicClinic;
			bool supportsReservedFromDataExport;
			try {
				// .Result blocks on each query in turn and wraps a failure in AggregateException,
				// which is why GetBaseException is what gets logged.
				clinicIds = KprDataHandler.GetAllClinicIdsAsync(databaseConnectionString, cancellationToken).Result;
				isPublicClinic = KprDataHandler.GetIsPublicClinicAsync(databaseConnectionString, cancellationToken).Result;
				supportsReservedFromDataExport = KprDataHandler.GetSupportsReservedFromDataExportAsync(databaseConnectionString, cancellationToken).Result;
			} catch (Exception exception) {
				Logger.Error("Could not connect to the KPR database to fetch clinic IDs. Aborting this KPR run.", exception.GetBaseException());
				return;
			}

			// Starts false for the first clinic's first watermark request. After that, each loop
			// overwrites it from the cloud's responses.
			var expandedLogging = false;
			foreach (int clinicId in clinicIds) {
				// A configured value that is not valid base64 throws here and is not caught, which
				// ends the whole run.
				var decryptedApiKey = ApiKeyCrypto.Decrypt(kprCloudAppApiKey);

				var diagnosesCompleted = RunDiagnosesLoop(
					databaseConnectionString,
					kprCloudAppBaseUrl,
					decryptedApiKey,
					clinicId,
					kprSettings,
					isPublicClinic,
					supportsReservedFromDataExport,
					ref expandedLogging,
					cancellationToken);

				if (!diagnosesCompleted) {
					// Diagnoses part failed or aborted – skip procedures for now.
					continue;
				}

				// The returned value is ignored, so a failed procedures sync does not stop the
				// next clinic.
				RunProceduresLoop(
					databaseConnectionString,
					kprCloudAppBaseUrl,
					decryptedApiKey,
					clinicId,
					kprSettings,
					isPublicClinic,
					supportsReservedFromDataExport,
					ref expandedLogging,
					cancellationToken);
			}
		}

		/// <summary>
		/// Runs the diagnosis sync for a single clinic until either:
		/// - there is no more data (empty payload), or
		/// - the CloudApp throttles the client (the throttle exception is rethrown), or
		/// - an error occurs.
		/// Returns true if the diagnoses loop ran to its natural end (no data) without error.
		/// </summary>
		public static bool RunDiagnosesLoop(
			string databaseConnectionString,
			string kprCloudAppBaseUrl,
			string kprCloudAppApiKey,
			int clinicId,
			KprSettings kprSettings,
			bool isPublicClinic,
			bool supportsReservedFromDataExport,
			ref bool expandedLogging,
			CancellationToken cancellationToken) {

			WatermarkResponse watermarkResponse;
			try {
				watermarkResponse = KprApiClient.GetDiagnosisWatermarkForClinic(
					kprCloudAppBaseUrl,
					kprCloudAppApiKey,
					clinicId,
					expandedLogging,
					cancellationToken);
			} catch (KprThrottleException) {
				// Throttling is handed to the caller. It also passes through RunKprService, which
				// stops work for all remaining clinics.
				throw;
			} catch (Exception exception) {
				Logger.Error(string.Format("Fetching KPR diagnosis watermark failed for clinic {0}.", clinicId), exception);
				return false;
			}

			if (watermarkResponse == null) {
				Logger.Warn(string.Format("KPR diagnosis watermark response was null for clinic {0}. Skipping clinic.", clinicId));
				return false;
			}

			Logger.Info(string.Format(
				"Starting KPR diagnosis sync for clinic {0}. Watermark: LastSentJournalId={1}, Count={2}.",
				clinicId,
				watermarkResponse.Watermark != null ? watermarkResponse.Watermark.LastSentJournalId : "<none>",
				watermarkResponse.Watermark != null ? watermarkResponse.Watermark.Count.ToString() : "0"));

			// Returning false here also makes RunKprService skip procedures for this clinic.
			if (!watermarkResponse.KprServiceActive) {
				return false;
			}

			expandedLogging = watermarkResponse.ExpandedLogging;
			// The cloud may omit BatchSize, so the configured value fills it in, because
			// AddBatchParameters rejects a null BatchSize. For example, a response with BatchSize
			// null and a configured value of 500 gives 500, while a response with 200 keeps 200.
			watermarkResponse.BatchSize = watermarkResponse.BatchSize ?? kprSettings.BatchSize;

			var shouldContinue = true;
			while (shouldContinue) {
				// This check sits outside any try, so a cancellation throws out of the method
				// instead of returning false.
				cancellationToken.ThrowIfCancellationRequested();

				DiagnosisRawPayload rawPayload;
				try {
					// The watermark decides which batch comes next. Its LastSentJournalId,
					// BatchSize and EarliestDate correspond to the parameters built by
					// KprDataHelpers.AddBatchParameters.
					rawPayload = KprDataHandler.GetDiagnosisDataAsync(
						databaseConnectionString,
						clinicId,
						watermarkResponse,
						isPublicClinic,
						supportsReservedFromDataExport,
						cancellationToken).Result;
				} catch (OperationCanceledException) {
					return false;
				} catch (Exception exception) {
					Logger.Error(string.Format("Reading KPR diagnosis data from the database failed for clinic {0}.", clinicId), exception.GetBaseException());
					return false;
				}

				// Empty payload is treated as "no more data" from the database and ends the loop successfully.
				if (rawPayload == null || rawPayload.Diagnoses == null || rawPayload.Diagnoses.Count == 0) {
					shouldContinue = false;
					break;
				}

				try {
					// The post returns the next watermark, which replaces the current one, so the
					// following read starts after the rows just sent. A null reply ends the loop
					// with false.
					watermarkResponse = KprApiClient.PostDiagnosis(
						kprCloudAppBaseUrl,
						kprCloudAppApiKey,
						watermarkResponse,
						rawPayload,
						cancellationToken);

					if (watermarkResponse == null) {
						return false;
					}

					expandedLogging = watermarkResponse.ExpandedLogging;
					// This is reapplied to every response, because each new watermark object may
					// again lack BatchSize.
					watermarkResponse.BatchSize = watermarkResponse.BatchSize ?? kprSettings.BatchSize;
				} catch (OperationCanceledException) {
					return false;
				} catch (KprThrottleException) {
					throw;
				} catch (Exception exception) {
					Logger.Error(string.Format("Sending KPR diagnosis data failed for clinic {0}.", clinicId), exception);
					return false;
				}
			}

			// Reached only through the empty-batch break, so true means the database had nothing
			// more to send.
			return true;
		}

		/// <summary>
		/// Runs the procedure sync for a single clinic until either:
		/// - there is no more data (empty payload), or
		/// - the CloudApp throttles the client (the throttle exception is rethrown), or
		/// - an error occurs.
		/// Returns true if the procedures loop ran to its natural end (no data) without error.
		/// </summary>
		public static bool RunProceduresLoop(
			string databaseConnectionString,
			string kprCloudAppBaseUrl,
			string kprCloudAppApiKey,
			int clinicId,
			KprSettings kprSettings,
			bool isPublicClinic,
			bool supportsReservedFromDataExport,
			ref bool expandedLogging,
			CancellationToken cancellationToken) {

			WatermarkResponse watermarkResponse;
			try {
				// Same flow as the diagnosis loop, but with its own watermark. The expandedLogging
				// passed here may already come from this clinic's diagnosis responses.
				watermarkResponse = KprApiClient.GetProcedureWatermarkForClinic(
					kprCloudAppBaseUrl,
					kprCloudAppApiKey,
					clinicId,
					expandedLogging,
					cancellationToken);
			} catch (KprThrottleException) {
				throw;
			} catch (Exception exception) {
				Logger.Error(string.Format("Fetching KPR procedure watermark failed for clinic {0}.", clinicId), exception);
				return false;
			}

			if (watermarkResponse == null) {
				Logger.Warn(string.Format("KPR procedure watermark response was null for clinic {0}. Skipping procedures.", clinicId));
				return false;
			}

			Logger.Info(string.Format(
				"Starting KPR procedure sync for clinic {0}. Watermark: LastSentJournalId={1}, Count={2}.",
				clinicId,
				watermarkResponse.Watermark != null ? watermarkResponse.Watermark.LastSentJournalId : "<none>",
				watermarkResponse.Watermark != null ? watermarkResponse.Watermark.Count.ToString() : "0"));

			var shouldContinue = true;
			expandedLogging = watermarkResponse.ExpandedLogging;
			watermarkResponse.BatchSize = watermarkResponse.BatchSize ?? kprSettings.BatchSize;
			while (shouldContinue) {
				cancellationToken.ThrowIfCancellationRequested();

				ProcedureRawPayload rawPayload;
				try {
					rawPayload = KprDataHandler.GetProcedureDataAsync(
						databaseConnectionString,
						clinicId,
						watermarkResponse,
						isPublicClinic,
						supportsReservedFromDataExport,
						cancellationToken).Result;
				} catch (OperationCanceledException) {
					return false;
				} catch (Exception exception) {
					Logger.Error(string.Format("Reading KPR procedure data from the database failed for clinic {0}.", clinicId), exception.GetBaseException());
					return false;
				}

				// Empty payload is treated as "no more data" from the database and ends the loop successfully.
				if (rawPayload == null || rawPayload.Procedures == null || rawPayload.Procedures.Count == 0) {
					shouldContinue = false;
					break;
				}

				try {
					// As with diagnoses, the returned watermark replaces the current one and
					// drives the next database read.
					watermarkResponse = KprApiClient.PostProcedure(
						kprCloudAppBaseUrl,
						kprCloudAppApiKey,
						watermarkResponse,
						rawPayload,
						cancellationToken);

					if (watermarkResponse == null) {
						shouldContinue = false;
						return false;
					}

					expandedLogging = watermarkResponse.ExpandedLogging;
					watermarkResponse.BatchSize = watermarkResponse.BatchSize ?? kprSettings.BatchSize;
				} catch (OperationCanceledException) {
					return false;
				} catch (KprThrottleException) {
					throw;
				} catch (Exception exception) {
					Logger.Error(string.Format("Sending KPR procedure data failed for clinic {0}.", clinicId), exception);
					return false;
				}
			}

			// Reached only after an empty batch, as in the diagnosis loop.
			return true;
		}
	}
}
