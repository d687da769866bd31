/*
 * Picks the patient data-access class from the culture the database itself reports, compared after
 * lower-casing. fi-fi and sv-fi both give the Finnish class, while sv-se, nb-no and is-is each
 * give their own; any other culture throws NotImplementedException. The culture is queried through
 * a new DatabaseCompatibilityDAC on every call.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Data;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    public static class PatientDACFactory
    {
        public static PatientDAC GetPatientDAC(ConnectionString connection)
        {
            var dal = new DatabaseCompatibilityDAC(connection);
            var culture = dal.GetDatabaseCulture();

            switch (culture.ToLowerInvariant())
            {
                case "fi-fi":
                    return new FinnishPatientDAC(connection);


                case "sv-fi":
                    return new FinnishPatientDAC(connection);

                case "sv-se":
                    return new SwedishPatientDAC(connection);

                case "nb-no":
                    return new NorwegianPatientDAC(connection);

                case "is-is":
                    return new IcelandicPatientDac(connection);
                default:
                    throw new NotImplementedException();
            }
        }
    }
}
