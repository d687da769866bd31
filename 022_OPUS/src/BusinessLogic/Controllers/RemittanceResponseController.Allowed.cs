// For 006's ctrlRemittanceResponse offers only these kinds in its status list: the kinds of response a patient may be sent.
// Before a final (complete) response the referral is answered completely or preliminarily; once a final one is sent, only a
// supplement to it. The responses counted are the patient's sent ones (not drafts, cancelled or deleted ones), apart from
// the one of the journal record being edited.
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Enums;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class RemittanceResponseController
    {
        public IList<RemittanceResponseType> AllowedRemittanceResponseTypes(int patientId, int record_Id = -1)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@Customer_ID", patientId), new SqlParameter("@Record_ID", record_Id) };
            var ds = DA.DatabaseFactory.ExecuteDataSet(
                "SELECT * FROM MessageCentral WHERE MessageType IN ('REMITTANCE_RESPONSE', 'RemittanceResponse_KI') AND MessageDirection = 'O' " +
                "AND Customer_ID = @Customer_ID AND (Record_ID IS NULL OR Record_ID <> @Record_ID)", null, parameters);
            return AllowedRemittanceResponseTypes(new Adapters.RemittanceResponseAdapter().ToBusiness(ds));
        }

        public static IList<RemittanceResponseType> AllowedRemittanceResponseTypes(IEnumerable<RemittanceResponse> sentResponses)
        {
            foreach (RemittanceResponse response in sentResponses)
            {
                // The response window stores its drafts as CreatedStu and its cancelled responses as CancellationSent.
                if (response.Status == RemittanceResponseStatusEnum.CANCELLED || response.Status == RemittanceResponseStatusEnum.DeletedByPatient
                    || response.Status == RemittanceResponseStatusEnum.CREATED_NOT_SEND || response.Status == RemittanceResponseStatusEnum.CreatedStu
                    || response.Status == RemittanceResponseStatusEnum.CancellationSent)
                    continue;
                if (response.RemittanceInfo != null && response.RemittanceInfo.ServRprt_Status == "F")
                    return new List<RemittanceResponseType> { RemittanceResponseType.supplement };
            }
            return new List<RemittanceResponseType> { RemittanceResponseType.complete, RemittanceResponseType.preliminary };
        }
    }
}
