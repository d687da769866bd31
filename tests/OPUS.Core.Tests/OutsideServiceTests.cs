/*
 * Tests single pieces of four outside-service controllers: reading an import receipt's error
 * texts, choosing which payer types get EHF invoices, turning an account-balancing answer's
 * payment records into a file, and rejecting a dental claim before it is sent. Every test runs
 * without reaching a remote service. The file-writing method is private and is reached by
 * reflection. The claim service is created without running its constructor.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities.Sjukra;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra;
using OPUS.Data.Main;
using Xunit;

namespace OPUS.Core.Tests
{
    public class CredicareReplyTests
    {
        [Fact]
        public void ErrorListTextsAreJoinedAndAReplyWithoutErrorsGivesTheFileStatus()
        {
            var controller = new CredicareController();
            string rejected = "<ImportReceipt><ErrorList><Error><ErrorText>Customer has no address</ErrorText></Error>" +
                              "<Error><ErrorText>Amount is negative</ErrorText></Error></ErrorList></ImportReceipt>";

            // Each ErrorText is followed by a newline, so the joined result ends with
            // Environment.NewLine as well.
            Assert.Equal("Customer has no address" + Environment.NewLine + "Amount is negative" + Environment.NewLine,
                         controller.ParseReturnMsg(rejected));
            // With no ErrorList in the receipt, the FileStatus text is returned as it stands.
            Assert.Equal("Imported", controller.ParseReturnMsg("<ImportReceipt><FileStatus>Imported</FileStatus></ImportReceipt>"));
        }
    }

    public class SveaFinansRuleTests
    {
        [Fact]
        public void OnlyCompanyAndPublicPayersGetEhfInvoices()
        {
            var controller = new SveaFinansController();

            // Company customers and insurance companies qualify and patients do not; no other
            // actor types are checked here.
            Assert.True(controller.IsEHFActorType(ActorType.CompanyCustomer));
            Assert.True(controller.IsEHFActorType(ActorType.InsuranceCompany));
            Assert.False(controller.IsEHFActorType(ActorType.Patient));
        }
    }

    public class PayzmartPaymentFileTests
    {
        [Fact]
        public void PaymentRecordsOfTheAnswerBecomeThePaymentFileAndNoRecordsNoFile()
        {
            var controller = new PayzmartController();
            MethodInfo toFile = typeof(PayzmartController).GetMethod("GetOCRFileFromPaymentRecords", BindingFlags.NonPublic | BindingFlags.Instance);
            var answer = new OPUS.BusinessLogic.PayzmartWebService.AccountBalancingResponse { Success = true, PaymentRecords = "00OCR 1234567" };

            // The method writes the records to a file whose name contains the id passed in ("77")
            // and returns its path; the finally block deletes that file even when an assertion
            // fails.
            string path = (string)toFile.Invoke(controller, new object[] { answer, "77" });
            try
            {
                Assert.Contains("PayzmartPaymentRecords_77_", path);
                Assert.Equal("00OCR 1234567", File.ReadAllText(path));
            }
            finally
            {
                File.Delete(path);
            }

            answer.PaymentRecords = null;
            // With no payment records, no file is made and the method returns an empty string
            // instead of a path.
            Assert.Equal("", (string)toFile.Invoke(controller, new object[] { answer, "77" }));
        }
    }

    public class SjukraClaimSubmitterTests
    {
        [Fact]
        public void SurfaceCodeWithoutSurfaceIsRejectedBeforeTheServiceIsCalled()
        {
            // The service is never reached: its constructor would read the settings from the database.
            var service = (SjukraService)FormatterServices.GetUninitializedObject(typeof(SjukraService));
            // The submitter wraps the uninitialized service, so any call that reached the service
            // would run on an object whose constructor never ran.
            var submitter = new ClaimSubmitter(service, "");
            var claim = new SjukraClaim
            {
                BusinessName = "Tannlaeknastofan",
                BusinessSSN = "5501692829",
                DentistName = "Jon Jonsson",
                DentistSSN = "1203894569",
                PatientName = "Anna Jonsdottir",
                PatientSSN = "0101102340",
                Treatments = new List<SjukraTreatment> { new SjukraTreatment { SjukraTreatmentCode = "201", ToothSurface = "" } }
            };

            // Treatment code 201 with an empty ToothSurface makes SubmitClaim throw an
            // ArgumentException naming the tooth surface and not the patient, so the patient
            // fields set above pass its checks.
            var error = Assert.Throws<ArgumentException>(() => submitter.SubmitClaim(claim));
            Assert.Contains("tooth surface", error.Message);
            Assert.DoesNotContain("patient", error.Message);
        }
    }
}
