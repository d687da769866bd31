using System;
using System.Collections.Generic;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Features;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public sealed class RepositoryFactory
    {
        /// <summary>
        /// Maps each repository interface to its concrete class. It is filled once by the static
        /// constructor and read by CreateInstance. It is a plain Dictionary with no locking, so a
        /// Register call made while another thread creates a repository is not synchronised.
        /// </summary>
        static readonly IDictionary<System.Type, System.Type> _register;

        /// <summary>
        /// Runs once, before the first use of any member of this class. Every CreateXxx method that
        /// goes through CreateInstance depends on its contract having been registered here. An
        /// unregistered contract makes the dictionary lookup throw KeyNotFoundException.
        /// </summary>
        static RepositoryFactory()
        {
            // Register repository implementations
            _register = new Dictionary<Type, Type>();

            // Health declaration repository
            Register<IHealthDeclarationRepository, HealthDeclarationRepository>();

            // Health system property repository
            Register<IHealthPropertyRepository, HealthPropertyRepository>();

            // Health system field repository
            Register<IHealthFieldRepository, HealthFieldRepository>();
            
            Register<IUseOfMedicamentRepository, UseOfMedicamentRepository>();
            
            // Invoice repository
            Register<IInvoiceRepository, InvoiceRepository>();

            Register<IInvoiceExportBatchRepository, InvoiceExportBatchRepository>();
            
            Register<IInvoiceExportRepository, InvoiceExportRepository>();
            
            Register<ICustomerInvoiceDataRepository, CustomerInvoiceDataRepository>();

            Register<IBusinessInvoiceDataRepository, BusinessInvoiceDataRepository>();
            
            Register<IJournalRecordRepository, JournalRecordRepository>();
            
            // Cost estimate repository
            Register<ICostEstimateRepository, CostEstimateRepository>();

            Register<IReferralsRepository, ReferralsRepository>();

            Register<IPatientRepository, PatientRepository>();

            Register<IGuardianRepository, GuardianRepository>();

            Register<ISmsLoginOptionsRepository, SmsLoginOptionsRepository>();

            Register<IToothStatusRepository, ToothStatusRepository>();

            Register<IPaymentRepository, PaymentRepository>();

            Register<ISMSRepository, SMSRepository>();

            Register<INTHFInsuranceRepository,NTHFInsuranceRepository>();

            Register<IInsuranceCompanyRepository, InsuranceCompanyRepository>();

            Register<INTHFRecordRepository,NTHFRecordRepository>();

            Register<IClinicV2Repository, ClinicV2Repository>();

            Register<IClinicianV2Repository, ClinicianV2Repository>();

            Register<IClinicApiPermissionRepository, ClinicApiPermissionRepository>();

            Register<ICertificateRepository, CertificateRepository>();

            Register<ISocialInsuranceOfficePatientRepository, SocialInsuranceOfficePatientRepository>();

            // BookingNotification repository
            Register<IBookingNotificationRepository, BookingNotificationRepository>();
            
            // Orm Repositories
            Register<IPatientOrmRepository,PatientOrmRepository>();
            
            // Database information repository
            Register<IDatabaseInformationRepository, DatabaseInformationRepository>();
            
            // Booking list repository
            Register<IBookingListRepository, BookingListRepository>();
            
            // Settlement repository
            Register<ISettlementRepository, SettlementRepository>();

            // Appointment books repository
            Register<IAppointmentBookRepository, AppointmentBookRepository>();
            
            Register<IArrivalRegistrationRepository,ArrivalRegistrationRepository>();

            Register<IPayExSmsRepository, PayExSmsRepository>();
        }
        /// <summary>
        /// A later registration for the same contract replaces the earlier one rather than throwing
        /// on the duplicate key. This lets a caller swap the implementation after the static
        /// constructor has run. TType is not constrained to implement TContract, so a mismatch only
        /// shows up as an InvalidCastException when CreateInstance casts.
        /// </summary>
        public static void Register<TContract, TType>()
        {
            if (_register.ContainsKey(typeof(TContract)))
                _register.Remove(typeof(TContract));
            _register.Add(typeof(TContract), typeof(TType));
        }

        /// <summary>
        /// Activator picks a public constructor whose parameters match the runtime types of args.
        /// Each registered class therefore needs a constructor accepting the context type passed by
        /// its Create method, or MissingMethodException is thrown. A null argument gives Activator
        /// no type to match on, so overload choice can become ambiguous.
        /// </summary>
        static T CreateInstance<T>(params object[] args)
        {
            return (T)Activator.CreateInstance(_register[typeof(T)], args);
        }

        public static IHealthDeclarationRepository CreateHealthRepository(IDbContext context)
        {
            return CreateInstance<IHealthDeclarationRepository>(context);
        }

        public static IHealthFieldRepository CreateFieldRepository(IDbContext context)
        {
            return CreateInstance<IHealthFieldRepository>(context);
        }

        public static IHealthPropertyRepository CreateHealthPropertyRepository(IDbContext context)
        {
            return CreateInstance<IHealthPropertyRepository>(context);
        }

        public static IUseOfMedicamentRepository CreateMedicamentUseRepository(IDbContext context)
        {
            return CreateInstance<IUseOfMedicamentRepository>(context);
        }
        
        public static IInvoiceRepository CreateInvoiceRepository(IDbContext context)
        {
            return CreateInstance<IInvoiceRepository>(context);
        }
        
        public static IInvoiceExportBatchRepository CreateInvoiceExportBatchRepository(IDbContext context)
        {
            return CreateInstance<IInvoiceExportBatchRepository>(context);
        }
        
        public static IInvoiceExportRepository CreateInvoiceExportRepository(IDbContext context)
        {
            return CreateInstance<IInvoiceExportRepository>(context);
        }
        
        public static ICustomerInvoiceDataRepository CreateCustomerInvoiceDataRepository(IDbContext context)
        {
            return CreateInstance<ICustomerInvoiceDataRepository>(context);
        }
        
        public static IBusinessInvoiceDataRepository CreateBusinessInvoiceDataRepository(IDbContext context)
        {
            return CreateInstance<IBusinessInvoiceDataRepository>(context);
        }
        
            public static ICertificateRepository CreateCertificateRepository(IDbContext context)
            {
                return CreateInstance<ICertificateRepository>(context);
            }

            /// <summary>
            /// Takes an IORMDbContext, so the registered class must have a constructor accepting
            /// that context type rather than IDbContext.
            /// </summary>
            public static ISocialInsuranceOfficePatientRepository CreateSocialInsuranceOfficePatientRepository(IORMDbContext context)
            {
                return CreateInstance<ISocialInsuranceOfficePatientRepository>(context);
            }

            internal static IJournalRecordRepository CreateJournalPrintoutRepository(IDbContext context)
        {
            return CreateInstance<IJournalRecordRepository>(context);
        }
        
        internal static ICostEstimateRepository CreateCostEstimateRepository(IDbContext context)
        {
            return CreateInstance<ICostEstimateRepository>(context);
        }

        internal static IGuardianRepository CreateGuardianRepository(IDbContext context)
        {
            return CreateInstance<IGuardianRepository>(context);
        }

        internal static IPatientRepository CreatePatientRepository(IDbContext context)
        {
            return CreateInstance<IPatientRepository>(context);
        }

        internal static IReferralsRepository CreateReferralsRepository(IDbContext context)
        {
            return CreateInstance<IReferralsRepository>(context);
        }

        internal static IToothStatusRepository CreateToothStatusRepository(IDbContext context)
        {
            return CreateInstance<IToothStatusRepository>(context);
        }

        internal static ISmsLoginOptionsRepository CreateLoginOptionsRepository(IDbContext context)
        {
            return CreateInstance<ISmsLoginOptionsRepository>(context);
        }

        internal static IPaymentRepository CreatePaymentRepository(IDbContext context)
        {
            return CreateInstance<IPaymentRepository>(context);
        }
        
        internal static ISMSRepository CreateSMSRepository(IDbContext context)
        {
            return CreateInstance<ISMSRepository>(context);
        }
        
        internal static INTHFInsuranceRepository CreateNTHFInsuranceRepository(IDbContext context)
        {
            return CreateInstance<INTHFInsuranceRepository>(context);
        }

        internal static IInsuranceCompanyRepository CreateInsuranceCompanyRepository(IDbContext context)
        {
            return CreateInstance<IInsuranceCompanyRepository>(context);
        }
        
        internal static INTHFRecordRepository CreateNTHFRecordRepository(IDbContext context)
        {
            return CreateInstance<INTHFRecordRepository>(context);
        }

        public static IClinicV2Repository CreateClinicV2Repository(IORMDbContext context)
        {
            return CreateInstance<IClinicV2Repository>(context);
        }

        internal static IClinicianV2Repository CreateClinicianRepository(IORMDbContext context)
        {
            return CreateInstance<IClinicianV2Repository>(context);    
        }

        /// <summary>
        /// This overload differs from the IDbContext CreatePatientRepository only by parameter
        /// type. A caller holding an ORMDbContext gets the ORM repository, while one holding an
        /// IDbContext gets IPatientRepository.
        /// </summary>
        internal static IPatientOrmRepository CreatePatientRepository(ORMDbContext context)
        {
            return CreateInstance<IPatientOrmRepository>(context);
        }

        internal static IDatabaseInformationRepository CreateDatabaseInformationRepository(DbContext context)
        {
            return CreateInstance<IDatabaseInformationRepository>(context);
        }

        /// <summary>
        /// Bypasses the registry, so Register cannot replace these classes. Only the exact string
        /// "fi" selects the Finnish variant. Any other value, including null or a region form such
        /// as "fi-FI", falls through to the general repository.
        /// </summary>
        internal static IPrescriptionRepository CreatePrescriptionRepository(IDbContext context, string culture)
        {
            if (culture == "fi")
                return new FinnishPrescriptionRepository(context);
            else
                return new PrescriptionRepository(context);            
        }
        
        internal static IClinicApiPermissionRepository CreateClinicApiPermissionRepository(IDbContext context)
        {
            return CreateInstance<IClinicApiPermissionRepository>(context);
        }

        /// <summary>
        /// Also bypasses the registry. Only the exact culture names "sv-SE" and "nb-NO" are
        /// supported. Anything else, including null, throws NotImplementedException.
        /// </summary>
        public static IBookingRepository CreateBookingRepository(IDbContext context, string culture)
        {
            switch(culture)
            {
                case "sv-SE":
                    return new SwedishBookingRepository(context);
                case "nb-NO":
                    return new NorwegianBookingRepository(context);
                default:
                    throw new NotImplementedException();
            }
        }

        /// <summary>
        /// Creates a new instance of the repository for booking notifications.
        /// </summary>
        public static IBookingNotificationRepository CreateBookingNotificationRepository(IORMDbContext context)
        {
            return CreateInstance<IBookingNotificationRepository>(context);
        }
        
        internal static IBookingListRepository CreateBookingListRepository(IDbContext context)
        {
            return CreateInstance<IBookingListRepository>(context);
        }
        
        public static ISettlementRepository CreateSettlementRepository(IORMDbContext context)
        {
            return CreateInstance<ISettlementRepository>(context);
        }
        
        public static IAppointmentBookRepository CreateAppointmentBookRepository(IDbContext context)
        {
            return CreateInstance<IAppointmentBookRepository>(context);
        }

        internal static IPayExSmsRepository CreatePayExSmsRepository(IDbContext context)
        {
            return CreateInstance<IPayExSmsRepository>(context);
        }
    }
}
