// For 018's frmTVR2008List.HandlePayment: whether the FK customer already has the gathered invoice of a payment
// specification. The handling writes that invoice as a Betaling row of the clinic (RID), the FK customer (PID) with
// the specification number as its OCR (022 RecordModifier.CreateInvoicePaymentGatheredInvoice).
using System.Collections.Generic;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        public bool FkInvoiceExists(int clinicNo, int actorID, string paymentSpecificationNo)
        {
            var parameters = new List<SqlParameter>
            {
                new SqlParameter("@RID", clinicNo),
                new SqlParameter("@PID", actorID),
                new SqlParameter("@OCR", paymentSpecificationNo)
            };
            return DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM Betaling WHERE RID = @RID AND PID = @PID AND OCR = @OCR", null, parameters) > 0;
        }
    }
}
