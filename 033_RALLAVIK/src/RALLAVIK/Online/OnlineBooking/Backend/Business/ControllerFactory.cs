/*
 * Creates controllers bound to a connection string. Four interfaces are resolved through a static
 * type map that the static constructor fills with defaults, and Register can replace any entry.
 * The patient, free booking, booking and period controllers are constructed directly, without the
 * map.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public sealed class ControllerFactory
    {
        /// <summary>
        /// Maps each contract interface to the concrete type to instantiate. It is static, so it is
        /// shared by every factory instance.
        /// </summary>
        private static readonly IDictionary<Type, Type> _Register;

        static ControllerFactory()
        {
            _Register = new Dictionary<Type, Type>();
            Register<IDatabaseController, DatabaseController>();
            Register<IClinicianController, ClinicianController>();
            Register<IClinicController, ClinicController>();
            Register<ITreatmentController, TreatmentController>();
        }

        /// <summary>
        /// A later registration for the same contract replaces the earlier one. Calling Register
        /// after the static constructor therefore overrides a default for all factory instances.
        /// </summary>
        public static void Register<TContract, TType>()
        {
            if (_Register.ContainsKey(typeof(TContract)))
            {
                _Register.Remove(typeof(TContract));
            }
            _Register.Add(typeof(TContract), typeof(TType));
        }

        public PatientController CreatePatientController(ConnectionString connectionString)
        {
            return new PatientController(connectionString);
        }

        public IClinicController CreateClinicController(ConnectionString connectionString)
        {
            return CreateInstance<IClinicController>(connectionString);
        }

        public IClinicianController CreateClinicianController(ConnectionString connectionString)
        {
            return CreateInstance<IClinicianController>(connectionString);
        }

        public ITreatmentController CreateTreatmentController(ConnectionString connectionString)
        {
            return CreateInstance<ITreatmentController>(connectionString);
        }

        public FreeBookingController CreateFreeBookingController(ConnectionString connectionString)
        {
            return new FreeBookingController(connectionString);
        }

        public BookingController CreateBookingController(ConnectionString connectionString)
        {
            return new BookingController(connectionString);
        }

        public PeriodController CreatePeriodController(ConnectionString connectionString)
        {
            return new PeriodController(connectionString);
        }

        public ISettingsController CreateSettingsController()
        {
            // No arguments are passed, so the registered type needs a parameterless constructor.
            // ISettingsController is not among the defaults, so it must be registered first, or
            // the dictionary lookup throws KeyNotFoundException.
            return CreateInstance<ISettingsController>();
        }

        public IDatabaseController CreateDataProviderController(ConnectionString connectionString)
        {
            return CreateInstance<IDatabaseController>(connectionString);
        }

        /// <summary>
        /// Activator picks the constructor that matches args, which here is a single
        /// ConnectionString. The cast throws if the registered type does not implement TOut.
        /// </summary>
        private static TOut CreateInstance<TOut>(params object[] args)
        {
            return (TOut)Activator.CreateInstance(_Register[typeof(TOut)], args);
        }
    }
}
