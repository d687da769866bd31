using System;
using System.Collections.Generic;
using System.Data;
using System.IO;
using System.Linq;
using System.Net.Mail;
using System.Reflection;
using System.Xml.Linq;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Validation;
using OPUS.Crypto;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.General.Xml;
using Xunit;

namespace OPUS.Core.Tests
{
    public class BlowfishTests
    {
        [Fact]
        public void EncryptedTextDecryptsToTheOriginalUnderTheSameKey()
        {
            string secret = "Tannlege 42 – åäö";
            string encrypted = Blowfish.Encrypt("BLOWFISH_KEY", secret);

            Assert.NotEqual(secret, encrypted);
            Assert.Equal(secret, Blowfish.Decrypt("BLOWFISH_KEY", encrypted));
            Assert.NotEqual(secret, Blowfish.Decrypt("OTHER_KEY", encrypted));
        }
    }

    public class MessageBrokerTests
    {
        private class Listener : ISubscriber
        {
            public object Sender;
            public EventArgs Received;

            public void OnMessagePosted(object sender, EventArgs e)
            {
                Sender = sender;
                Received = e;
            }
        }

        [Fact]
        public void PostedMessageReachesTheSubscriberUntilItUnsubscribes()
        {
            var listener = new Listener();
            var message = new EventArgs();
            MessageBroker.Instance().AddSubscriber(listener);
            try
            {
                MessageBroker.Instance().PostMessage(this, message, MessageQueues.GLOBAL);
                Assert.Same(this, listener.Sender);
                Assert.Same(message, listener.Received);
            }
            finally
            {
                MessageBroker.Instance().RemoveSubscriber(listener);
            }

            MessageBroker.Instance().PostMessage(this, new EventArgs());
            Assert.Same(message, listener.Received);
        }
    }

    public class MunterXmlGeneratorTests
    {
        private static DataSet InvoiceData(int patientCounty)
        {
            var ds = new DataSet();
            var list = ds.Tables.Add("FakturaLista");
            list.Columns.Add("CountyActorId", typeof(int));
            list.Columns.Add("MunterClinicId", typeof(string));
            list.Columns.Add("CountyCareModel", typeof(string));
            list.Rows.Add(7, "CLINIC-9", "2, vuxen");

            var rows = ds.Tables.Add("faktura");
            foreach (var c in new[] { "No", "CountyActorId", "Tann", "Jaw", "Hon", "TidsDebTid" })
                rows.Columns.Add(c, typeof(int));
            foreach (var c in new[] { "PreliminaryAssessmentNr", "EmployeePersonalNo", "PatAvg", "CareModel", "DisplayedPersonalNo", "TakstID", "DiagnosisCode", "Motivation" })
                rows.Columns.Add(c, typeof(string));
            rows.Columns.Add("FinalInvoice", typeof(bool));
            rows.Columns.Add("BehDato", typeof(DateTime));
            rows.Columns.Add("Dato", typeof(DateTime));

            var day = new DateTime(2024, 3, 5);
            foreach (var code in new[] { "301", "301" })
            {
                var r = rows.NewRow();
                r["No"] = 1001; r["CountyActorId"] = patientCounty; r["Tann"] = 16; r["Jaw"] = 0; r["Hon"] = 450; r["TidsDebTid"] = 0;
                r["PreliminaryAssessmentNr"] = DBNull.Value; r["EmployeePersonalNo"] = "SE2321000016-1234"; r["PatAvg"] = "200";
                r["CareModel"] = DBNull.Value; r["DisplayedPersonalNo"] = "19121212-1212"; r["TakstID"] = code;
                r["DiagnosisCode"] = "K02"; r["Motivation"] = DBNull.Value; r["FinalInvoice"] = true; r["BehDato"] = day; r["Dato"] = day;
                rows.Rows.Add(r);
            }
            return ds;
        }

        [Fact]
        public void InvoiceRowsBecomeOneInvoiceWithMergedTreatments()
        {
            var generator = new MunterXmlGenerator(InvoiceData(7));
            XElement file = XElement.Parse(generator.GenerateXml());

            Assert.False(generator.XmlGenerationFailed());
            XElement invoice = Assert.Single(file.Element("Invoices").Elements());
            Assert.Equal("1001", (string)invoice.Element("CustomInvoiceNumber"));
            Assert.Equal("TVI", (string)invoice.Attribute("InvoiceType"));
            Assert.Equal("2", (string)invoice.Element("CareLevel"));
            Assert.Equal("191212121212", (string)invoice.Element("Patient").Element("SocialSecurityNumber"));
            XElement treatment = Assert.Single(invoice.Element("Treatments").Elements());
            Assert.Equal("2", (string)treatment.Element("Quantity"));
        }

