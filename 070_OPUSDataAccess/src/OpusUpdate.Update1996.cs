/*
 * Installs an AFTER INSERT trigger on BaseBookingObject that writes one encrypted log row per
 * inserted booking into lnkBaseBookingUserApplication. The table and the Encryptstring and
 * Decryptstring functions are created first when ObjectExist reports them missing. Only then is
 * any existing trigger dropped and the new one created. Inserts made by the Insertghostbooking
 * procedure of update 1968 also fire it.
 */
using System.Text;
using OPUS.Main;

namespace OPUS.DataAccess
{
    /// <summary>
    /// Trigger för att logga intern tidboksbokningar för internet tidboken
    /// Idéen att använda en trigger för detta kom av ingen anledning men skulle vara intressant att se hur ex. performence påverkas av detta.
    /// </summary>
    internal partial class OpusUpdate
    {
        [OpusDB(1996, OpusAppVer.Opus70, 1996, OPUS.Main.OpusBuild.General)]
        public void Update1996()
        {
            if (!DM.ObjectExist(ObjectType.Table, "lnkBaseBookingUserApplication", "lnkBaseBookingUserApplication"))
            {
                this.DM.CreateTable("lnkBaseBookingUserApplication");
            }

            if (!DM.ObjectExist(ObjectType.Function, "Encryptstring", "Encryptstring"))
            {
                this.DM.CreateFunction("Encryptstring");
            }
            if (!DM.ObjectExist(ObjectType.Function, "Decryptstring", "Decryptstring"))
            {
                this.DM.CreateFunction("Decryptstring");
            }

            StringBuilder dropTriggerSQL = new StringBuilder();
            dropTriggerSQL.Append("IF EXISTS (SELECT * \n");
            dropTriggerSQL.Append("           FROM   sys.triggers \n");
            dropTriggerSQL.Append("           WHERE  object_id = Object_id(N'[dbo].[AfterInsertTriggerBaseBookingObject]')) \n");
            dropTriggerSQL.Append("  DROP TRIGGER [dbo].[AfterInsertTriggerBaseBookingObject]");

            StringBuilder createBaseBookingLogTriggerSQL = new StringBuilder();
            createBaseBookingLogTriggerSQL.Append(" \n");
            createBaseBookingLogTriggerSQL.Append("CREATE TRIGGER AfterInsertTriggerBaseBookingObject \n");
            createBaseBookingLogTriggerSQL.Append("ON BaseBookingObject \n");
            // WITH ENCRYPTION hides the trigger's definition text, which then reads as NULL in
            // sys.sql_modules.
            createBaseBookingLogTriggerSQL.Append("WITH ENCRYPTION \n");
            createBaseBookingLogTriggerSQL.Append("AFTER INSERT \n");
            createBaseBookingLogTriggerSQL.Append("AS \n");
            createBaseBookingLogTriggerSQL.Append("  BEGIN \n");
            // Selecting from Inserted covers multi-row inserts: a statement adding three bookings
            // yields three log rows, each keyed by its own BaseBookingID.
            createBaseBookingLogTriggerSQL.Append("      INSERT INTO [lnkBaseBookingUserApplication] \n");
            createBaseBookingLogTriggerSQL.Append("                  ([BaseBooking_ID], \n");
            createBaseBookingLogTriggerSQL.Append("                   [Information]) \n");
            createBaseBookingLogTriggerSQL.Append("      SELECT [BaseBookingID], \n");
            // The logged string joins 'I;', the booking Description, the login name and the client
            // application name with semicolons before encryption. Under the default
            // CONCAT_NULL_YIELDS_NULL setting, a NULL Description makes the whole string NULL.
            createBaseBookingLogTriggerSQL.Append("             dbo.Encryptstring('I;' + Description + ';' + SYSTEM_USER + ';' + App_name(), 'ENCRYPTION_PASSPHRASE_PLACEHOLDER') \n");
            createBaseBookingLogTriggerSQL.Append("      FROM   Inserted \n");
            createBaseBookingLogTriggerSQL.Append("  END ");
            // Drop and create go out as two separate ExecuteSQL calls because CREATE TRIGGER must
            // start its own batch. Dropping first lets the update run where the trigger already
            // exists.
            this.MSSQLDM.ExecuteSQL(dropTriggerSQL.ToString());
            this.MSSQLDM.ExecuteSQL(createBaseBookingLogTriggerSQL.ToString());
        }
    }
}
