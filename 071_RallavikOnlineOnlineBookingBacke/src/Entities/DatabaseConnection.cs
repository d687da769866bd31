using System;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Backend.Client.Common.Infrastructure;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Client.Domain.Entities
{
    /// <summary>
    /// A practice database as the client lists it: the local connection details from the
    /// configuration and/or its online record.
    /// </summary>
    public class DatabaseConnection : ObservableObject
    {
        public Guid Id { get; set; }
        public string ServerName { get; set; }
        public string DatabaseName { get; set; }
        public string User { get; set; }
        public string Password { get; set; }
        public bool RegisteredLocally { get; set; }
        public bool RegisteredOnline { get; set; }
        public RallavikDatabase Opusdatabase { get; set; }

        public ConnectionString ConnectionString => new ConnectionString
        {
            ServerName = ServerName,
            DatbaseName = DatabaseName,
            UserName = User,
            PasswordToUserName = Password
        };

        /// <summary>A copy to edit, so the listed entry stays as it was until saved.</summary>
        public DatabaseConnection Clone()
        {
            return new DatabaseConnection
            {
                Id = Id, ServerName = ServerName, DatabaseName = DatabaseName, User = User, Password = Password,
                RegisteredLocally = RegisteredLocally, RegisteredOnline = RegisteredOnline, Opusdatabase = Opusdatabase
            };
        }

        public bool AllPropertiesValid =>
            !string.IsNullOrWhiteSpace(ServerName) && !string.IsNullOrWhiteSpace(DatabaseName)
            && !string.IsNullOrWhiteSpace(User) && !string.IsNullOrWhiteSpace(Password);
    }
}
