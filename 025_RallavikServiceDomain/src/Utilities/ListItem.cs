/*
 * Generic id–name pair for selection lists, with disabled and hybrid flags and an optional sort
 * order.
 */
namespace Rallavik.Service.Domain.Utilities;

public class ListItem<T>
{
    public ListItem()
    {
    }

    /// <summary>
    /// Only id and name are required; the flags default to false and Order to null.
    /// </summary>
    public ListItem(
        T id,
        string name,
        bool disabled = false,
        bool isHybrid = false,
        int? order = null) : this()
    {
        Id = id;
        Name = name;
        Disabled = disabled;
        IsHybrid = isHybrid;
        Order = order;
    }

    public T Id { get; set; }

    public string Name { get; set; }

    public bool Disabled { get; set; }

    public bool IsHybrid { get; set; }

    public int? Order { get; set; }
}
