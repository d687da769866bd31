/*
 * Terminal contract for queries: detailed information as a string, and a list of terminals, which
 * takes no cancellation token.
 */
using System.Collections.Generic;
using System.Threading;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.PayTerminals;

public interface IPayTerminalSettings : IPayTerminalConnection
{
    Task<string> GetDetailedInformationAsync(CancellationToken token);
    Task<IEnumerable<string>> GetTerminals();
}