        [Fact]
        public void EachInvoiceCountsOnlyItsOwnVisitDays()
        {
            var data = InvoiceData(7);
            var second = data.Tables["faktura"].Rows[1];
            second["No"] = 1002;
            second["BehDato"] = second["Dato"] = new DateTime(2024, 3, 12);

            XElement file = XElement.Parse(new MunterXmlGenerator(data).GenerateXml());

            Assert.Equal(new[] { "1", "1" }, file.Element("Invoices").Elements().Select(i => (string)i.Element("NumberOfPatientVisits")));
        }

        [Fact]
        public void PatientOfAnotherCountyStopsTheExportWithItsMessage()
        {
            var generator = new MunterXmlGenerator(InvoiceData(8));

            Assert.Equal("", generator.GenerateXml());
            Assert.True(generator.XmlGenerationFailed());
            Assert.Contains("InvoiceExportError_MismatchingCountyForPatient", generator.ErrorMessage());
        }
    }

    public class KelaValidationTests
    {
        private static KelaInvoicedRow Row(int id, string code)
        {
            var day = new DateTime(2020, 6, 1);
            return new KelaInvoicedRow(id, code, day, null, null, code, 30.0, 80.0, day, false, 0);
        }

        [Fact]
        public void EB1CAWithoutItsExaminationIsRejected()
        {
            var alone = new KelaInvoicedRowCollection { Row(1, "EB1CA") };
            alone.ValidateRows();

            Assert.True(alone[0].ValidationResult.HasError);
            Assert.Contains("EB1CAInvalidTreatmentCombination", alone[0].ValidationResult.ErrorMessages);
        }

        [Fact]
        public void SXC02WhoseOnlyCompanionThatDayIsReversedCountsAsAlone()
        {
            var day = new DateTime(2020, 6, 1);
            var rows = new KelaInvoicedRowCollection { Row(1, "SXC02"), new KelaInvoicedRow(2, "SCE01", day, 11, null, "SCE01", 30.0, 80.0, day, true, 0) };
            var validator = new MustBeCombinedWithOrAloneValidator(new[] { "WYA20" }, "SxcInvalidTreatmentCombination");

            Assert.False(validator.Validate(rows[0], rows).HasError);
        }
    }

    public class PatientEntityTests
    {
        private static Patient NewPatient()
        {
            var table = new DataTable("Patient");
            table.Columns.Add("ActorType", typeof(object));
            table.Columns.Add("AddressDiffer", typeof(bool));
            table.Columns.Add("FreeCardCheckDate", typeof(DateTime));
            var row = table.NewRow();
            table.Rows.Add(row);
            return new Patient(row);
        }

        [Fact]
        public void StoredFalseAddressDifferReadsBackFalse()
        {
            var patient = NewPatient();
            patient.AddressDiffer = false;

            Assert.False(patient.AddressDiffer);
        }

        [Fact]
        public void NullFreeCardCheckDateClearsTheColumn()
        {
            var patient = NewPatient();
            patient.FreeCardCheckDate = new DateTime(2020, 6, 1);
            patient.FreeCardCheckDate = null;

            Assert.Null(patient.FreeCardCheckDate);
        }
    }

    public class OpusEmailServiceTests
    {
        [Fact]
        public void AttachmentIsStillWholeForSendingAfterItsHistoryCopy()
        {
            var settings = new DataSet();
            settings.Tables.Add("EmailSetting");
            var service = new OpusEmailService(settings, null, null);
            byte[] content = System.Text.Encoding.ASCII.GetBytes("Invoice 1042");
            var message = new MailMessage("clinic@localhost", "patient@localhost", "Invoice", "See the attachment.");
            message.Attachments.Add(new Attachment(new MemoryStream(content), "invoice.txt"));
            var email = new OpusEmailClass { MailMessage = message, ExtraInfo = new EmailExtraInfo { BookingID = -1, EmployeeName = "" }, Created = DateTime.Now };
            MethodInfo convert = typeof(OpusEmailService).GetMethod("ConvertEmailsToDataSet", BindingFlags.NonPublic | BindingFlags.Instance);

            var history = (DataSet)convert.Invoke(service, new object[] { new List<OpusEmailClass> { email } });

            Assert.Equal(content, (byte[])history.Tables["Attachments"].Rows[0]["Attachment"]);
            var left = new MemoryStream();
            message.Attachments[0].ContentStream.CopyTo(left);
            Assert.Equal(content, left.ToArray());
        }
    }
}
