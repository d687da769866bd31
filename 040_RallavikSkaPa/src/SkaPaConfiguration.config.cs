/*
 * Holds the settings of one SkaPa run as a System.Configuration element: SQL Server connection
 * parts, local temp and archive folders, an SFTP target, file types, a SQL timeout, a starting
 * journal row record number, a start date and a nested schedule. Every attribute is marked
 * required, so loading a section that omits one fails with a ConfigurationErrorsException. Each
 * property reads and writes the element's keyed value store and converts to its declared type.
 * ConnectionString and DisplayedName store nothing themselves; both are derived from
 * ServerInstanceName, DatabaseName, Login and Password.
 */
namespace Rallavik.SkaPa
{
    using System.Configuration;
    using System.Data.SqlClient;

    using Rallavik.Service.Scheduling;

    public class SkaPaConfiguration : ConfigurationElement
    {
        /// <summary>
        /// A public parameterless constructor lets the configuration system create the element
        /// while reading the section.
        /// </summary>
        public SkaPaConfiguration()
        {
        }

        /// <summary>
        /// SQL Server instance; becomes DataSource in ConnectionString and the server shown in
        /// DisplayedName.
        /// </summary>
        [ConfigurationProperty("ServerInstanceName", IsRequired = true)]
        public string ServerInstanceName
        {
            get
            {
                return ((string)(this["ServerInstanceName"]));
            }
            set
            {
                this["ServerInstanceName"] = value;
            }
        }
        
        [ConfigurationProperty("DatabaseName", IsRequired = true)]
        public string DatabaseName
        {
            get
            {
                return ((string)(this["DatabaseName"]));
            }
            set
            {
                this["DatabaseName"] = value;
            }
        }
        
        /// <summary>
        /// Login and Password give SQL Server authentication in ConnectionString; integrated
        /// security is never set there.
        /// </summary>
        [ConfigurationProperty("Login", IsRequired = true)]
        public string Login
        {
            get
            {
                return ((string)(this["Login"]));
            }
            set
            {
                this["Login"] = value;
            }
        }
        
        [ConfigurationProperty("Password", IsRequired = true)]
        public string Password
        {
            get
            {
                return ((string)(this["Password"]));
            }
            set
            {
                this["Password"] = value;
            }
        }

        /// <summary>
        /// Derived view over the four database properties: the getter assembles them and the setter
        /// splits a full string back into them, so a round trip keeps only these four keywords and
        /// drops others such as timeouts or pooling settings.
        /// </summary>
        public string ConnectionString
        {
            get
            {
                // The builder quotes values that contain separators such as ';', so a password
                // with a semicolon still yields a valid string.
                var connectionString = new SqlConnectionStringBuilder 
                    {
                        InitialCatalog = this.DatabaseName,
                        DataSource = this.ServerInstanceName,
                        UserID = this.Login,
                        Password = this.Password
                    };

                return connectionString.ConnectionString;
            }

            set
            {
                // Parsing throws before any property changes if value is malformed; keywords
                // absent from it come back as empty strings, which then overwrite the stored
                // properties.
                var connectionString = new SqlConnectionStringBuilder(value);
                this.DatabaseName = connectionString.InitialCatalog;
                this.ServerInstanceName = connectionString.DataSource;
                this.Login = connectionString.UserID;
                this.Password = connectionString.Password;
            }
        }

        /// <summary>
        /// Label without credentials, e.g. server "srv" and database "db" give "Server: srv
        /// Database: db".
        /// </summary>
        public string DisplayedName
        {
            get
            {
                return "Server: " + this.ServerInstanceName + " Database: " + this.DatabaseName;
            }
        }

        [ConfigurationProperty("Id", IsRequired = true)]
        public string Id
        {
            get
            {
                return ((string)(this["Id"]));
            }
            set
            {
                this["Id"] = value;
            }
        }

