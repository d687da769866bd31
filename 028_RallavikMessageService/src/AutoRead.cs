/*
 * Holds a list of SQL Server connection strings to auto-read, and runs the auto reader for one of
 * them. ReloadAutoReadSystems rebuilds AutoReadSystems from the targetSystem elements of
 * AutoReadSystems.xml. It adds fixed credentials to entries that have none and skips the default
 * template entry and duplicates. It also skips any string that cannot open a connection. Read
 * hands one connection string and its connection info to OptinAutoReader in background
 * message-service mode. Each connection string that the reload logs goes through MaskedPassword
 * first, so its password is not written to the log.
 */
using Rallavik.BusinessLogic.Helpers;
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Linq;
using System.Xml.Linq;
using System.IO;
using System.Data;
using Rallavik.AutoReader;

namespace Rallavik.MessageService {
    internal class AutoRead {
        private static readonly ServiceLogger<AutoRead> _logger = new ServiceLogger<AutoRead>();
        /// <summary>
        /// Appended as-is to connection strings that have neither a user ID nor a password, so the
        /// string before it must end with a semicolon.
        /// </summary>
        private const string _credentials = "User Id=DB_USER_PLACEHOLDER;Password=DB_PASSWORD_PLACEHOLDER;";
        /// <summary>
        /// Null until ReloadAutoReadSystems first runs; after that it holds only distinct strings
        /// that opened a connection at load time.
        /// </summary>
        public List<string> AutoReadSystems { get; private set; }

        public void Read(string connectionString, string connectionInfo) {
            // Fixed settings for unattended runs: active user -1, background mode, the
            // message-service flag and language value 0.
            clsUOAutoReader.AutoReadSettings _reader = new clsUOAutoReader.AutoReadSettings {
                ActiveUserID = -1,
                BackgroundMode = true,
                ConnectionStringClassic = connectionString,
                ConnectionInfo = connectionInfo,
                IsMessageService = true,
                OpusLang = 0
            };

            OptinAutoReader reader = new OptinAutoReader();

            reader.AutoReading(_reader);
        }

        public void ReloadAutoReadSystems() {
            // The list is replaced before anything can fail, so a missing file or a load error
            // leaves it empty rather than keeping the earlier systems.
            AutoReadSystems = new List<string>();
            try {
                // A relative path, resolved against the process's current directory.
                string path = "AutoReadSystems.xml";
                if (!File.Exists(path)) {
                    _logger.Info("Auto read configuration file " + path + " is missing.");
                    return;
                }
                _logger.Info("Loading auto read systems.");
                XDocument document = XDocument.Load(path);
                foreach (XElement element in document.Descendants("targetSystem")) {
                    try {
                    // A targetSystem element without a connString attribute throws here, and the
                    // catch below skips only that entry.
                    string connString = element.Attribute("connString").Value.ToString().Trim();
                    // Example: "Data Source=a;Initial Catalog=b" has no user or password, so it
                    // gets ";" and then the credentials; a string already ending in ";" gets no
                    // extra separator.
                    if (!this.HasCredentials(connString)) {
                        if (connString.Length > 0 && connString[connString.Length - 1] != ';') {
                            connString += ";";
                        }
                        connString += _credentials;
                    }

                    //Probably not a valid connection string
                    if (connString.Contains("Data Source=SERVER;Initial Catalog=DATABASE")) {
                        _logger.Info("Skipping default configuration: " + MaskedPassword(connString));
                        continue;
                    }

                    // Compares the final string exactly, appended credentials included, so two
                    // entries that differ only in key order or inner spacing are both tested and
                    // both kept.
                    if (!AutoReadSystems.Contains(connString)) {
                        //Check whether connection info has sufficient permissions
                        if (!IsValidConnectionString(connString)) {
                            _logger.Warn("Could not confirm connection as valid: " + MaskedPassword(connString));
                            continue;
                        }

                        _logger.Info("Adding auto read system [" + MaskedPassword(connString) + "] to list of databases.");
                        AutoReadSystems.Add(connString);
                    }
                    } catch (Exception ex) {
                        _logger.Error("Could not read auto read system entry: ", ex);
                    }
                }
                //If no systems are defined, inform.
                if (AutoReadSystems.Count == 0) {
                    _logger.Info("No auto read systems defined in " + path);
                }
            } catch (Exception e) {
                _logger.Error("Could not load auto read systems: ", e);
            }
        }

        /// <summary>
        /// Opens and closes a real connection, so each new entry costs a server round trip; any
        /// failure is logged and reported as false, and the finally block closes and disposes the
        /// connection whatever happened.
        /// </summary>
        private bool IsValidConnectionString(string connectionStr) {
            SqlConnection conn = null;
            try {
                conn = new SqlConnection(connectionStr);
                conn.Open();
                conn.Close();
                return true;
            } catch (Exception e) {
                _logger.Error("Connection string gave the following problem: ", e);
                return false;
            } finally {
                if (conn != null) {
                    if (conn.State == ConnectionState.Open) {
                        conn.Close();
                    }
                    conn.Dispose();
                }
            }
        }

        /// <summary>
        /// Returns the builder's normalized form, not the original text. It masks when "password"
        /// appears anywhere in any letter case, or when the builder parsed a password. A string the
        /// builder cannot parse throws here.
        /// </summary>
        public string MaskedPassword(string connectionString) {
            var builder = new SqlConnectionStringBuilder(connectionString);
            //Force mask of password
            if (connectionString.ToLower().Contains("password") || !String.IsNullOrEmpty(builder.Password)) {
                builder.Password = "********";
            }
            return builder.ToString();
        }

        /// <summary>
        /// Returns false only when both user ID and password are empty; a string with just one of
        /// them counts as having credentials and is left unchanged, and integrated security is not
        /// checked.
        /// </summary>
        public bool HasCredentials(string connectionString) {
            var builder = new SqlConnectionStringBuilder(connectionString);
            if (String.IsNullOrEmpty(builder.UserID) && String.IsNullOrEmpty(builder.Password)) {
                return false;
            }
            return true;
        }
    }
}
