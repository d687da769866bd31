namespace Rallavik.Online.Infrastructure.Messaging
{
    /// <summary>
    /// A command sent to the on-premise service; the service finds its handler by the request's type.
    /// </summary>
    public interface IRequest
    {
    }

    /// <summary>
    /// A command whose handler answers with a TResponse.
    /// </summary>
    public interface IRequest<TResponse> : IRequest
    {
    }
}
