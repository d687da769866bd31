/*
 * Holds one list row: an ID, an optional parent ID and its display text.
 */
namespace Rallavik.UI.Wpf.Windows
{
  public class DynamicModel
  {
    public string ID { get; set; }
    public string ParentID { get; set; }
    public string DiplayedMember { get; set; }
  }
}
