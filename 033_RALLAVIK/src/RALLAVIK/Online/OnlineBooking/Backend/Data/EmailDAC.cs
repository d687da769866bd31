using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Text;

using BELSAVEL.DesktopApplication;

using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Backend.Entities;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// Class for Email settings saving and retrieving.
    /// </summary>
    public sealed class EmailDAC : BaseDAC
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="EmailDAC"/> class.
        /// </summary>
        /// <param name="connectionString">The string that will be used for connecting to backend.</param>
        public EmailDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// Gets the email settings.
        /// </summary>
        /// <param name="pBusinessID">The business id for filtering out email settings from database.</param>
        /// <returns>Email settings entity</returns>
        internal EmailSettings GetEmailSettings(int pBusinessID)
        {
            StringBuilder sqlStatement = new StringBuilder();

            // The column names here must match the keys read in MapEmailSettings.
            sqlStatement.Append("SELECT EmailSettingGUID, \n");
            sqlStatement.Append("       Business_ID, \n");
            sqlStatement.Append("       SenderName, \n");
            sqlStatement.Append("       SenderEmail, \n");
            sqlStatement.Append("       SMTPServer, \n");
            sqlStatement.Append("       SMTPPort, \n");
            sqlStatement.Append("       UseVerification, \n");
            sqlStatement.Append("       SMTPUsername, \n");
            sqlStatement.Append("       SMTPPassword, \n");
            sqlStatement.Append("       BCC, \n");
            sqlStatement.Append("       CC \n");
            sqlStatement.Append("FROM   EmailSetting \n");
            sqlStatement.Append("WHERE  Business_ID = @BusinessID ");

            var parameters = new List<SqlParameter>
                {
                    new SqlParameter("@BusinessID", pBusinessID)
                };

            // One row per business is assumed; only the first returned row is mapped.
            var emailSettingsDataSet = ExecuteQuery(sqlStatement.ToString(), parameters, CommandType.Text);

            return MapEmailSettings(emailSettingsDataSet);
        }

        /// <summary>
        /// Saves the email settings.
        /// </summary>
        /// <param name="pEmailSettings">Email settings entity model.</param>
        /// <returns>Number of rows affected</returns>
        internal int SaveEmailSettings(EmailSettings pEmailSettings)
        {
            // Gets initial email settings for selected business from database
            EmailSettings initialEmailSettings = GetEmailSettings(pEmailSettings.BusinessID);

            // Every parameter is bound for both INSERT and UPDATE, so both statements must use all
            // of them.
            var parameters = new List<SqlParameter>()
                               {
                                   CreateSqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID", pEmailSettings.BusinessID),
                                   CreateSqlParameter("@SenderName", SqlDbType.VarChar, 50, "SenderName", pEmailSettings.Sendername),
                                   CreateSqlParameter("@SMTPServer", SqlDbType.VarChar, 50, "SMTPServer", pEmailSettings.SMTPServer),
                                   CreateSqlParameter("@UseVerification", SqlDbType.Bit, 1, "UseVerification", pEmailSettings.UseAuthentication),
                                   CreateSqlParameter("@SMTPUsername", SqlDbType.VarChar, 50, "SMTPUsername", pEmailSettings.SMTPUsername),
                                   CreateSqlParameter("@SMTPPassword", SqlDbType.VarBinary, 0, "SMTPPassword", EncryptPassword(pEmailSettings.SMTPPassword)),
                                   CreateSqlParameter("@SenderEmail", SqlDbType.VarChar, 50, "SenderEmail", pEmailSettings.SenderEmail),
                                   CreateSqlParameter("@SMTPPort", SqlDbType.Int, 5, "SMTPPort", pEmailSettings.SMTPPort),
                                   CreateSqlParameter("@BCC", SqlDbType.VarChar, 255, "BCC", ConcatStringList(pEmailSettings.BCC)),
                                   CreateSqlParameter("@CC", SqlDbType.VarChar, 255, "CC", ConcatStringList(pEmailSettings.CC))
                               };

            // An existing row decides between INSERT and UPDATE, so the read and the write are not
            // atomic; two concurrent saves for a new business can both insert.
            string commandText;

            if (initialEmailSettings == null)
            {
                // insert new email settings
                parameters.Add(CreateSqlParameter("@EmailSettingGUID", SqlDbType.UniqueIdentifier, 0, "EmailSettingGUID", Guid.NewGuid()));
                // SQL Server parameter names are case-insensitive, so @SMTPUserName here binds to
                // @SMTPUsername.
                commandText = "INSERT INTO EmailSetting (EmailSettingGUID, Business_ID, SenderName, SenderEmail, SMTPServer, SMTPPort, UseVerification, SMTPUserName, SMTPPassword, BCC, CC) " +
                              "VALUES (@EmailSettingGUID, @Business_ID, @SenderName, @SenderEmail, @SMTPServer, @SMTPPort, @UseVerification, @SMTPUserName, @SMTPPassword, @BCC, @CC) ";
            }
            else
            {
                // Update existing email settings
                commandText = "UPDATE EmailSetting SET Business_ID = @Business_ID, Sendername = @Sendername, SenderEmail = @SenderEmail, "+
                                                "SMTPServer = @SMTPServer, SMTPPort = @SMTPPort, UseVerification = @UseVerification, " +
                                                "SMTPUsername = @SMTPUsername, SMTPPassword = @SMTPPassword, BCC = @BCC, CC = @CC " +
                              "WHERE Business_ID = @Business_ID ";
            }

            // Returns the affected row count, normally 1 for either branch.
            return ExecuteNonQuery(commandText, parameters, System.Data.CommandType.Text);
        }

        /// <summary>
        /// Creates the SQL parameter.
        /// </summary>
        /// <param name="parameterName">Name of the parameter.</param>
        /// <param name="dbType">Type of the db.</param>
        /// <param name="size">The size.</param>
        /// <param name="sourceColumn">The source column.</param>
        /// <param name="value">The value.</param>
        /// <returns>Created SqlParameter</returns>
        private SqlParameter CreateSqlParameter(string parameterName, SqlDbType dbType, int size, string sourceColumn, object value)
        {
            // A null value is sent as DBNull, so null text properties are stored as NULL.
            return new SqlParameter(parameterName, dbType, size, sourceColumn)
                       {
                           Value = value ?? DBNull.Value
                       };
        }

        /// <summary>
        /// Concats the string list with ";".
        /// </summary>
        /// <param name="pList">The string list.</param>
        /// <returns>One string with given inputs</returns>
        private string ConcatStringList(List<string> pList)
        {
            // Null and empty lists both store an empty string, which reads back as no entries.
            if (pList == null || pList.Count == 0)
            {
                return string.Empty;
            }

            var stringBuilder = new StringBuilder();

            stringBuilder.Append(pList[0]);

            // Entries are joined with ";" and no escaping, so an address containing ";" is split
            // apart on reading; e.g. ["a@x", "b@y"] stores "a@x;b@y".
            for (int i = 1; i < pList.Count; i++)
            {
                stringBuilder.Append(";");
                stringBuilder.Append(pList[i]);
            }

            return stringBuilder.ToString();
        }

        /// <summary>
        /// Encrypts the specified password.
        /// </summary>
        /// <param name="password">The password.</param>
        /// <returns>Blowfish encrypted byte array</returns>
        private object EncryptPassword(string password)
        {
            // A null password (no authentication) is stored as NULL; surrounding whitespace is
            // never stored.
            if (password == null)
            {
                return null;
            }

            var sMTPPassword = password.Trim();
            sMTPPassword = Convert.ToString(Blowfish.Encrypt("BLOWFISH_KEY_PLACEHOLDER", sMTPPassword));

            // The encrypted text is stored as bytes in the machine's default code page, so
            // MapEmailSettings must decode with the same encoding on a machine with the same code
            // page.
            return System.Text.Encoding.Default.GetBytes(sMTPPassword);
        }

        /// <summary>
        /// Maps the email settings.
        /// </summary>
        /// <param name="pEmailSettingsDataSet">The email settings data set.</param>
        /// <returns>Email settings entity</returns>
        private EmailSettings MapEmailSettings(DataSet pEmailSettingsDataSet)
        {
            var dataSet = pEmailSettingsDataSet;
            // No matching row returns null, which SaveEmailSettings uses to choose an insert.
            if (pEmailSettingsDataSet.Tables[0].Rows.Count == 0)
            {
                return null;
            }

            var dataRow = dataSet.Tables[0].Rows[0];

            var emailSettings = new EmailSettings()
                {
                    Sendername = dataRow["SenderName"] as string,
                    SenderEmail = dataRow["SenderEmail"] as string,
                    SMTPServer = dataRow["SMTPServer"] as string,
                    SMTPUsername = dataRow["SMTPUsername"] as string
                };

            // A NULL password column yields an empty string, not null.
            if (!DBNull.Value.Equals(dataRow["SMTPPassword"]))
            {
                byte[] retrievedSMTPPassword = (byte[])dataRow["SMTPPassword"];
                var stringBlowfish = System.Text.Encoding.Default.GetString(retrievedSMTPPassword);
                emailSettings.SMTPPassword = Blowfish.Decrypt("BLOWFISH_KEY_PLACEHOLDER", stringBlowfish);
            }
            else
            {
                emailSettings.SMTPPassword = "";
            }

            // A NULL UseVerification is treated as false.
            emailSettings.UseAuthentication = !DBNull.Value.Equals(dataRow["UseVerification"]) && (bool)dataRow["UseVerification"];

            // A NULL port leaves the entity's default port unchanged.
            if (!DBNull.Value.Equals(dataRow["SMTPPort"]))
            {
                emailSettings.SMTPPort = (int)dataRow["SMTPPort"];
            }

            if (!DBNull.Value.Equals(dataRow["BCC"]))
            {
                // This assumes the entity has already created the BCC and CC lists.
                emailSettings.BCC.AddRange(dataRow["BCC"].ToString().Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries));
            }

            if (!DBNull.Value.Equals(dataRow["CC"]))
            {
                emailSettings.CC.AddRange(dataRow["CC"].ToString().Split(";".ToCharArray(), StringSplitOptions.RemoveEmptyEntries));
            }

            return emailSettings;
        }
    }
}
