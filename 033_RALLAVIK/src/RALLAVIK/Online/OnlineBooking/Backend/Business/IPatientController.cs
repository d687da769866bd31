/*
 * Declares the patient contract: lookups by personal identification, by id or from a Patient
 * value, a check that a patient exists and one for a child's personal number, and searches. It
 * also covers creating a patient for a clinic and clinician, two kinds of update, a patient's
 * children and a guardian's patients, and granting or removing a guardian's access to a patient.
 */
using BELSAVEL.DesktopApplication;
using Dapper;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Helpers;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Data;
using System.Linq.Expressions;
using System.Linq;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The PatientController members the services call.
    /// </summary>
    public interface IPatientController
    {
        CheckPatientResponse CheckPatientExists(PersonalIdentification personalNo);
        DataSet GetPatientDataNO(Patient patient);
        Patient GetPatient(PersonalIdentification identification);
        /// <summary>
        /// Returns int?, so a lookup that finds no patient can answer null rather than a sentinel
        /// id.
        /// </summary>
        int? GetPatientId(PersonalIdentification identification);
        Patient GetPatientNO(PersonalIdentification identification);
        List<Patient> SearchPatients(PersonalIdentification patientSsn);
        bool CheckIfChild(string personalNumber);
        Patient GetPatientByID(int patientID);
        void UpdatePatientNoTransaction(Patient patient);
        void UpdatePatientRegistryCard(Patient patient);
        Patient GetPatient(Patient patient);
        Patient[] GetPatientChildren(PersonalIdentification identification);
        /// <summary>
        /// createCustomerNumber defaults to false, like the same optional parameter of the booking
        /// contract's CreateBooking.
        /// </summary>
        Patient CreatePatient(int clinicID, int clinicianID, Patient patient, bool createCustomerNumber = false);
        IEnumerable<Patient> GetGuardianPatients(PersonalIdentification personalNo);
        bool SetGuardianAccess(PersonalIdentification guardianSSN, PersonalIdentification patientSSN, bool hasAccess);
    }
}
