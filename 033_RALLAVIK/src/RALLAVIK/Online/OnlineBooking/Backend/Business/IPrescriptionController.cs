/*
 * Declares one query: the Prescription entries for a patient's personal identification, returned
 * as an IEnumerable, with no date or status filter in the signature.
 */
using BELSAVEL.DesktopApplication;
using Dapper.FluentMap;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model.Prescription;
using Rallavik.Online.OnlineBooking.Model;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The PrescriptionController members the services call.
    /// </summary>
    public interface IPrescriptionController
    {
        IEnumerable<Prescription> GetPatientPrescriptions(PersonalIdentification personalNumber);
    }
}
