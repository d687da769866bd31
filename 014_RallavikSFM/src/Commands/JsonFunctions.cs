namespace Rallavik.SFM.Commands
{
    /// <summary>
    /// A request that can give its body (for Authorize, the signed client assertion).
    /// </summary>
    public interface JsonFunctions
    {
        object GetJsonBody();
    }
}
