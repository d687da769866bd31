// CreateStatisticalVisit of TandenFacade: OPUS.Crypto (its internal Convert) is part of the same assembly, so under
// the `using OPUS.Crypto;` of TandenFacade.V3.LookupsAndCertificates.cs (kept there for Blowfish) the method's Convert
// calls would be ambiguous; this piece imports System without OPUS.Crypto.
using System;
using System.DirectoryServices;
using System.Data;
using System.Xml;
using log4net;
using OPUS.General;
using System.Windows.Forms;
using System.Data.SqlClient;
using System.Collections.Generic;
using System.Security.Cryptography.X509Certificates;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using OPUS.Main;
using System.Linq;
using System.Web.Services.Protocols;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public int CreateStatisticalVisit(int patinetID, int rid, string clinicID, int teethCount, int untreatedTeethCount, string cause)
        {
            // The number of visits created, one for each treatment date, and 0 when the patient
            // has no unhandled treatments for this rid.
            int visitsCount = 0;
            StatisticalFetcher statFetcher = new StatisticalFetcher();
            DataTable dt = statFetcher.GetUnhandledTreatments(patinetID, rid);
            if (dt.Rows.Count == 0) return visitsCount;

            // Each row's visit date is BehDato, or Dato when BehDato is null, cut to the day by a
            // round trip through the short-date string, and rows with neither date are left out;
            // the dates then pass through Distinct on their q wrapper and come back as the list of
            // visit dates.
            var visists = (from names in dt.AsEnumerable()
                           where !(names.IsNull("BehDato") && names.IsNull("Dato"))
                           select new q<DateTime>(
                              names.IsNull("BehDato")
                              ? Convert.ToDateTime(names.Field<DateTime>("Dato").ToShortDateString())
                              : Convert.ToDateTime(names.Field<DateTime>("BehDato").ToShortDateString()
                              ))).Distinct().Select(x => x.date).ToList();

            foreach (DateTime item in visists)
            {
                visitsCount++;
                StatisticalModifier statModifier = new StatisticalModifier();
                // A new statistical visit is created for each date with the same patient, clinic,
                // tooth counts and cause, and its ID links the matching treatments below.
                int statVisitID = statModifier.CreateSeStatisticalVisit(patinetID, clinicID, teethCount, untreatedTeethCount, item, cause);

                // Every row is checked again for each visit: a row whose BehDato, or else Dato,
                // gives the same short-date string as the visit is attached to it through its
                // SeStatisticalVisitTreatmentsID, and a row with neither date compares as an empty
                // string and matches no visit.
                foreach (DataRow dr in dt.Rows)
                {
                    string dateBeh = "";
                    if (dr["BehDato"] != System.DBNull.Value)
                        dateBeh = Convert.ToDateTime(dr["BehDato"]).ToShortDateString();
                    else if(dr["Dato"] != System.DBNull.Value)
                        dateBeh = Convert.ToDateTime(dr["Dato"]).ToShortDateString();

                     if (dateBeh == item.ToShortDateString())
                        statModifier.UpdateSeStatisticalVisitTreatment(int.Parse(dr["SeStatisticalVisitTreatmentsID"].ToString()), statVisitID);
                }
            }
            return visitsCount;
        }
    }
}
