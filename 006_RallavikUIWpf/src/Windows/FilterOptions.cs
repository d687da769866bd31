// A filter combo box's key of frmPediatricsStatistics, 0, 1 or 2, cast to FilterOptions
// ("Alla", "Ja", "Nej").
namespace Rallavik.UI.Wpf.Windows
{
    public enum FilterOptions : short
    {
        ViewAll = 0,
        ViewIncluded = 1,
        ViewNotIncluded = 2
    }
}
