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
        Settlement,
        /// <summary>
        /// Permissions stored by name in BusinessAPIPermission.Permission that the service checks.
        /// </summary>
        InvoicesGet,
        InvoicesGetUnexported,
        NTHF_Registration,
        RegisterSettlements,
        BookingsApi,
        OptinApi,
        OnlineBooking
    }
}
