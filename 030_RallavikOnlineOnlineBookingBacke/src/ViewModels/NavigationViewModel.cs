namespace Rallavik.Online.OnlineBooking.Backend.Client.Module.ViewModels
{
    /// <summary>
    /// View model of the navigation view (NavigationRegion); the code holds no members for it.
    /// </summary>
    public class NavigationViewModel
    {
    }
}
