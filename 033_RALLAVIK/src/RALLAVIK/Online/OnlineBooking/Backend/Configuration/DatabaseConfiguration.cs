/*
 * One database entry in the service configuration, identified by a Guid, holding the server,
 * database name, credentials, the time of the last update and an online registration flag, and
 * able to turn itself into a ConnectionString.
 */
using System;
using System.Configuration;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace BELSAVEL.DesktopApplication.Configuration
{
    public class DatabaseConfiguration : ConfigurationElement
    {
        [ConfigurationProperty("Id", IsRequired = true)]
        public Guid Id
        {
            get => (Guid)this["Id"];
            set => this["Id"] = value;
        }

        [ConfigurationProperty("DatabaseName", IsRequired = true)]
        public string DatabaseName
        {
            get => (string)this["DatabaseName"];
            set => this["DatabaseName"] = value;
        }

        [ConfigurationProperty("ServerName", IsRequired = true)]
        public string ServerName
        {
            get => (string)this["ServerName"];
            set => this["ServerName"] = value;
        }

        [ConfigurationProperty("UserName", IsRequired = true)]
        public string Username
        {
            get => (string)this["UserName"];
            set => this["UserName"] = value;
        }

        [ConfigurationProperty("Password", IsRequired = true)]
        public string Password
        {
            get => (string)this["Password"];
            set => this["Password"] = value;
        }

        [ConfigurationProperty("LastUpdate", IsRequired = true)]
        public DateTime LastUpdate
        {
            // The stored value is read through its string form and parsed back, so the getter
            // throws FormatException if the text cannot be parsed as a date.
            get => DateTime.Parse( this["LastUpdate"].ToString());
            set => this["LastUpdate"] = value;
        }

        [ConfigurationProperty("RegisteredOnline", IsRequired = true)]
        public bool RegisteredOnline
        {
            // Parsed the same way as LastUpdate: bool.Parse accepts only "True" or "False", in any
            // case, and throws on any other text.
            get => bool.Parse(this["RegisteredOnline"].ToString());
            set => this["RegisteredOnline"] = value;
        }

        /// <summary>
        /// Copies the server, database name, user name and password into a new ConnectionString
        /// object; nothing in this element is changed.
        /// </summary>
        public ConnectionString GetConnectionString()
        {
            return new ConnectionString()
            {
                ServerName = this.ServerName,
                DatbaseName = this.DatabaseName,
                UserName = this.Username,
                PasswordToUserName = this.Password
            };
        }
    }
}
