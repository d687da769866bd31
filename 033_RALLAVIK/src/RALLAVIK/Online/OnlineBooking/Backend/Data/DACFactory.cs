/*
 * Maps each data-access contract interface to a concrete class and builds instances by reflection,
 * passing the connection string as the only constructor argument. The static constructor registers
 * five default mappings. Register can replace any of them before a Create method asks for that
 * contract.
 */
using System;
using System.Collections.Generic;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    public sealed class DACFactory
    {
        private static readonly IDictionary<Type, Type> _register;

        static DACFactory()
        {
            _register = new Dictionary<Type, Type>();

            Register<IClinicDAC, ClinicDAC>();
            Register<IClinicianDAC, ClinicianDAC>();
            Register<ITreatmentDAC, TreatmentDAC>();
            Register<IRallavikDatabaseDAC, RallavikDatabaseDAC>();
            Register<IDatabaseCompatibilityDAC, DatabaseCompatibilityDAC>();
        }

        /// <summary>
        /// Removing an existing entry first lets a later call override a mapping instead of
        /// throwing on the duplicate key.
        /// </summary>
        public static void Register<TContract, TType>()
        {
            if (_register.ContainsKey(typeof(TContract)))
            {
                _register.Remove(typeof(TContract));
            }

            _register.Add(typeof(TContract), typeof(TType));
        }

        public static IClinicDAC CreateClinicDAC(ConnectionString connectionString)
        {
            return CreateInstance<IClinicDAC>(connectionString);
        }

        public static IClinicianDAC CreateClinicianDAC(ConnectionString connectionString)
        {
            return CreateInstance<IClinicianDAC>(connectionString);
        }

        public static ITreatmentDAC CreateTreatmentDAC(ConnectionString connectionString)
        {
            return CreateInstance<ITreatmentDAC>(connectionString);
        }

        public static IDatabaseCompatibilityDAC CreateDatabaseCompatibilityDAC(ConnectionString connectionString)
        {
            return CreateInstance<IDatabaseCompatibilityDAC>(connectionString);
        }

        /// <summary>
        /// An unregistered contract makes the dictionary lookup throw KeyNotFoundException. A
        /// registered type without a public constructor matching the arguments makes
        /// Activator.CreateInstance throw.
        /// </summary>
        private static T CreateInstance<T>(params object[] args)
        {
            return (T)Activator.CreateInstance(_register[typeof(T)], args);
        }

        internal static IRallavikDatabaseDAC CreateRallavikDatabaseDAC(ConnectionString connectionString)
        {
            return CreateInstance<IRallavikDatabaseDAC>(connectionString);
        }
    }
}
