/*
 * Holds the three culture codes the service supports, plus a list of them in order.
 */
namespace Rallavik.Service.Infrastructure;

public static class Cultures
{
    public static string EN = "en-GB";
    public static string SV = "sv-SE";
    public static string NB = "nb";

    /// <summary>
    /// The list copies the three values when the class initializes, so later changes to the fields
    /// do not show in it.
    /// </summary>
    public static readonly IEnumerable<string> List = new List<string> { EN, SV, NB };
}
