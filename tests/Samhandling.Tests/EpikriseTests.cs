/*
 * Starts a discharge summary with a service report and a patient, serialises it with schema check,
 * and reads it back by naming the message type. Reading moves the cursor to the report before its
 * fields are read, then to the patient. TargetPatient returns true when a patient is present.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Epikrise;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The discharge summary (2006-09-23) as OPUS's RemittanceResponse starts it: the service report and its patient,
    /// serialised with schema check and read back through MessageSerializer.
    /// </summary>
    public class EpikriseTests
    {
        [Fact]
        public void Discharge_summary_with_its_patient_is_serialised_and_read_back()
        {
            var epikrise = new EpikriseHandler();
            epikrise.CreateEpikrise();
            epikrise.AddServRprtTarget(null, new DateTime(2024, 3, 1), null, null, null, null, "Epikrise tannhelse", "SP-1");
            epikrise.AddPatientTarget(null, null, null, "Kari Nordmann", null, null, "17058012345", null);

            var read = Assert.IsType<EpikriseHandler>(MessageSerializer.DeserializeMessage(MessageType.EPIKRISE, epikrise.SerializeMessage(true), true));

            read.TargetServRprt();
            read.GetServRprt(out _, out var issued, out _, out _, out _, out _, out var descr, out var provider);
            // The issue date reads back as a nullable with a value, so .Value lets it compare with
            // the date given.
            Assert.Equal((new DateTime(2024, 3, 1), "Epikrise tannhelse", "SP-1"), (issued.Value, descr, provider));
            Assert.True(read.TargetPatient());
            read.GetPatient(out _, out _, out _, out var name, out _, out _, out var offId, out _);
            Assert.Equal(("Kari Nordmann", "17058012345"), (name, offId));
        }
    }
}
