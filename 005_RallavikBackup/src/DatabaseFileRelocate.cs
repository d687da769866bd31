/*
 * Describes one file inside a backup: its logical name, the physical path it was backed up from,
 * and whether it is filestream.
 */
namespace Rallavik.Backup
{
  public class DatabaseFileRelocate
  {
    public string LogicalName { get; set; }

    public string ExistingPhysicalName { get; set; }

    public bool IsFileStream { get; set; }
  }
}
