/*
 * Adds one service with a start date and no end date to a TjenesteOversiktHandler and serialises
 * it. It then deserialises the stream as the TJENESTEOVERSIKT message type and checks that the id
 * and start date survive and the end date stays null.
 */
using System;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.TjenesteOversikt;
using Xunit;

namespace Samhandling.Tests
{
    /// <summary>
    /// The service overview (TjenesteOversikt): a service written and read back through MessageSerializer.
    /// </summary>
    public class TjenesteOversiktTests
    {
        [Fact]
        public void Service_without_end_date_is_read_back_without_one()
        {
            var built = new TjenesteOversiktHandler();
            built.AddTjeneste("1", "Timebestilling", null, null, new DateTime(2024, 3, 1), null, null, null);

            var read = Assert.IsType<TjenesteOversiktHandler>(MessageSerializer.DeserializeMessage(MessageType.TJENESTEOVERSIKT, built.SerializeMessage(false), false));
            // TargetNextTjeneste moves to the one service written, and GetTjeneste then reads that
            // service.
            Assert.True(read.TargetNextTjeneste());
            read.GetTjeneste(out var id, out _, out _, out _, out var fraDato, out var tilDato, out _, out _);
            Assert.Equal(("1", new DateTime(2024, 3, 1), (DateTime?)null), (id, fraDato, tilDato));
        }
    }
}
