/*
 * Fetches detailed terminal information. Send builds a query object (not a transaction device)
 * from Settings through the factory and returns its GetDetailedInformationAsync text in
 * Result.Response. Result inherits ErrorMessage from OperationResponse, but Send never sets it, so
 * failures surface as exceptions.
 */
using Rallavik.Service.ApplicationServices.Core;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.Payment;

public class GetTerminalInfo
{
    public class Query
    {
        private readonly PayTerminals.IPayTerminalFactory _factory;
        public PayTerminals.PayTerminalSettings Settings { get; set; }

        public Query(PayTerminals.IPayTerminalFactory factory)
        {
            _factory = factory;
        }

        public async Task<Result> Send(System.Threading.CancellationToken token)
        {
            var result = await _factory
                .CreatePayTerminal(Settings)
                .GetDetailedInformationAsync(token);

            return new Result { Response = result };
        }
    }

    public class Result : OperationResponse
    {
        public string Response { get; set; }
    }
}
