/*
 * Uploads a FHIR appointment to HelseNorge with a conditional PUT, authenticated by a bearer token
 * from the HelseNorge authentication client. The token is fetched before the first send, and
 * fetched again when a WebException carries status 401, after which the same request is sent once
 * more. Success means status 200 or 201. Any other status has its body parsed as an
 * OperationOutcome and thrown inside a FhirOperationException.
 */
using Rallavik.Online.OnlineBooking.Model.FHIR.HelseNorge;
using System;
using System.Linq;
using System.Net;
using System.Net.Http;
using System.Net.Http.Headers;
using System.Threading.Tasks;
using BELSAVEL.DesktopApplication.Configuration;
using Hl7.Fhir.Model;
using Hl7.Fhir.Rest;
using Hl7.Fhir.Serialization;
using Rallavik.Online.Infrastructure.Api;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;

namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public sealed class HelseNorgeSynchronizeBookingsClient : FhirApiClientBaseService, IDisposable
	{
		/// <summary>
		/// Supplies the bearer token. It is called on first use and on a 401, not in the
		/// constructor.
		/// </summary>
		private readonly IHelseNorgeAuthenticationClient _helseNorgeAuthenticationClient;
		protected override ILog Logger { get; } = LogManager.GetLogger(System.Reflection.MethodBase.GetCurrentMethod().DeclaringType);

		public HelseNorgeSynchronizeBookingsClient(Uri uri, IHelseNorgeAuthenticationClient helseNorgeAuthenticationClient) : base(uri)
		{
			// Accept is set once on the shared client, so every request from this instance asks
			// for JSON.
			Client.DefaultRequestHeaders.Accept.Add(new MediaTypeWithQualityHeaderValue("application/json"));
			_helseNorgeAuthenticationClient = helseNorgeAuthenticationClient;
		}

		public override async System.Threading.Tasks.Task SetupNewAuthorizationToken()
		{
			SetupBearerToken(await _helseNorgeAuthenticationClient.GetToken());
		}

		public async Task<ApiResponse> UploadBookingToHelseNorgeAsync(FhirAppointment appointment)
		{
			var content = appointment.ToJson();

			// The empty relative URI sends the request to the client's base address.
			var request =
				new HttpRequestMessage(HttpMethod.Put, "")
				{
					Content = new StringContent(content, System.Text.Encoding.UTF8, "application/json")
				};

			// FHIR's If-None-Exist header makes the create conditional on no resource matching the
			// given search. Here the search is built from the appointment's identifiers.
			var ifNoneExistHeader = ConstructIfNoneExistHeaderValue(appointment);
			request.Headers.Add("If-None-Exist", ifNoneExistHeader);
			Logger.Debug("If-none-Exist: " + ifNoneExistHeader + Environment.NewLine + " Appointment: " + content, nameof(UploadBookingToHelseNorgeAsync));

			HttpResponseMessage response;
			try
			{
				// An empty or whitespace token means none has been fetched yet for this instance,
				// so one is set up before the first send.
				if (string.IsNullOrWhiteSpace(AuthorizationToken)) //If this is the first time the method is called
				{
					await SetupNewAuthorizationToken();
				}
				response = await Client.SendAsync(request);

				if (response.StatusCode == HttpStatusCode.OK || response.StatusCode == HttpStatusCode.Created)
				{
					return new ApiResponse(response.StatusCode);
				}
				// Any status other than 200 or 201 ends here: the body is logged and parsed, and
				// the outcome is thrown together with the status code.
				var content1 = await response.Content.ReadAsStringAsync();
				Logger.Debug($"Status code: {response.StatusCode}{Environment.NewLine} Result: {content1}", nameof(UploadBookingToHelseNorgeAsync));

				var operationOutcome = new FhirJsonParser().Parse<OperationOutcome>(content1);
				throw new FhirOperationException("Error creating new booking.", response.StatusCode, operationOutcome);
			}
			catch (NotFoundException)
			{
				// These application exceptions pass through without being logged by this method.
				throw;
			}
			catch (CoreException)
			{
				throw;
			}
			catch (AggregateException ex)
			{
				// The exception chosen by RetrieveInnerException is thrown in place of the
				// aggregate.
				throw RetrieveInnerException(ex);
			}
			catch (WebException ex)
			{
				// Only a 401 leads to a new token and a second send of the same request. Any other
				// WebException is rethrown unchanged.
				if (ex.Response is HttpWebResponse httpResponse && httpResponse.StatusCode == HttpStatusCode.Unauthorized)
				{
					await SetupNewAuthorizationToken();
					response = await Client.SendAsync(request);

					if (response.StatusCode == HttpStatusCode.OK || response.StatusCode == HttpStatusCode.Created)
					{
						return new ApiResponse(response.StatusCode);
					}
					var content1 = await response.Content.ReadAsStringAsync();
					Logger.Debug($"Status code: {response.StatusCode}{Environment.NewLine} Result: {content1}", nameof(UploadBookingToHelseNorgeAsync));

					var operationOutcome = new FhirJsonParser().Parse<OperationOutcome>(content1);
					// Exceptions thrown inside this handler are not caught by the later catch
					// blocks, so a failure on the second attempt leaves this method without being
					// logged.
					throw new FhirOperationException("Error creating new booking.", response.StatusCode, operationOutcome);
				}
				else
				{
					throw;
				}
			}
			catch (FhirOperationException fhirOperationException)
			{
				// Reached when the try block itself throws, for example on a failed first attempt.
				// The outcome is logged before the exception is rethrown.
				Logger.Error(fhirOperationException.Outcome.ToString(), fhirOperationException, nameof(UploadBookingToHelseNorgeAsync));
				throw;
			}
			catch (Exception exception)
			{
				Logger.Error(exception, nameof(UploadBookingToHelseNorgeAsync));
				throw;
			}
		}

		/// <summary>
		/// Each First call throws InvalidOperationException when the appointment has no identifier
		/// of that type. The values are joined unescaped. With provider P1, clinic C2 and booking
		/// B3, the result is
		/// identifier=no-citizenportal-client|P1&amp;identifier=no-citizenportal-sourcesystem|C2&amp;identifier=no-citizenportal-instanceidentifier|B3.
		/// </summary>
		private string ConstructIfNoneExistHeaderValue(Appointment booking)
		{
			var providerId = (booking.Identifier.First(x => x is RallavikProviderIdentifier) as RallavikProviderIdentifier).Value;
			var clinicId = (booking.Identifier.First(x => x is ClinicIdentifier) as ClinicIdentifier).Value;
			var bookingId = (booking.Identifier.First(x => x is BookingIdentifier) as BookingIdentifier).Value;

			var queryString = "identifier=no-citizenportal-client|" + providerId + "&identifier=no-citizenportal-sourcesystem|" + clinicId + "&identifier=no-citizenportal-instanceidentifier|" + bookingId;

			return queryString;
		}

		public void Dispose()
		{
			// Releases the single client that every send of this instance goes through.
			Client?.Dispose();
		}
	}
}
