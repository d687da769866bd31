// steps of OpusUpdate.Updates1792To1842 that read the classic licence file (BinReaderClassic, left out)
using System;
using System.Linq;
using System.Text;
using System.Data;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
    partial class OpusUpdate
    {
        /// <summary>
        /// Three update steps move resources and bookings, partly only when the BIN value of INI
        /// row 1 reads as file type code 2. Step 1816 runs one conversion for that type. Step 1794
        /// always adds two Resource columns when they are missing and recreates a procedure; for
        /// that type it then ties resources to the businesses whose name they carry. Step 1791, for
        /// that type, makes RespEmployee_ID nullable and runs a conversion. It then turns each
        /// business, and each employee responsible for a booking, into a resource that the bookings
        /// point to. Every step reads BIN the same way, as UTF-16 text handed to BinReaderClassic.
        /// </summary>
        [OpusDB(1816, OpusAppVer.Opus70, 1816)]
        public void Update1816()
        {
            int iReturnValue = 0;
            string sMsg = "";
            string sSQL = "Select BIN from INI where ID = 1";

            object ob = MSSQLDM.ExecuteSQLScalar(sSQL, ref iReturnValue, ref sMsg);

            if (ob != null)
            {
                BinReaderClassic binReader = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])ob));
                if (binReader.TypeofBinfile() == 2)
                {
                    this.DM.RunConvert("Convert7043RemoveStol1");
                }
            }
        }

        [OpusDB(1794, OpusAppVer.Opus70, 1794)]
        public void Update1794()
        {
            //ResourceType ResourceTypeID
            if (!DM.ObjectExist(ObjectType.Column, "Resource", "ResourceType"))
                DM.CreateField("Resource", "ResourceType");
            // Each column is checked on its own, so a database that already has one of the two
            // gets only the missing one.
            if (!DM.ObjectExist(ObjectType.Column, "Resource", "ResourceTypeID"))
                DM.CreateField("Resource", "ResourceTypeID");

            DM.CreateSP("SelectEmployeeResourceByEmployeeID");

            int iReturnValue = 0;
            string sMsg = "";
            string sSQL = "Select BIN from INI where ID = 1";
            object ob = MSSQLDM.ExecuteSQLScalar(sSQL, ref iReturnValue, ref sMsg);

            if (ob != null)
            {
                BinReaderClassic binReader = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])ob));
                if (binReader.TypeofBinfile() == 2)
                {
                    // The first UPDATE gives type 2 to every resource whose name equals a
                    // business's DisplayedName. The second UPDATE has no WHERE, so every resource
                    // gets the ActorID of the business with exactly its name, or NULL when no
                    // business has that name. If two businesses share a resource's name, the
                    // subquery returns more than one row and the statement fails.
                    this.MSSQLDM.ExecuteSQL(
                     "UPDATE Resource " +
                     "SET    ResourceType = 2 " +
                     "WHERE  ResourceName IN (SELECT DisplayedName " +
                     "                        FROM   Business) " +
                     "UPDATE Resource " +
                     "SET    ResourceTypeID = (SELECT actorID " +
                     "                         FROM   Business " +
                     "                         WHERE  DisplayedName = ResourceName) " +
                     "",
                     ref iReturnValue, ref sMsg);
                }
            }
        }

        [OpusDB(1791, OpusAppVer.Opus70, 1791)]
        public void Update1791()
        {
            int iReturnValue = 0;
            string sMsg = "";
            string sSQL = "Select BIN from INI where ID = 1";
            object ob = MSSQLDM.ExecuteSQLScalar(sSQL, ref iReturnValue, ref sMsg);

            if (ob != null)
            {
                BinReaderClassic binReader = new BinReaderClassic(System.Text.Encoding.Unicode.GetString((byte[])ob));
                if (binReader.TypeofBinfile() == 2)
                {
                    // This ALTER comes first in the step, before the conversion and the SQL below.
                    // That SQL treats a RespEmployee_ID of 0 or NULL alike as no responsible
                    // employee.
                    MSSQLDM.ExecuteSQL("ALTER TABLE [dbo].[BookingObject] ALTER COLUMN [RespEmployee_ID] INT NULL", ref iReturnValue, ref sMsg);
                    DM.RunConvert("Convert7042_TimeavtaleToBookingWhereBIDIsNull");

                    // Each transaction stores the source ActorID in Resource.Description, uses it
                    // to link the bookings, and then clears Description on every resource. In the
                    // first, each business becomes a resource in room 1, and bookings without a
                    // responsible employee get the resource of their base booking's business. In
                    // the second, each responsible employee becomes a resource named by a
                    // four-digit number and the full name: EmployeeNo 7 gives '0007 First Last',
                    // while RIGHT keeps only the last four digits, so 12345 gives '2345'. Those
                    // bookings then point to that resource, and lnkEmployeeResource links employee
                    // and resource at priority 0.
                    this.MSSQLDM.ExecuteSQL(
                     "BEGIN TRAN " +
                     "INSERT [Resource] " +
                     "       ([Room_ID], " +
                     "        [ResourceName], " +
                     "        Description) " +
                     "SELECT 1, " +
                     "       DisplayedName, " +
                     "       ActorID " +
                     "FROM   Business " +
                     "UPDATE BookingObject " +
                     "SET    Resource_ID = (SELECT ResourceID " +
                     "                      FROM   [Resource] " +
                     "                             INNER JOIN BaseBookingObject " +
                     "                               ON Business_ID = Cast(Resource.Description AS INT) " +
                     "                                  AND BookingObject.BookingID = BaseBookingObject.BaseBookingID) " +
                     "WHERE  RespEmployee_ID = 0 " +
                     "        OR RespEmployee_ID IS NULL " +
                     "UPDATE Resource " +
                     "SET    Description = '' " +
                     "COMMIT TRAN " +

                     "BEGIN TRAN " +
                     "INSERT [Resource] " +
                     "       ([Room_ID], " +
                     "        [ResourceName], " +
                     "        Description) " +
                     "SELECT 1, " +
                     "       RIGHT('0000' + Convert(varchar, EmployeeNo), 4) + ' ' + FirstName + ' ' + LastName, " +
                     "       ActorID " +
                     "FROM   Employee " +
                     "WHERE  ActorID IN (SELECT DISTINCT RespEmployee_ID " +
                     "                   FROM   BookingObject " +
                     "                   WHERE  RespEmployee_ID > 0) " +
                     "UPDATE BookingObject " +
                     "SET    Resource_ID = (SELECT ResourceID " +
                     "                      FROM   [Resource] " +
                     "                      WHERE  RespEmployee_ID = Cast(Resource.Description AS INT)) " +
                     "WHERE  RespEmployee_ID > 0 " +
                     "INSERT lnkEmployeeResource " +
                     "       (Employee_ID, " +
                     "        Resource_ID, " +
                     "        Priority) " +
                     "SELECT ActorID, " +
                     "       ResourceID, " +
                     "       0 " +
                     "FROM   [Resource] " +
                     "       INNER JOIN Employee " +
                     "         ON ActorID = Cast(Resource.Description AS INT) " +
                     "UPDATE Resource " +
                     "SET    Description = '' " +
                     "COMMIT TRAN ",
                     ref iReturnValue, ref sMsg);
                }
            }
        }
    }
}
