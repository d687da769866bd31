/*
 * Builds a 1.1 referral with a service request, a patient, a finding and an address, then
 * serialises it with schema check. The output is checked with XPath rather than read back through
 * a handler. Each Add call works at the current cursor position, so the order of steps decides
 * where each element lands in the XML.
 */
using System;
using System.IO;
using System.Xml;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Henvisning11;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The referral 1.1 (2012-02-15) as OPUS's Remittance builds it: the service request, the patient with a
    /// finding and an address, serialised with schema check.
    /// </summary>
    public class Henvisning11Tests
    {
        [Fact]
        public void Referral_with_patient_finding_and_address_is_serialised_in_place()
        {
            var h = new Henvisning11Handler();
            h.CreateHenvisning(null);
            h.AddServReqTarget(null, new DateTime(2024, 3, 1), null, null, null, null, "42");
            h.AddPatientTarget(null, null, null, null, "Kari Nordmann", null, "17058012345", null);
            h.AddInfItemTarget(null, null, null, null);
            h.AddObservation("Apikal oppklaring 36", null);
            // StepOut moves the cursor from the finding back up to the patient, so the address is
            // added to the patient rather than inside the finding.
            h.StepOut();
            h.AddAddress(null, "Storgata 1", "0155", "Oslo", null, null, null, null);
            // The address is targeted so that the tele address lands inside it, which the last
            // XPath check relies on.
            h.TargetAddress();
            h.AddTeleAddress("tel:12345678");

            var doc = new XmlDocument();
            doc.Load(h.SerializeMessage(true));

            var ns = new XmlNamespaceManager(doc.NameTable);
            ns.AddNamespace("h", "http://www.kith.no/xmlstds/henvisning/2012-02-15");
            Assert.Equal("HENVISNING", doc.SelectSingleNode("/h:Message/h:Type/@V", ns)?.Value);
            XmlNode patient = doc.SelectSingleNode("/h:Message/h:ServReq/h:Patient", ns);
            Assert.Equal("Kari Nordmann", patient.SelectSingleNode("h:Name", ns).InnerText);
            Assert.Equal("Apikal oppklaring 36", patient.SelectSingleNode("h:InfItem/h:Observation/h:Description", ns).InnerText);
            Assert.Equal("Oslo", patient.SelectSingleNode("h:Address/h:City", ns).InnerText);
            Assert.NotNull(patient.SelectSingleNode("h:Address/h:TeleAddress[@V='tel:12345678']", ns));
        }
    }
}
