namespace OPUS.UI.Main
{
    /// <summary>
    /// Result of a license step: None (0, the default), Success or Failure.
    /// </summary>
    enum LicenseResult
    {
        None,
        Success,
        Failure
    }
}
