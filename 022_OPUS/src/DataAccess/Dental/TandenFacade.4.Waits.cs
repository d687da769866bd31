// Members moved unchanged out of TandenFacade.4.cs (s5-tanC): they wait for names or members that stand nowhere yet; the csproj line names what.
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.DataAccess.Dental.TandenV8;
    using Tanden = OPUS.DataAccess.Dental;
    using Database = OPUS.DataAccess.Dental;
    using Main = OPUS.Main;

namespace OPUS.DataAccess.Dental
{
    public partial class TandenFacade : Base
    {
        public DataSet TandenCheckPatient_V8(string strUserSSN, int businessID, string clinicID, string orgNo, int patientActorID, string displayedPersonalNo, string country, string euCetrificate, string passportNumber, bool override24)
        {
            ItemChoiceType1 identityType1 = ItemChoiceType1.socialsecuritynumber;
            ForeignIdentityType foreignIdentityType = new ForeignIdentityType();

            string identity = GetPatientIdentity_V8(patientActorID, ref identityType1, ref  foreignIdentityType, country, displayedPersonalNo, euCetrificate, passportNumber);

            return TandenCheckPatient_V8(strUserSSN, businessID, clinicID, patientActorID, identity, foreignIdentityType, identityType1, orgNo, override24);
        }

        public DataSet TandenCheckPatients_V8(string strUserSSN, int businessID, string clinicID, string orgNo, DataSet ds, string tableName, string columnNamePatientActorID, string columnNameCountry, string columnNameDisplayedPersonalNo, string columnNameEuCertificate, string columnNamePassportNo)
        {
            DataSet resultDataSet = new DataSet();

            // Each patient is checked on its own; any exception for a row is swallowed and that
            // patient is simply missing from the merged result.
            foreach (DataRow dr in ds.Tables[tableName].Rows)
            {
                try
                {
                    // The patient actor id column must hold an int; another type throws and that
                    // row is skipped.
                    int patientActorID = (int)dr[columnNamePatientActorID];
                    string country = dr[columnNameCountry].ToString();
                    string displayedPersonalNo = dr[columnNameDisplayedPersonalNo].ToString();
                    string euCertificate = dr[columnNameEuCertificate].ToString();
                    string passportNo = dr[columnNamePassportNo].ToString();


                    ItemChoiceType1 identityType1 = ItemChoiceType1.socialsecuritynumber;
                    ForeignIdentityType foreignIdentityType = new ForeignIdentityType();

                    string identity = GetPatientIdentity_V8(patientActorID, ref identityType1, ref foreignIdentityType, country, displayedPersonalNo, euCertificate, passportNo);

                    // The batch check always passes false for override24.
                    DataSet newResult = TandenCheckPatient_V8(strUserSSN, businessID, clinicID, patientActorID, identity, foreignIdentityType, identityType1, orgNo, false);

                    // Results from every patient are merged into one DataSet, so the tables
                    // returned per patient must have compatible schemas.
                    resultDataSet.Merge(newResult);
                }
                catch (Exception)
                {
                }
            }
            return resultDataSet;
        }
    }
}
