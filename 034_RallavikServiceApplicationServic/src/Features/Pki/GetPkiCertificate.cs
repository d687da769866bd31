using Rallavik.Service.Domain.Exceptions;
using Rallavik.Service.Domain.Features.Pki;
using Rallavik.Service.Domain.Utilities;
using Polly;
using System;
using System.Threading.Tasks;

namespace Rallavik.Service.ApplicationServices.Features.Pki;

public class GetPkiCertificate
{
    public class Query
    {
        /// <summary>
        /// Public field that the caller must assign before SendAsync, since it is used without a
        /// check.
        /// </summary>
        public INetIdService NetIdService;
        public Country Country { get; set; }

        /// <summary>
        /// Obtains a certificate token for Country from the NetId service. It retries while no
        /// token comes back and turns any final failure into a CoreException.
        /// </summary>
        public async Task<Result> SendAsync(System.Threading.CancellationToken cancellationToken)
        {
            // Polly retries only results whose Token is null, waiting 250, 500 and 500 ms, so at
            // most four calls run. A result with Continue false throws instead, and the policy
            // does not handle exceptions, so that throw ends the attempts at once.
            var result = await Policy
                .HandleResult<PkiResult>(x => x.Token == null)
                .WaitAndRetryAsync(new[]
                {
                    TimeSpan.FromMilliseconds(250),
                    TimeSpan.FromMilliseconds(500),
                    TimeSpan.FromMilliseconds(500),
                })
                .ExecuteAsync(_ =>
                {
                    var result = NetIdService.GetCertificate(Country);

                    if (!result.Continue)
                    {
                        throw new CoreException(result.ErrorMessage);
                    }

                    return Task.FromResult(result);
                }, cancellationToken);

            // When the retries run out, the policy returns the last null-token result rather than
            // throwing, so that result's error message is raised here.
            if (result.Token == null)
            {
                throw new CoreException(result.ErrorMessage);
            }

            return new Result
            {
                Token = result.Token,
            };
        }
    }

    public class Result
    {
        public string Token { get; set; }
    }
}
