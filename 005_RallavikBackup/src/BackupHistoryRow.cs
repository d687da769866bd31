/*
 * Wraps one backup history DataRow and exposes typed values from its name, type, finish date,
 * expiration, size and fork point columns. Values are read from the row on every access, so later
 * changes to the row show through.
 */
using System;
using System.Data;
using System.IO;

namespace Rallavik.Backup
{
  public class BackupHistoryRow
  {
    private readonly DataRow _backupData;

    public BackupHistoryRow(DataRow backupData)
    {
      if (backupData == null) throw new ArgumentNullException("backupData");

      _backupData = backupData;
    }

    public string Name
    {
      get { return (string) _backupData["name"]; }
    }

    public BackupSetType Type
    {
      get
      {
        // Maps the one-letter set type; for example, "G" or "Q" yields Differential just as "I"
        // does. Any other letter throws InvalidDataException naming the value.
        switch (_backupData["type"].ToString())
        {
          case "D":
            return BackupSetType.Database;
          case "L":
            return BackupSetType.Log;
          case "F":
            return BackupSetType.FileOrFileGroup;
          case "I":
          case "G":
          case "Q":
            return BackupSetType.Differential;
          default:
            throw new InvalidDataException(string.Format("type had the value {0}, which is not one of the supported values", _backupData["type"]));
        }
      }
    }

    public DateTime BackupDate
    {
      get { return (DateTime) _backupData["backup_finish_date"]; }
    }

    public DateTime? ExpirationDate
    {
      // A database null becomes a null DateTime instead of a cast failure.
      get { return _backupData["expiration_date"] != DBNull.Value ? (DateTime?) _backupData["expiration_date"] : null; }
    }

    public decimal Size
    {
      get { return (decimal) _backupData["backup_size"]; }
    }

    public string IsBranchPointDescription
    {
      // DBNull turns into an empty string through ToString, so a missing fork point gives "" and
      // any recorded one gives "Yes".
      get { return (string.IsNullOrEmpty(_backupData["fork_point_lsn"].ToString())) ? "" : "Yes"; }
    }
  }
}
