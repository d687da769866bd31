namespace Rallavik.Service.Infrastructure;

/// <summary>
/// Client contract for the CloudConnect hub (/ccHub).
/// </summary>
public interface ICloudConnectHub
{
}
