#region Using Directives

#endregion Using Directives

namespace Rallavik.Online.OnlineBooking.Enums
{
    /// <summary>
    /// Defines the types of clinic API permission
    /// </summary>
    public enum ClinicAPIPermissionType
    {
        /// <summary>
        /// Default Value (not to be used)
        /// </summary>
        Undefined,

        /// <summary>
        /// Tooth health
        /// </summary>
        ToothHealth
    }
}
