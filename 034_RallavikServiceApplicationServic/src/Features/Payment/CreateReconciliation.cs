/*
 * Runs a terminal reconciliation. Send asks the injected factory for a device built from Settings,
 * awaits ReconciliationAsync with the caller's token and wraps the returned string in Result.
 * Settings must be assigned before Send, and each call builds a new device.
 */
namespace Rallavik.Service.ApplicationServices.Features.Payment;

public class CreateReconciliation
{
    public class Command
    {
        private readonly PayTerminals.IPayTerminalFactory _factory;
        public PayTerminals.PayTerminalSettings Settings { get; set; }

        public Command(PayTerminals.IPayTerminalFactory factory)
        {
            _factory = factory;
        }

        public async System.Threading.Tasks.Task<Result> Send(System.Threading.CancellationToken token)
        {
            var reconciliationResult = await _factory
                .CreatePayTerminalInstance(Settings)
                .ReconciliationAsync(token);
            return new Result { Response = reconciliationResult };
        }
    }

    public class Result
    {
        public string Response { get; set; }
    }
}
