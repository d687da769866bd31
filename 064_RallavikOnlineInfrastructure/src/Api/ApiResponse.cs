/*
 * Holds an HTTP status code together with a payload of type T; the non-generic variant carries
 * only a status code, for responses without a body.
 */
using System.Net;

namespace Rallavik.Online.Infrastructure.Api;

public class ApiResponse<T>
{
    public ApiResponse(HttpStatusCode statusCode, T data)
    {
        StatusCode = statusCode;
        Data = data;
    }

    public HttpStatusCode StatusCode { get; }
    public T Data { get; }
}

public class ApiResponse
{
    public ApiResponse(HttpStatusCode statusCode)
    {
        StatusCode = statusCode;
    }

    public HttpStatusCode StatusCode { get; }
}
