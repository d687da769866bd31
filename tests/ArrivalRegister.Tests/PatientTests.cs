using System.Data;
using OPUS.Global;
using Xunit;

namespace ArrivalRegister.Tests
{
    public class PatientTests
    {
        // The active patient as the patient fetcher gives it: its row, and its guardians as child rows
        // under the relation "Guardian".
        private static OPUS.Data.Main.Patient ActivePatient(object economicResponsibleId, params int[] guardianOneIds)
        {
            DataSet ds = new DataSet();
            DataTable patient = ds.Tables.Add("Patient");
            patient.Columns.Add("ActorID", typeof(int));
            patient.Columns.Add("ActorType", typeof(int));
            patient.Columns.Add("EconomicResp_ID", typeof(int));
            DataTable guardian = ds.Tables.Add("Guardian");
            guardian.Columns.Add("ActorID", typeof(int));
            guardian.Columns.Add("Patient_ID", typeof(int));
            guardian.Columns.Add("GuardianType", typeof(int));
            ds.Relations.Add("Guardian", patient.Columns["ActorID"], guardian.Columns["Patient_ID"]);

            DataRow row = patient.Rows.Add(40, 1, economicResponsibleId);
            foreach (int id in guardianOneIds)
            {
                guardian.Rows.Add(id, 40, (int)OPUS.Main.eGuardianType.One);
            }
            return new OPUS.Data.Main.Patient(row);
        }

        // rptPatientInfo prints which guardian pays: none (0) for a patient whose economic responsible is
        // not registered, also when the patient has no second guardian.
        [Fact]
        public void ForesattEconomicNamesNoGuardianWhenNoEconomicResponsibleIsRegistered()
        {
            OpusGlobal global = OpusGlobal.Instance();
            CustomerHandler before = global.ActiveCustomerHandler;
            try
            {
                PatientHandler handler = new PatientHandler();
                handler.Data = ActivePatient(System.DBNull.Value, 7);
                global.ActiveCustomerHandler = handler;

                Assert.Equal(0, new OPUS.Rome.Service.Patient(true).ForesattEconomic);

                handler.Data = ActivePatient(7, 7);
                Assert.Equal(1, new OPUS.Rome.Service.Patient(true).ForesattEconomic);
            }
            finally
            {
                global.ActiveCustomerHandler = before;
            }
        }
    }
}
