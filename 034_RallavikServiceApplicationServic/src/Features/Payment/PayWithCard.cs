/*
 * Performs a card payment or refund. Send builds a device from PaymentDto.Settings through the
 * factory, calls PayAsync with the DTO's amount, transaction type and initial receipt id, and
 * returns the device's string in Result. PaymentDto must be set before Send, and each call builds
 * a new device.
 */
using Rallavik.Service.ApplicationServices.Features.Payment.Model;

namespace Rallavik.Service.ApplicationServices.Features.Payment;

public class PayWithCard
{
    public class Command
    {
        private readonly PayTerminals.IPayTerminalFactory _factory;
        public PayDto PaymentDto { get; set; }

        public Command(PayTerminals.IPayTerminalFactory factory)
        {
            _factory = factory;
        }

        public async System.Threading.Tasks.Task<Result> Send(System.Threading.CancellationToken token)
        {
            var result = await _factory.CreatePayTerminalInstance(PaymentDto.Settings).PayAsync(PaymentDto.Amount, PaymentDto.TransactionType, PaymentDto.InitialReceiptId, token);

            return new Result
            {
                Response = result,
            };
        }
    }

    public class Result
    {
        public string Response { get; set; }
    }
}
