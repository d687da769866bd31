/*
 * Handler that answers authentication challenges with the process user's default credentials.
 */
namespace Rallavik.Service.Infrastructure.Xray.Apps.Trios;

public class TriosHttpHandler : HttpClientHandler
{
    public TriosHttpHandler()
    {
        UseDefaultCredentials = true;
    }
}
