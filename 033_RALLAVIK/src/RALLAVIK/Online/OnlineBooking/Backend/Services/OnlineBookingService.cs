/*
 * Exposes the online booking backend as a per-call WCF service that turns each incoming request
 * object into a typed response for one target database. ProcessCommand is the entry point. It
 * stores the database id, looks up that database's IRallavikDatabaseService in a static registry,
 * and, for SioRequest instances, creates a SOAP client. It then dispatches through dynamic to the
 * Handle overload whose parameter matches the request's runtime type. Handlers mostly delegate to
 * the database service; a few open their own SQL connections. SetRallavikDatabaseServices must run
 * before requests arrive, because it fills the registry and resolves the shared Culture once.
 */
using System;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Linq;
using System.Net;
using System.Reflection;
using System.ServiceModel;
using Dapper;
using Rallavik.Online.OnlineBooking.Backend.Business;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Backend.Features.SocialInsuranceOffice.Handlers;
using Rallavik.Online.OnlineBooking.ServiceContracts;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Messaging;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Commands;
using Rallavik.Online.OnlineBooking.Commands.ArrivalRegistration;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.OnlineBooking.Backend.SOAP;
using Rallavik.Online.OnlineBooking.Commands.Invoices;
using Rallavik.Online.OnlineBooking.Commands.Evtafen;
using Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice;
using Request = Rallavik.Online.OnlineBooking.Commands.SocialInsuranceOffice.CheckPatient.Request;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Features.Clinics.Settlements;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.ArrivalRegistration;
using Rallavik.Online.OnlineBooking.Model.Invoices;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
	using Patient = Rallavik.Online.OnlineBooking.Model.Patient;

	/// <summary>
	/// PerCall gives every call a fresh instance, so the instance fields set in ProcessCommand
	/// (_targetDatabase, _databaseService, _soapClient) belong to one request only. Static members
	/// are shared across calls.
	/// </summary>
	[ServiceBehavior( Name = "OnlineBookingService", InstanceContextMode = InstanceContextMode.PerCall, IncludeExceptionDetailInFaults = IncludeExceptionDetailInFaults )]
	public sealed class OnlineBookingService : IOnlineBookingService
	{
		#region Private

		/// <summary>
		/// Builds, once by reflection, a map from each selected method's first parameter type to
		/// its return type. ProcessCommand uses it to create an error response of the type the
		/// caller expects for a request type.
		/// </summary>
		public class ClassMethodsInputReturnTypeCache<TClass> where TClass : class
		{
			/// <summary>
			/// Keys are request (parameter) types and values are response (return) types. For
			/// example, CancelBookingRequest maps to CancelBookingResponse.
			/// </summary>
			public Dictionary<Type, Type> InputReturnTypesCache { get; set; } = new Dictionary<Type, Type>();

			/// <summary>
			/// With no predicate, every method found by the binding flags is scanned. Each scanned
			/// method with a first parameter adds one entry.
			/// </summary>
			public ClassMethodsInputReturnTypeCache( Func<MethodInfo, Boolean> methodPredicate = null, BindingFlags bindingFlags = BindingFlags.Instance | BindingFlags.Public )
			{
				// A null predicate is replaced by one that accepts every method, so the Where
				// below never gets null.
				if ( methodPredicate == null )
				{
					methodPredicate = methodInfo => true;
				}

				// Scanning methods
				IEnumerable<MethodInfo> methods = typeof( TClass ).GetMethods( bindingFlags ).Where( methodPredicate );
				// Dictionary.Add throws on a duplicate key, so any two selected methods whose
				// first parameters share a type make this constructor throw. Every Handle overload
				// therefore needs a distinct request type.
				foreach ( MethodInfo methodInfo in methods )
				{
					// Get Input and return type of CQRS message
					Type inputType = methodInfo.GetParameters().FirstOrDefault()?.ParameterType;
					// Parameterless methods have no input type to key on and are left out.
					if ( inputType == null )
					{
						continue;
					}
					Type returnType = methodInfo.ReturnType;
					// Only the first parameter is used; any further parameters are ignored for the
					// key.
					InputReturnTypesCache.Add( inputType, returnType );
				}
			}
		}

		/// <summary>
		/// Feeds the ServiceBehavior attribute, so unhandled exception details are not put into
		/// faults sent to clients.
		/// </summary>
		private const Boolean IncludeExceptionDetailInFaults = false;

		/// <summary>
		/// Scans only public instance methods named Handle. The static SetRallavikDatabaseServices,
		/// the private RetrieveDatabaseService and Ping (no parameters) never enter the map. This
		/// static initializer runs once for the type, so a duplicate request type fails at type
		/// initialization.
		/// </summary>
		private static readonly ClassMethodsInputReturnTypeCache<OnlineBookingService> MethodsInputReturnTypeCache =
			new ClassMethodsInputReturnTypeCache<OnlineBookingService>( x => x.Name == "Handle", BindingFlags.Instance | BindingFlags.Public );

		/// <summary>
		/// Guards replacement and lookup of the shared registry, because
		/// SetRallavikDatabaseServices can swap the dictionary while per-call instances read it.
		/// </summary>
		private static readonly Object Lock = new Object();

		/// <summary>
		/// Registry of database services keyed by RallavikDatabaseID. It stays null until
		/// SetRallavikDatabaseServices is called, and every lookup returns null while it is unset.
		/// </summary>
		private static Dictionary<Guid, IRallavikDatabaseService> _rallavikDatabaseServices = null;
		private static readonly ILog Logger = LogManager.GetLogger( MethodBase.GetCurrentMethod().DeclaringType );

		/// <summary>
		/// Set from the caller's database id at the start of ProcessCommand, then stamped on every
		/// response and used by the ping and license handlers.
		/// </summary>
		private Guid _targetDatabase;
		private IRallavikDatabaseService _databaseService;
		/// <summary>
		/// Assigned only in ProcessCommand and only for SioRequest requests; otherwise it stays
		/// null for the call.
		/// </summary>
		private ISoapClient _soapClient;

		/// <summary>
		/// Shared database culture, resolved once from the first registered database that has a
		/// connection string. GetArrivalRegistrationSettings uses it.
		/// </summary>
		private static string Culture;

		#endregion

		#region IOnlineBookingService Members

		/// <summary>
		/// Direct ping that does not go through ProcessCommand, so _targetDatabase is whatever this
		/// per-call instance holds, normally Guid.Empty.
		/// </summary>
		public PingResponse Ping()
		{
			var response = new PingResponse();
			try
			{

				// Environment.MachineName throws InvalidOperationException when the name cannot be
				// obtained. The fallback keeps the ping answering in that case.
				string machineName = "UNKNOWN";
				try
				{
					machineName = Environment.MachineName;
				}
				catch ( InvalidOperationException ) { /*Do nothing*/}

				// ClientVersion combines host and backend version, for example "Machine:HOST1
				// Ver:" followed by BackendExpert.BackendVersion.
				response = new PingResponse { RallavikDatabaseID = _targetDatabase, ClientVersion = $"Machine:{machineName} Ver:{BackendExpert.BackendVersion}" };

				return response;
			}
			catch ( Infrastructure.Exceptions.CoreException ex )
			{
				// CoreException failures come back as a response with error fields, and its Code
				// is copied as an int. Other exceptions are logged and rethrown to WCF.
				response.HasError = true;
				response.ErrorMessage = ex.Message;
				response.ErrorStackTrace = ex.StackTrace;
				response.ErrorCode = (int)ex.Code;

				Logger.Error( ex, nameof(Ping) );
			}
			catch ( Exception ex )
			{
				Logger.Error( ex, nameof(Ping) );
				throw;
			}

			return response;
		}

		/// <summary>
		/// Each call must pass the target database id; the handlers work only against the service
		/// registered for it.
		/// </summary>
		public IResponse ProcessCommand( IRequest pRequest, Guid opusdatabaseID )
		{
			// Must be set before RetrieveDatabaseService, which looks up the registry by this
			// field.
			_targetDatabase = opusdatabaseID;

			// Returns null when the registry is unset or has no entry for the id. Handlers that
			// use _databaseService then throw, and that failure ends in the general catch below.
			_databaseService = RetrieveDatabaseService();
			// Only SIO requests get a SOAP client. Other request types run with _soapClient null.
			if ( pRequest is SioRequest )
				_soapClient = new SoapClient();

			IResponse response;
			try
			{
				// The dynamic cast makes overload resolution happen at runtime on the request's
				// actual type, for example a CancelBookingRequestNO reaches the
				// CancelBookingRequestNO overload. A request type with no matching Handle overload
				// fails binding and lands in the general catch.
				response = Handle( (dynamic)pRequest );
			}
			catch ( CoreException ex )
			{
				Type responseType;
				// Picks the response type paired with the request type in the reflection cache, so
				// the caller still receives its expected concrete type with error fields set. A
				// CancelBookingRequest failure yields an empty CancelBookingResponse with HasError
				// true.
				if ( MethodsInputReturnTypeCache.InputReturnTypesCache.TryGetValue( pRequest.GetType(), out responseType ) )
				{
					// Requires every Handle return type to have a public parameterless
					// constructor.
					response = (IResponse)Activator.CreateInstance( responseType );
				}
				else
				{
					// Used for request types with no Handle overload, and so no cache entry, such
					// as unbound requests.
					response = new BaseResponse();
				}

				response.HasError = true;
				response.ErrorMessage = ex.Message;
				response.ErrorStackTrace = ex.StackTrace;
				response.ErrorCode = (int)ex.Code;
				Logger.Error( ex, nameof(ProcessCommand) );
			}
			catch ( Exception ex )
			{
				// Same fallback as the CoreException branch, except no error code is available, so
				// ErrorCode keeps its default.
				Type responseType;
				if ( MethodsInputReturnTypeCache.InputReturnTypesCache.TryGetValue( pRequest.GetType(), out responseType ) )
				{
					response = (IResponse)Activator.CreateInstance( responseType );
				}
				else
				{
					response = new BaseResponse();
				}

				response.HasError = true;
				response.ErrorMessage = ex.Message;
				response.ErrorStackTrace = ex.StackTrace;
				Logger.Error( ex, nameof(ProcessCommand) );
			}


			// Stamped on success and failure alike, so the caller can tell which database
			// answered.
			response.RallavikDatabaseID = _targetDatabase;
			return response;
		}

		/// <summary>
		/// Reads arrival-registration message settings for the shared Culture over a dedicated SQL
		/// connection, not through the database service's own methods.
		/// </summary>
		public GetArrivalRegistrationSettings.Response Handle( GetArrivalRegistrationSettings.Request request )
		{
			// Builds the repository on a new SqlConnection from the registered service's
			// connection string, so this handler needs _databaseService to be non-null.
			ArrivalRegistrationRepository arrivalRegistrationRepository = new( new DbContext( new SqlConnection( _databaseService.ConnectionString.ToString() ) ) );
			(List<Setting> settings, List<Setting> defaultSettings) = arrivalRegistrationRepository.GetMessageSettings( Culture );

			// The first MessageSettings pairs the database's own settings with en-GB, and the
			// second pairs the default settings with the database Culture.
			string defaultCulture = "en-GB";
			return new GetArrivalRegistrationSettings.Response(
				new MessageSettings( settings, defaultCulture ),
				new MessageSettings( defaultSettings, Culture ));
		}

		/// <summary>
		/// Add new changes to a change queue in database
		/// </summary>
		public DatabaseSyncResponse Handle( DatabaseSyncRequest pRequest )
		{
			var response = new DatabaseSyncResponse();

			// Queues the change for the id carried in the request rather than _targetDatabase. The
			// response carries no result data.
			var databaseChangeController = new DatabaseChangeController();
			databaseChangeController.EnqueueChange( pRequest.RallavikDatabaseID );

			return response;
		}

		/// <summary>
		/// Norwegian bookings use a separate creation path and also queue a "Created" notification,
		/// which depends on patient consent. Other bookings get no notification here.
		/// </summary>
		public NewBookingResponse Handle( NewBookingRequest pRequest )
		{
			var response = new NewBookingResponse();

			if ( pRequest.IsNorway )
			{
				response.NewBooking = _databaseService.CreateBookingNO( pRequest.TimeSlot, pRequest.Patient, pRequest.IsLoggedIn, pRequest.Message, pRequest.CreateCustomerNumber );
				_databaseService.AddBookingNotificationIfConsentGranted( response.NewBooking, BookingNotificationType.Created );
			}
			else
			{
				response.NewBooking = _databaseService.CreateBooking( pRequest.TimeSlot, pRequest.Patient, pRequest.IsLoggedIn, pRequest.Message, pRequest.CreateCustomerNumber );
			}

			return response;
		}

		public NewPaymentResponse Handle( NewPaymentRequest pRequest )
		{
			var response = new NewPaymentResponse();

			_databaseService.CreatePayment( pRequest.BookingID, pRequest.PatientIdentification, pRequest.Amount );

			return response;
		}

		public PingResponse Handle( PingRequest pRequest )
		{
			string machineName = "UNKNOWN";
			try
			{
				machineName = Environment.MachineName;
			}
			catch ( InvalidOperationException ) { /*Do nothing*/}

			return new PingResponse { RallavikDatabaseID = _targetDatabase, ClientVersion = $"Machine:{machineName} Ver:{BackendExpert.BackendVersion}" };
		}

		public LicenseResponse Handle( LicenseRequest pRequest )
		{
			return new LicenseResponse
			{
				RallavikDatabaseID = _targetDatabase,
				LicenseData = _databaseService.GetLicenseData()
			};
		}

		/// <summary>
		/// Returns the patient's bookings plus the available bookings of each child, looked up by
		/// personal identification.
		/// </summary>
		public PatientBookingsResponse Handle( PatientBookingsRequest pRequest )
		{
			var response = new PatientBookingsResponse();

			Patient patient = _databaseService.GetPatient( pRequest.PersonalIdentification );

			// An unknown patient still gets a non-null, empty booking array, and the children
			// lookup below runs regardless.
			if ( patient != null )
			{
				response.Patient = patient;

				response.Bookings = _databaseService.GetBookingByPatient( patient, pRequest.SelectionMode );
			}
			else
			{
				response.Bookings = new Booking[0];
			}

			// When children is null, RelativesBookingDictionary stays unset. When it is non-null,
			// the dictionary is created even if no child ends up in it.
			Patient[] children = _databaseService.GetPatientChildren( pRequest.PersonalIdentification );
			if ( children != null )
			{
				response.RelativesBookingDictionary = new Dictionary<Patient, Booking[]>();
				foreach ( Patient child in children )
				{
					// Children always use AvailableBookings, whatever SelectionMode the request
					// asked for.
					Booking[] childBookings = _databaseService.GetBookingByPatient( child, BookingSelectionModeEnum.AvailableBookings );
					// Only children with at least one booking are added, so a child with zero
					// bookings has no key at all.
					if ( childBookings.Count() > 0 )
					{
						response.RelativesBookingDictionary.Add( child, childBookings );
					}
				}
			}

			return response;
		}

		/// <summary>
		/// Wraps the single found patient in a list for GetDrabevikBookings. Both a missing patient
		/// and a null result become an empty array, so Bookings is never null.
		/// </summary>
		public PatientBookingsDrabevikResponse Handle( PatientBookingsDrabevikRequest request )
		{
			var response = new PatientBookingsDrabevikResponse();

			Patient patient = _databaseService.GetPatient( request.PersonalIdentification );

			if ( patient != null )
			{
				List<Patient> patients = new List<Patient>() {patient};
				IEnumerable<BookingDrabevik> bookingsDrabevik = _databaseService.GetDrabevikBookings( patients, request.SelectionMode );

				if ( bookingsDrabevik == null )
				{
					response.Bookings = new BookingDrabevik[0];
				}
				else
				{
					response.Bookings = bookingsDrabevik;
				}
			}
			else
			{
				response.Bookings = new BookingDrabevik[0];
			}

			return response;
		}

		/// <summary>
		/// Norwegian variant: looks the patient up from the request's Patient object and uses
		/// GetBookingByPatientNO for that patient. Children still go through the non-Norwegian
		/// GetBookingByPatient with AvailableBookings.
		/// </summary>
		public PatientBookingsResponse Handle( PatientBookingRequestNO pRequest )
		{
			var response = new PatientBookingsResponse();
			Patient patient = _databaseService.GetPatient( pRequest.Patient );

			if ( patient != null )
			{
				response.Patient = patient;

				response.Bookings = _databaseService.GetBookingByPatientNO( patient, pRequest.SelectionMode );
			}
			else
			{
				response.Bookings = new Booking[0];
			}

			// Reads pRequest.Patient.PersonalNumber, so this handler requires a non-null Patient
			// on the request.
			Patient[] children = _databaseService.GetPatientChildren( pRequest.Patient.PersonalNumber );
			if ( children != null )
			{
				response.RelativesBookingDictionary = new Dictionary<Patient, Booking[]>();
				foreach ( Patient child in children )
				{
					Booking[] childBookings = _databaseService.GetBookingByPatient( child, BookingSelectionModeEnum.AvailableBookings );
					if ( childBookings.Count() > 0 )
					{
						response.RelativesBookingDictionary.Add( child, childBookings );
					}
				}
			}

			return response;
		}

		/// <summary>
		/// Looks up the current call's database service by _targetDatabase, returning null when the
		/// registry is unset or the id is missing.
		/// </summary>
		private IRallavikDatabaseService RetrieveDatabaseService()
		{
			IRallavikDatabaseService databaseService = null;

			if ( _rallavikDatabaseServices != null )
			{
				// Locking keeps the read consistent with a concurrent SetRallavikDatabaseServices,
				// which replaces the dictionary under the same lock.
				lock ( Lock )
				{
					// try retrieve IRallavikDatabaseService from dictionary
					_rallavikDatabaseServices.TryGetValue( _targetDatabase, out databaseService );
				}
			}

			return databaseService;
		}

		public PatientDataResponse Handle( PatientDataRequest pRequest )
		{
			return new PatientDataResponse { PatientData = _databaseService.GetPatient( pRequest.PersonalIdentification ) };
		}

		public Commands.Patients.SearchPatients.Response Handle( Commands.Patients.SearchPatients.Request request )
		{
			return new Commands.Patients.SearchPatients.Response()
			{
				Patients = _databaseService.SearchPatients( request.Ssn ),
			};
		}

		public PatientDataResponse Handle( PatientDataRequestNO pRequest )
		{
			return new PatientDataResponse { PatientData = _databaseService.GetPatient( pRequest.Patient ) };
		}

		public NewPatientResponse Handle( NewPatientRequest request )
		{
			return new NewPatientResponse
			{
				Patient = _databaseService.CreatePatient( request.ClinicID, request.ClinicianID, request.Patient, request.ActivatePatient )
			};
		}

		public UpdatePatient.UpdatePatientResponse Handle( UpdatePatient.UpdatePatientRequest request )
		{
			var response = new UpdatePatient.UpdatePatientResponse();

			_databaseService.UpdatePatient( request.Patient );

			return response;
		}

		/// <summary>
		/// The cancel is allowed only when the booking's identification is the logged-in user's own
		/// or belongs to one of the user's children.
		/// </summary>
		public CancelBookingResponse Handle( CancelBookingRequest pRequest )
		{
			var response = new CancelBookingResponse();
			response.Patient = _databaseService.GetPatient( pRequest.IdentificationForBooking );
			// All() on an empty child list is true, so a user with no children may cancel only
			// their own bookings.
			if ( pRequest.IdentificationForUser != pRequest.IdentificationForBooking
				&& _databaseService.GetPatientChildren( pRequest.IdentificationForUser ).All( c => c.PersonalNumber != pRequest.IdentificationForBooking ) )
			{
				// Not the same person
				response.HasError = true;
				// The refusal is returned as a response with a 403 code rather than thrown, and
				// the log masks both identifications.
				response.ErrorCode = (int)HttpStatusCode.Forbidden;
				response.ErrorMessage = "Patient ID for booking doesn't match logged in user or any its children";
				Logger.Warn( $"Patient ID for booking doesn't match logged in user or any its children. Logged in user: {pRequest.IdentificationForUser.Mask()}. ID for booking to cancel: {pRequest.IdentificationForBooking.Mask()}", nameof(Handle) );
				return response;
			}

			// Uses response.Patient.Id, so the patient for the booking identification must exist
			// in the database. Flexibility settings come from the shared cached instance.
			Booking cancelledBooking = _databaseService.CancelBooking( pRequest.BookingID, response.Patient.Id, pRequest.IdentificationForUser, CachedFlexibilitySettingsService.Instance.FlexibilitySettings );
			response.CancelledBooking = cancelledBooking;

			return response;
		}

		/// <summary>
		/// Norwegian cancel: the same ownership check as above, keyed on
		/// pRequest.Patient.PersonalNumber, plus a "Cancelled" notification.
		/// </summary>
		public CancelBookingResponse Handle( CancelBookingRequestNO pRequest )
		{
			var response = new CancelBookingResponse();
			response.Patient = _databaseService.GetPatient( pRequest.Patient );
			if ( pRequest.IdentificationForUser != pRequest.Patient.PersonalNumber
				&& _databaseService.GetPatientChildren( pRequest.IdentificationForUser ).All( c => c.PersonalNumber != pRequest.Patient.PersonalNumber ) )
			{
				// Not the same person
				response.HasError = true;
				response.ErrorCode = (int)HttpStatusCode.Forbidden;
				response.ErrorMessage = "Patient ID for booking doesn't match logged in user or any its children";
				Logger.Warn( $"Patient ID for booking doesn't match logged in user or any its children. Logged in user: {pRequest.IdentificationForUser.Mask()}. ID for booking to cancel: {pRequest.Patient.PersonalNumber.Mask()}", nameof(Handle) );
				return response;
			}

			Booking cancelledBooking = _databaseService.CancelBooking( pRequest.BookingID, response.Patient.Id, pRequest.IdentificationForUser, CachedFlexibilitySettingsService.Instance.FlexibilitySettings );
			// ChangedDate is set to local server time on the returned object before the
			// notification is queued, so the notification sees the cancel time.
			cancelledBooking.ChangedDate = System.DateTime.Now;
			response.CancelledBooking = cancelledBooking;

			_databaseService.AddBookingNotificationIfConsentGranted( cancelledBooking, BookingNotificationType.Cancelled );

			return response;
		}

		/// <summary>
		/// Modifies a booking after the same user-or-child ownership check used for cancelling.
		/// Here it is written as !Any, which equals All with != on the same list.
		/// </summary>
		public ModifyBookingResponse Handle( ModifyBookingRequest pRequest )
		{
			var response = new ModifyBookingResponse();

			response.Patient = _databaseService.GetPatient( pRequest.Patient );

			if ( pRequest.IdentificationForUser != pRequest.IdentificationForBooking
				&& !_databaseService.GetPatientChildren( pRequest.IdentificationForUser ).Any( c => c.PersonalNumber == pRequest.IdentificationForBooking ) )
			{
				// Not the same person
				response.HasError = true;
				response.ErrorCode = (int)HttpStatusCode.Forbidden;
				response.ErrorMessage = "Patient ID for booking doesn't match logged in user or any of its children";
				Logger.Warn( $"Patient ID for booking doesn't match logged in user or any of its children. Logged in user: {pRequest.IdentificationForUser.Mask()}. ID for booking to modify: {pRequest.IdentificationForBooking.Mask()}", nameof(Handle) );
				return response;
			}

			Booking newBooking = _databaseService.ModifyBooking(
				pRequest.Booking, pRequest.NewTimeSlot, pRequest.IdentificationForUser, pRequest.Message,
				pRequest.RegisterInJournal, pRequest.HoursBeforeCurrentLimit, pRequest.AllowAllReschedule );
			response.NewBooking = newBooking;

			// Only Norwegian requests queue a "Modified" notification.
			if ( pRequest.IsNorway )
			{
				_databaseService.AddBookingNotificationIfConsentGranted( newBooking, BookingNotificationType.Modified );
			}

			return response;
		}

		/// <summary>
		/// Get health declaration for a patient
		/// </summary>
		public GetHealthDeclarationResponse Handle( GetHealthDeclarationRequest request )
		{
			return new GetHealthDeclarationResponse
			{
				HealthData = _databaseService.GetLatestHealthDeclaration( request.PersonalIdentification )
			};
		}

		/// <summary>
		/// Register a new health declaration for a patient
		/// </summary>
		public RegisterHealthDeclarationResponse Handle( RegisterHealthDeclarationRequest request )
		{
			var response = new RegisterHealthDeclarationResponse();

			// Set explicitly; a failure in RegisterHealthDeclaration throws instead and is turned
			// into an error response by ProcessCommand.
			response.HasError = false;

			_databaseService.RegisterHealthDeclaration( request.PersonalNumber, request.HealthData );

			return response;
		}

		public RegisterArrivalResponse Handle( RegisterArrivalRequest request )
		{
			var response = new RegisterArrivalResponse();

			_databaseService.MarkPatientAsArrived( request.Patient, request.ClinicID );

			return response;
		}

		/// <summary>
		/// Checks a patient in for a specific booking, reading through DAC and controller objects
		/// built on the connection string rather than through database service methods.
		/// </summary>
		public BaseResponse Handle( CheckInPatientForBooking.Request request )
		{
			// An unknown SSN throws NotFoundException, which ends the call as an error response
			// built by ProcessCommand.
			Patient patient = PatientDACFactory.GetPatientDAC( _databaseService.ConnectionString )
											   .GetCompletePatientBySsn( request.PatientSsn ) ?? throw new NotFoundException( "Could not find the patient in the database" );

			var bookingController = new BookingController( _databaseService.ConnectionString );
			Booking booking = bookingController.GetBookingByID( request.BookingId )
						   ?? throw new NotFoundException( "Booking not found with ID:" + request.BookingId );

			// Refuses a booking that belongs to another patient. InvalidOperationException is not
			// a CoreException, so the error response carries no error code.
			if ( booking.PatientID != patient.Id )
			{
				throw new InvalidOperationException( $"Can not check in patient for this booking" );
			}

			// Arrival is marked through BookingDAC on the loaded booking, unlike
			// RegisterArrivalRequest, which marks it through the database service.
			var bookingDac = new BookingDAC( _databaseService.ConnectionString );
			bookingDac.MarkPatientAsArrived( booking );

			// The return type is BaseResponse, so the reflection cache maps this request to
			// BaseResponse for error responses as well.
			return BaseResponse.Default;
		}

		public ConfirmInvoiceExportCompleteResponse Handle( ConfirmInvoiceExportCompleteRequest request )
		{
			var response = new ConfirmInvoiceExportCompleteResponse();

			_databaseService.ConfirmInvoiceExport( request.InvoiceId, request.ExportType );

			return response;
		}

		public GetAllInvociesForPatientResponse Handle( GetAllInvociesForPatientRequest request )
		{
			return new GetAllInvociesForPatientResponse
			{
				Invoices = _databaseService.GetAllForPatient( request.PatientId, request.SubscriptionFilter )
			};
		}

		public GetUnexportedInvociesForPatientResponse Handle( GetUnexportedInvociesForPatientRequest request )
		{
			return new GetUnexportedInvociesForPatientResponse
			{
				Invoices = _databaseService.GetUnexportedForPatient( request.PatientId, request.ClinicId, request.SubscriptionFilter )
			};
		}

		public GetUnpaidInvoicesResponse Handle( GetUnpaidInvoicesRequest request )
		{
			return new GetUnpaidInvoicesResponse
			{
				Invoices = _databaseService.UnpaidForAllPatients()
			};
		}

		public GetUnpaidInvoicesV2.Result Handle( GetUnpaidInvoicesV2.Command request )
		{
			return new GetUnpaidInvoicesV2.Result
			{
				Invoices = _databaseService.UnpaidForAllPatientsV2( request.SubscriptionFilter )
			};
		}

		/// <summary>
		/// Collects the request's clinic, due-date range, maximum status, subscription filter and
		/// creation-date range into one criteria object for the query.
		/// </summary>
		public GetExportableInvoicesForClinic.Response Handle( GetExportableInvoicesForClinic.Request request )
		{
			GetExportableInvoicesForClinic.Response response = new GetExportableInvoicesForClinic.Response();

			InvoiceExportListCriteria invoiceListCriteria = new(
				request.ClinicId, request.DueAfterDate, request.DueBeforeDate, request.MaxStatus, request.SubscriptionFilter,
				request.CreatedAfter, request.CreatedBefore );
			response.Items = _databaseService.GetExportableInvoicesForClinic( invoiceListCriteria );

			return response;
		}

		public GetUnexportedInvoicesForClinic.Response Handle( GetUnexportedInvoicesForClinic.Request request )
		{
			return new GetUnexportedInvoicesForClinic.Response
			{
				Items = _databaseService.GetUnexportedInvoicesForClinic( request.ClinicId, request.FromDate, request.BirthDate, request.ExtraDigits ),
			};
		}

		public GetInvoice.Result Handle( GetInvoice.Command request )
		{
			return new GetInvoice.Result
			{
				Invoice = _databaseService.GetInvoiceById( request.InvoiceId )
			};
		}

		public GetPatientInvoiceResponse Handle( GetPatientInvoiceRequest request )
		{
			return new GetPatientInvoiceResponse
			{
				PatientInvoice = _databaseService.GetSpecificPatientInvoice( request.InvoiceId )
			};
		}

		public GetCompanyInvoice.Response Handle( GetCompanyInvoice.Request request )
		{
			return new GetCompanyInvoice.Response
			{
				CompanyInvoice = _databaseService.GetSpecificCompanyInvoice( request.InvoiceId )
			};
		}

		public GtalsaNixPrintoutResponse Handle( GtalsaNixPrintoutRequest request )
		{
			return new GtalsaNixPrintoutResponse
			{
				Printout = _databaseService.GetPatientJournalPrintout( request.SearchCriteria )
			};
		}

		public GetPatientCostEstimateResponse Handle( GetPatientCostEstimateRequest request )
		{
			GetPatientCostEstimateResponse costEstimateList = new GetPatientCostEstimateResponse();
			// businessId is null when the request has no Business, which passes no business
			// restriction.
			int? businessId = request.Business?.BusinessId;
			costEstimateList.FinishedEstimates = _databaseService.GetPatientCostEstimates( request.Patient, businessId );
			return costEstimateList;
		}

		public SetGuardianAccessResponse Handle( SetGuardianAccessRequest request )
		{
			SetGuardianAccessResponse response = new SetGuardianAccessResponse();
			// SetGuardianAccess reports a missing patient–guardian pair by returning false, which
			// becomes a 400 response instead of an exception.
			if ( !_databaseService.SetGuardianAccess( request.GuardianPersonalNumber, request.PatientPersonalNumber, request.HasAccess ) )
			{
				response.ErrorCode = (int)HttpStatusCode.BadRequest;
				response.HasError = true;
				response.ErrorMessage = "The specified combination of patient and guardian was not found. Check that both the passed personal numbers are correct.";
			}

			return response;
		}

		public GuardianPatientResponse Handle( GuardianPatientRequest request )
		{
			return new GuardianPatientResponse
			{
				Guardian = _databaseService.GetGuardian( request.PersonalIdentification )
			};
		}

		public GuardianBookingsResponse Handle( GuardianBookingsRequest request )
		{
			return new GuardianBookingsResponse
			{
				Bookings = _databaseService.GetGuardianBookings( request.PersonalIdentification, request.SelectionMode )
			};
		}

		public PatientGuardiansResponse Handle( PatientGuardiansRequest request )
		{
			return new PatientGuardiansResponse
			{
				Patient = _databaseService.GetPatient( request.personalIdentification )
			};
		}

		public GetReferralsResponse Handle( GetReferralsRequest request )
		{
			return new GetReferralsResponse
			{
				Referrals = _databaseService.GetReferrals( request.PersonalIdentification )
			};
		}

		public GetPrescriptionResponse Handle( GetPrescriptionRequest request )
		{
			return new GetPrescriptionResponse
			{
				Prescriptions = _databaseService.GetPrescriptions( request.PersonalNumber )
			};
		}

		public GetMouthStatus.Result Handle( GetMouthStatus.Command request )
		{
			return new GetMouthStatus.Result
			{
				Teeth = _databaseService.GetTeethForPatient( request.PersonalIdentification )
			};
		}

		public GetToothTreatments.Result Handle( GetToothTreatments.Command request )
		{
			return new GetToothTreatments.Result
			{
				Treatments = _databaseService.GetToothForPatient( request.PersonalIdentification, request.ToothNumber )
			};
		}

		public GetUnexportedInvoicesFromDate.Response Handle( GetUnexportedInvoicesFromDate.Request request )
		{
			return new GetUnexportedInvoicesFromDate.Response
			{
				UnexportedInvoices = _databaseService.GetUnexportedInvoicesFromDate( request.FromDate, request.SubscriptionFilter )
			};
		}

		public GetUnexportedInvoicesFromDateV2.Response Handle( GetUnexportedInvoicesFromDateV2.Request request )
		{
			return new GetUnexportedInvoicesFromDateV2.Response
			{
				UnexportedInvoices = _databaseService.GetUnexportedInvoicesFromDateV2( request.FromDate, request.SubscriptionFilter )
			};
		}

		public SetInvoiceExported.Result Handle( SetInvoiceExported.Command request )
		{
			SetInvoiceExported.Result result = new SetInvoiceExported.Result();

			_databaseService.ConfirmInvoiceExported( request.InvoiceId );

			return result;
		}

		public AddJournalFreeText.Result Handle( AddJournalFreeText.Command request )
		{
			AddJournalFreeText.Result result = new AddJournalFreeText.Result();

			_databaseService.AddJournalFreeTextEntry( request.Entry );

			result.HasError = false;

			return result;
		}

		public SetInvoicePaid.Result Handle( SetInvoicePaid.Command request )
		{
			SetInvoicePaid.Result result = new SetInvoicePaid.Result();

			_databaseService.MakeFinalPayment( request.InvoiceId );

			return result;
		}

		public GetContactOptions.Result Handle( GetContactOptions.Command request )
		{
			return new GetContactOptions.Result
			{
				Options = _databaseService.GetLoginOptions( request.PersonalNumber ),
			};
		}

		public RegisterNTHFInsurance.Result Handle( RegisterNTHFInsurance.Command request )
		{
			RegisterNTHFInsurance.Result response = new RegisterNTHFInsurance.Result();
			_databaseService.RegisterNTHFInsurance( request.Parameters );
			return response;
		}

		public CancelNTHFInsurance.Result Handle( CancelNTHFInsurance.Command request )
		{
			var response = new CancelNTHFInsurance.Result();
			_databaseService.CancelNTHFInsurance( request.Parameters );
			return response;
		}

		public GetInsuranceRecords.Result Handle( GetInsuranceRecords.Command request )
		{
			return new GetInsuranceRecords.Result
			{
				Rows = _databaseService.GetInsuranceRecords( request.Parameters ),
			};
		}

		public GetClinicAccounts.Response Handle( GetClinicAccounts.Request request )
		{
			return new GetClinicAccounts.Response
			{
				Items = _databaseService.GetClinicAccounts()
			};
		}

		public GetDetailedClinics.Response Handle( GetDetailedClinics.Request request )
		{
			// The as cast yields null Items whenever the service returns something other than a
			// List<Model.Orm.ClinicV2>.
			return new GetDetailedClinics.Response
			{
				Items = _databaseService.GetDetailedClinics( request.ClinicId ) as List<Model.Orm.ClinicV2>,
			};
		}

		public RevokeJournalConsent.Result Handle( RevokeJournalConsent.Command command )
		{
			var result = new RevokeJournalConsent.Result();

			_databaseService.RegisterDataAccessRevoked( command.Parameters );
			return result;
		}

		/// <summary>
		/// Delegates to CheckPatientHandler with this call's database service and SOAP client. The
		/// client exists only when ProcessCommand saw an SioRequest.
		/// </summary>
		public CheckPatient.Result Handle( Request request )
		{
			_ = new CheckPatient.Result();
			CheckPatientHandler checkPatientHandler = new( _databaseService, _soapClient );
			return checkPatientHandler.Handle( request );
		}

		public GetPatientRevenue.Response Handle( GetPatientRevenue.Request request )
		{
			return new GetPatientRevenue.Response
			{
				Items = _databaseService.GetPatientRevenue( request.Year )
			};
		}

		public GetPatientsBookings.Response Handle( GetPatientsBookings.Request request )
		{
			return new GetPatientsBookings.Response
			{
				Items = _databaseService.GetPatientsActiveBookings( request.FromDate, request.ToDate )
			};
		}

		public Commands.Optin.GetOptinClinics.Result Handle( Commands.Optin.GetOptinClinics.Request request )
		{
			return new Commands.Optin.GetOptinClinics.Result
			{
				Clinics = _databaseService.GetOptinClinics(),
			};
		}

		public RegisterSettlementCqrs.Result Handle( RegisterSettlementCqrs.Request request )
		{
			var result = new RegisterSettlementCqrs.Result();
			Settlement settlement = _databaseService.RegisterSettlement( request.SettlementContent, request.ClinicId );
			// Stamps the database id from the request onto the settlement before it is converted
			// to a DTO.
			settlement.DatabaseId = request.RallavikDatabaseID;

			result.Settlement = settlement.ToSettlementDto();

			return result;
		}

		public ViewSettlementCqrs.Result Handle( ViewSettlementCqrs.Request request )
		{
			var result = new ViewSettlementCqrs.Result();
			Settlement settlement = _databaseService.ViewSettlement( request.Id, request.ClinicId );
			settlement.DatabaseId = request.RallavikDatabaseID;
			// IsProcessed is derived from Status: any status other than NotProcessed counts as
			// processed.
			settlement.IsProcessed = settlement.Status != SettlementStatus.NotProcessed;

			result.Settlement = settlement.ToSettlementDto();

			return result;
		}

		public GetTreatedBookings.Result Handle( GetTreatedBookings.Request request )
		{
			return new GetTreatedBookings.Result()
			{
				Results = _databaseService.GetBookingSearchResults( request.Criteria )
			};
		}

		public GetRallavikCustomerInvoice.Response Handle( GetRallavikCustomerInvoice.Request request )
		{
			return new GetRallavikCustomerInvoice.Response
			{
				Invoice = _databaseService.GetSpecificRallavikCustomerInvoice( request.InvoiceId )
			};
		}

		/// <summary>
		/// Lists today's bookings near the current time for patients born on the given date, using
		/// a raw Dapper query. The connection is disposed when the method returns.
		/// </summary>
		public TodaysPatientAppointmentsByDateOfBirth.Response Handle( TodaysPatientAppointmentsByDateOfBirth.Request request )
		{
			TodaysPatientAppointmentsByDateOfBirth.Response response = new();
			using SqlConnection connection = new( _databaseService.ConnectionString.ToString() );
			// Only the date part is kept, so a time component in the request cannot cause a
			// mismatch against BirthDate.
			DateTime d = request.DateOfBirth.Date;

			// The window runs from 30 minutes before to 30 minutes after the database server's
			// clock. At 10:00 it covers bookings starting 09:30–10:30. Bookings never marked
			// arrived, or marked arrived less than 35 minutes ago, stay in. ClinicOnlineId joins
			// the business id and the database's own id, for example "<businessId>-<databaseId>".
			// Columns map to Appointment properties by their aliases.
			response.PatientAppointments = connection.Query<Appointment>(
				@"
DECLARE @RallavikDatabaseId uniqueidentifier = (SELECT TOP 1 DatabaseID FROM Application);

DECLARE @HalfHourPriorNow datetime2(0) = DATEADD(MINUTE, -30, GETDATE());
DECLARE @HalfHourAfterNow datetime2(0) =  DATEADD(MINUTE, 60, @HalfHourPriorNow);

SELECT ma.DisplayedPersonalNo AS PatientSsn
     , Booking.BookingId
     , CONCAT(Booking.Business_ID, '-', @RallavikDatabaseId) AS ClinicOnlineId
     , Booking.Start AS BookingStart
     , Booking.Description
	 , BookingModel.BookingModelName AS TreatmentName
     , Booking.PatientHasArrived AS PatientArrivedAt
	 , bma.CompanyName AS ClinicName
  FROM Booking 
	   JOIN MainActor ma ON ma.ActorID = Booking.Actor_ID
	    AND ma.BirthDate = @BirthDate
	   LEFT JOIN BookingModel ON BookingModel.BookingModelID = Booking.BookingModel_ID
	   JOIN MainActor bma ON bma.ActorID = Booking.Business_ID
 WHERE Booking.Start BETWEEN @HalfHourPriorNow AND @HalfHourAfterNow
   AND Booking.Status = 1
   AND ISNULL(DATEDIFF(n, Booking.PatientHasArrived, GETDATE()), 0) < 35 
 ORDER BY Booking.Start", new { BirthDate = d } ).ToList();

			return response;
		}

		#endregion

		/// <summary>
		/// Set connection strings for database services
		/// </summary>
		/// <param name="databaseServices">Enumeration of database services</param>
		public static void SetRallavikDatabaseServices( IEnumerable<IRallavikDatabaseService> databaseServices )
		{
			// The whole dictionary is replaced under the lock, so readers see either the old set
			// or the new one. ToDictionary throws on a null id (.Value) or on duplicate ids.
			lock ( Lock )
			{
				_rallavikDatabaseServices = databaseServices.ToDictionary( x => x.RallavikDatabaseID.Value );
			}

			// Culture is resolved only once, on the first call with at least one service. Later
			// calls with other databases keep it.
			if ( _rallavikDatabaseServices.Count > 0 && Culture == null )
			{
				// Reads the culture through the first registered service whose connection string
				// is non-null.
				DatabaseCompatibilityDAC dbCompatibility = new( _rallavikDatabaseServices.FirstOrDefault( x => x.Value.ConnectionString != null ).Value.ConnectionString );
				Culture = dbCompatibility.GetDatabaseCulture();
			}
		}
	}
}
