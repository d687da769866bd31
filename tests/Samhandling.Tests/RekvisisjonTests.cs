/*
 * Builds a requisition with its service request and an institution nested under Requester and HCP,
 * serialises it with schema check, and reads it back by naming the message type. On the way down,
 * each level is targeted in turn, and each target call returns true when that element is present.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Rekvisisjon;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The requisition (1.6): the service request with its requesting institution, serialised with schema check and
    /// read back through MessageSerializer.
    /// </summary>
    public class RekvisisjonTests
    {
        [Fact]
        public void Requisition_with_its_requester_is_serialised_and_read_back()
        {
            var rek = new RekvisisjonHandler();
            rek.CreateRekvisisjon(null);
            rek.AddServReqTarget(null, new DateTime(2024, 3, 1), null, "Biopsi 46", null, null, "R-1");
            rek.AddRequesterTarget();
            // The institution is added inside HCP, so reading must target Requester and HCP before
            // it.
            rek.AddHCPTarget(null);
            rek.AddInstTarget("Tannklinikken", "974", null);

            var read = Assert.IsType<RekvisisjonHandler>(MessageSerializer.DeserializeMessage(MessageType.REKVISISJON, rek.SerializeMessage(true), true));

            read.TargetServReq();
            Assert.True(read.TargetRequester());
            Assert.True(read.TargetHCP());
            Assert.True(read.TargetInst());
            read.GetInst(out var name, out var id, out _);
            Assert.Equal(("Tannklinikken", "974"), (name, id));
        }
    }
}