        /// <summary>
        /// Local folder paths are stored as given; nothing here checks that they exist.
        /// </summary>
        [ConfigurationProperty("LocalTempFolder", IsRequired = true)]
        public string LocalTempFolder
        {
            get
            {
                return ((string)(this["LocalTempFolder"]));
            }
            set
            {
                this["LocalTempFolder"] = value;
            }
        }

        [ConfigurationProperty("LocalArchiveFolder", IsRequired = true)]
        public string LocalArchiveFolder
        {
            get
            {
                return ((string)(this["LocalArchiveFolder"]));
            }
            set
            {
                this["LocalArchiveFolder"] = value;
            }
        }

        [ConfigurationProperty("SFTPHost", IsRequired = true)]
        public string SFTPHost
        {
            get
            {
                return ((string)(this["SFTPHost"]));
            }
            set
            {
                this["SFTPHost"] = value;
            }
        }

        /// <summary>
        /// The attribute text is converted to int when the section loads, so non-numeric text fails
        /// at load time, not in this getter.
        /// </summary>
        [ConfigurationProperty("SFTPPort", IsRequired = true)]
        public int SFTPPort
        {
            get
            {
                return ((int)(this["SFTPPort"]));
            }
            set
            {
                this["SFTPPort"] = value;
            }
        }

        [ConfigurationProperty("SFTPUsername", IsRequired = true)]
        public string SFTPUsername
        {
            get
            {
                return ((string)(this["SFTPUsername"]));
            }
            set
            {
                this["SFTPUsername"] = value;
            }
        }

        [ConfigurationProperty("SFTPPassword", IsRequired = true)]
        public string SFTPPassword
        {
            get
            {
                return ((string)(this["SFTPPassword"]));
            }
            set
            {
                this["SFTPPassword"] = value;
            }
        }

        [ConfigurationProperty("SFTPFolder", IsRequired = true)]
        public string SFTPFolder
        {
            get
            {
                return ((string)(this["SFTPFolder"]));
            }
            set
            {
                this["SFTPFolder"] = value;
            }
        }

        [ConfigurationProperty("FileTypes", IsRequired = true)]
        public string FileTypes
        {
            get
            {
                return ((string)(this["FileTypes"]));
            }
            set
            {
                this["FileTypes"] = value;
            }
        }

        /// <summary>
        /// Timeout in seconds for SQL commands; FetchTableData takes such a value through its
        /// optional timeout argument.
        /// </summary>
        [ConfigurationProperty("SqlCommandTimeoutSeconds", IsRequired = true)]
        public int SqlCommandTimeoutSeconds
        {
            get
            {
                return ((int)(this["SqlCommandTimeoutSeconds"]));
            }
            set
            {
                this["SqlCommandTimeoutSeconds"] = value;
            }
        }

        [ConfigurationProperty("RunFromSpecificiedJournalRowRecordNumber", IsRequired = true)]
        public int RunFromSpecificiedJournalRowRecordNumber
        {
            get
            {
                return ((int)(this["RunFromSpecificiedJournalRowRecordNumber"]));
            }
            set
            {
                this["RunFromSpecificiedJournalRowRecordNumber"] = value;
            }
        }

        /// <summary>
        /// Kept as raw text; no date parsing or format check happens in this element.
        /// </summary>
        [ConfigurationProperty("StartDate", IsRequired = true)]
        public string StartDate
        {
            get
            {
                return (string)this["StartDate"];
            }
            set
            {
                this["StartDate"] = value;
            }
        }
        
        /// <summary>
        /// Nested element, so in the config file it appears as a child element rather than an
        /// attribute.
        /// </summary>
        [ConfigurationProperty("SkaPaCreateAndSendFilesSchedule", IsRequired = true)]
        public ScheduleConfiguration SkaPaCreateAndSendFilesSchedule
        {
            get
            {
                return (ScheduleConfiguration)this["SkaPaCreateAndSendFilesSchedule"];
            }
            set
            {
                this["SkaPaCreateAndSendFilesSchedule"] = value;
            }
        }
    }
}
