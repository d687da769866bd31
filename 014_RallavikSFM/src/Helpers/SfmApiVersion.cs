namespace Rallavik.SFM.Helpers
{
    /// <summary>
    /// SFM API version, read from the token's scope: V2 adds the /v2 path prefix and DPoP.
    /// </summary>
    public enum SfmApiVersion
    {
        V1,
        V2
    }
}
