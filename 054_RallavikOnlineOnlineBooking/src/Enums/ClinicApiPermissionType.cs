namespace Rallavik.Online.OnlineBooking.Enums
{
    public enum ClinicApiPermissionType
    {
        /// <summary>
        /// Undefined is 0, the default for an unset value.
        /// </summary>
        Undefined,
        ToothHealth,
        HelseNorge,
        Optin,
        Evtafen,
        Settlement
    }
}
