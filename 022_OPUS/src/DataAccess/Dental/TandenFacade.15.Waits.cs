// Members moved unchanged out of TandenFacade.15.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.Security.Cryptography.X509Certificates;
using System.Web.Services.Protocols;
using System.Xml;
using System.Security.Cryptography;
using System.Text.RegularExpressions;
using System.Runtime.Caching;
using OPUS.DataAccess.Dental.TandenV5;
using OPUS.Main;
using OPUS.General;
using OPUS.Crypto;
using System.Net.Security;
using System.Data.SqlClient;
using System.Data;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        /// <summary>
        /// Checks every patient row and merges the returned DataSets into one. Any error on a row
        /// is swallowed, so that patient is simply missing from the result and no error is
        /// reported. The patient ID column must hold a boxed int, otherwise the cast fails and the
        /// row is skipped.
        /// </summary>
        public DataSet TandenCheckPatients_V5(string strUserSSN, int businessID, string orgNo, DataSet ds, string tableName,
            string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            int patientActorID;
            string country;
            string displayedPersonalNo;
            string euCertificateNo;
            string passportNo;
            ItemChoiceType readonlyIdentityType;
            string readonlyIdentity;
            DataSet ret_ds;

            DataSet ds_return = new DataSet();
            foreach (DataRow row in ds.Tables[tableName].Rows)
            {
                try
                {
                    patientActorID = (int)row[columnNamePatientActorID];
                    country = row[columnNameCountry].ToString();
                    displayedPersonalNo = row[columnNameDisplayedPersonalNo].ToString();
                    euCertificateNo = row[columnNameEuCertificate].ToString();
                    passportNo = row[columnNamePassportNo].ToString();
                    readonlyIdentityType = ItemChoiceType.socialsecuritynumber;
                    readonlyIdentity = GetPatientIdentity_V5(patientActorID, ref readonlyIdentityType, country, displayedPersonalNo, euCertificateNo, passportNo);
                    // alwaysCheck is passed as false, so the batch check depends on the
                    // checked-status rule in TandenCheckPatient_V5.
                    ret_ds = TandenCheckPatient_V5(strUserSSN, businessID, patientActorID, readonlyIdentity, readonlyIdentityType, orgNo, false);

                    ds_return.Merge(ret_ds);
                }
                catch (Exception)
                    {}
            }
            return ds_return;
        }
    }
}
