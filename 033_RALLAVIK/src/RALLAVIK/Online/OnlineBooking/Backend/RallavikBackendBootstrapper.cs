/*
 * Configures Dapper.FluentMap and Dommel for the backend. Start registers the entity maps, enables
 * Dommel support for them, and installs a custom SQL builder for SqlConnection along with custom
 * key and property resolvers. These settings are static, process-wide state, so Start has to run
 * before any Dommel query that depends on them.
 */
using System.Data.SqlClient;
using Dapper.FluentMap;
using Dapper.FluentMap.Dommel;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings;
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Model.Orm;
using Dommel;
using Rallavik.Online.Infrastructure.ORM.Dapper.Dommel.FluentMappings;
using Rallavik.Online.Infrastructure.ORM.Dapper.SqlBuilders;

namespace Rallavik.Online.OnlineBooking.Backend
{
    public static class RallavikBackendBootstrapper
    {
        public static void Start()
        {
            FluentMapper.Initialize(config =>
            {
                config.AddMap(new CertificateMap());
                config.AddMap(new SocialInsuranceOfficePatientMap());
                config.AddMap(new BookingNotificationMap());
                config.AddMap(new ClinicV2Map());
                config.AddMap(new ClinicianV2Map());
                config.AddMap(new PatientMap());
                config.AddMap(new ApplicationMap());
                config.AddMap(new DbGenerateMap());

                config.ForDommel();
            });

            // Tells Dommel to create SQL Server queries for any SqlConnection instances.
            DommelMapper.AddSqlBuilder(typeof(SqlConnection), new CustomSqlServerSqlBuilder());

            // Custom resolvers replace Dommel's defaults for choosing key properties and mapped
            // properties.
            DommelMapper.SetKeyPropertyResolver(new CustomDommelKeyPropertyResolver());
            DommelMapper.SetPropertyResolver(new CustomDommelPropertyResolver());
        }
    }
}
