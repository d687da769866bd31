/*
 * Reads, adds, updates and deletes social insurance office patient records. Each method opens a
 * new SqlConnection, wraps it in an ORMDbContext, gets a patient repository from RepositoryFactory
 * and makes exactly one repository call. Every operation therefore has its own connection and
 * context, and only the connection string is shared between calls. Arguments are handed to the
 * repository unchanged.
 */
using System;
using System.Data.SqlClient;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Services
{
    public class SocialInsuranceOfficePatientService : ISocialInsuranceOfficePatientService
    {
        private readonly ConnectionString _connectionString;

        public SocialInsuranceOfficePatientService(ConnectionString connectionString)
        {
            // A null connection string is rejected at construction, so none of the methods below
            // need to check the field.
            _connectionString = connectionString ?? throw new ArgumentNullException(nameof(connectionString));
        }

        public SocialInsuranceOfficePatient GetSioPatientById(int id)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                return RepositoryFactory.CreateSocialInsuranceOfficePatientRepository(dbContext).FindById(id);
            }
        }

        /// <summary>
        /// Add, Update and Delete each run in a context of their own, so calling two of them in a
        /// row does not share a connection or a context between them.
        /// </summary>
        public void AddNewSioPatient(SocialInsuranceOfficePatient newSioPatient)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                RepositoryFactory.CreateSocialInsuranceOfficePatientRepository(dbContext).Add(newSioPatient);
            }
        }

        public void UpdateSioPatient(SocialInsuranceOfficePatient sioPatient)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                RepositoryFactory.CreateSocialInsuranceOfficePatientRepository(dbContext).Update(sioPatient);
            }
        }

        public void DeleteSioPatient(SocialInsuranceOfficePatient sioPatient)
        {
            using (var sqlConnection = new SqlConnection(_connectionString.ToString()))
            using (var dbContext = new ORMDbContext(sqlConnection))
            {
                RepositoryFactory.CreateSocialInsuranceOfficePatientRepository(dbContext).Delete(sioPatient);
            }
        }
    }
}
