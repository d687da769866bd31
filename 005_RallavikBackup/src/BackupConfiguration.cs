/*
 * Describes one database backup job as a configuration element: server, database and credentials,
 * where backup files go, how long they are kept and when the job runs. Each value lives in the
 * element's attribute bag, so the .NET configuration system reads it from and writes it to the
 * application's config file. ConnectionString is not stored; it is built from the four connection
 * properties and split back into them.
 */
using System;
using System.Configuration;
using System.Data.SqlClient;
using Rallavik.Service.Scheduling;

namespace Rallavik.Backup
{
  public class BackupConfiguration : ConfigurationElement
  {
    public BackupConfiguration()
    {
      // Every newly constructed element gets a fresh key for the collection. When an element is
      // read from a config file, the stored Id attribute replaces this value.
      Id = Guid.NewGuid();
    }

    [ConfigurationProperty("ServerInstanceName", IsRequired = true)]
    public string ServerInstanceName
    {
      get { return (string)this["ServerInstanceName"]; }
      set { this["ServerInstanceName"] = value; }
    }

    [ConfigurationProperty("DatabaseName", IsRequired = true)]
    public string DatabaseName
    {
      get { return (string)this["DatabaseName"]; }
      set { this["DatabaseName"] = value; }
    }

    [ConfigurationProperty("Login", IsRequired = true)]
    public string Login
    {
      get { return (string)this["Login"]; }
      set { this["Login"] = value; }
    }

    [ConfigurationProperty("Password", IsRequired = true)]
    public string Password
    {
      get { return (string)this["Password"]; }
      set { this["Password"] = value; }
    }

    public string ConnectionString
    {
      get
      {
        // Built on each read from the four stored attributes, so other connection keywords are
        // never kept.
        var connectionString = new SqlConnectionStringBuilder
        {
          InitialCatalog = DatabaseName,
          DataSource = ServerInstanceName,
          UserID = Login,
          Password = Password
        };
        return connectionString.ConnectionString;
      }
      set
      {
        // Parses the string and stores only its four parts. For example, "Data
        // Source=srv\inst;Initial Catalog=Sales;User ID=u;Password=p" sets ServerInstanceName to
        // "srv\inst" and DatabaseName to "Sales", while options such as timeouts are dropped.
        var connectionString =
          new SqlConnectionStringBuilder(value);
        DatabaseName = connectionString.InitialCatalog;
        ServerInstanceName = connectionString.DataSource;
        Login = connectionString.UserID;
        Password = connectionString.Password;
      }
    }

    public string DisplayedName
    {
      // For server "srv" and database "Sales" this yields "Server: srv Database: Sales".
      get { return "Server: " + ServerInstanceName + " Database: " + DatabaseName; }
    }

    [ConfigurationProperty("Id", IsRequired = true)]
    public Guid Id
    {
      get { return (Guid)this["Id"]; }
      set { this["Id"] = value; }
    }

    [ConfigurationProperty("BackupLocation", IsRequired = true, DefaultValue = @"C:\OpusData\Backup")]
    public string BackupLocation
    {
      get { return (string)this["BackupLocation"]; }
      set { this["BackupLocation"] = value; }
    }

    [ConfigurationProperty("SecondaryBackupLocation", IsRequired = false, DefaultValue = @"C:\OpusData\Backup")]
    public string SecondaryBackupLocation
    {
      get { return (string)this["SecondaryBackupLocation"]; }
      set { this["SecondaryBackupLocation"] = value; }
    }

    /// <summary>
    /// Number of days backup files are kept. The validator rejects negative values, and a missing
    /// attribute reads as 8.
    /// </summary>
    [ConfigurationProperty("BackupFileRetentionDays", DefaultValue = 8)]
    [IntegerValidator(MinValue = 0)]
    public int BackupFileRetentionDays
    {
      get { return (int)this["BackupFileRetentionDays"]; }
      set { this["BackupFileRetentionDays"] = value; }
    }

    [ConfigurationProperty("BackupSchedule", IsRequired = true)]
    public ScheduleConfiguration BackupSchedule
    {
      get { return (ScheduleConfiguration)this["BackupSchedule"]; }
      set { this["BackupSchedule"] = value; }
    }

    [ConfigurationProperty("UseDbToolSchedule", IsRequired = true, DefaultValue = false)]
    public bool UseDbToolSchedule
    {
      get { return (bool)this["UseDbToolSchedule"]; }
      set { this["UseDbToolSchedule"] = value; }
    }

    [ConfigurationProperty("UseSecondaryBackupLocation", IsRequired = false, DefaultValue = false)]
    public bool UseSecondaryBackupLocation
    {
      get { return (bool)this["UseSecondaryBackupLocation"]; }
      set { this["UseSecondaryBackupLocation"] = value; }
    }
  }
}
