/*
 * Checks that PayTerminalController.CreatePayTerminal builds a terminal from rows handed over by a
 * fetcher instead of the database, and reports the terminal type taken from those rows. The
 * fetcher's link lookup gives logical ID 7, logical row 7 points at physical row 3, and the type
 * given to the fetcher's constructor fills that row. A Worldline row yields a terminal of that
 * type, while a BBS row raises OpusException whose inner exception names WrapperBBS.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.DataAccess.Main;
using OPUS.General;
using Xunit;

namespace PayTerminals.Tests
{
    /// <summary>
    /// PayTerminalController choosing the wrapper assembly from the physical terminal row's type
    /// and loading it from beside the program; the fetcher gives the rows instead of the database.
    /// </summary>
    public class PayTerminalControllerTests
    {
        /// <summary>
        /// Every call returns the same fixed data; only the type value changes, and it comes from
        /// the constructor.
        /// </summary>
        private class RowsFetcher : PayTerminalFetcher
        {
            private readonly int _type;
            public RowsFetcher(int type) { _type = type; }

            /// <summary>
            /// Returns 7 for any business and computer IDs, which is the only logical row built
            /// below.
            /// </summary>
            public override int GetPayTerminalLinkLogicalID(int BusinessID, int ComputerID) { return 7; }

            public override DataSet GetPayTerminals()
            {
                DataSet ds = new DataSet("PayTerminalDataSet");
                DataTable phys = ds.Tables.Add("PayTerminalPhysical");
                // The seven string columns are added first, so the values in the physical Rows.Add
                // fill them in this order; Rows.Add matches values to columns by position.
                foreach (string c in new[] { "IPAddress", "ExtraID", "TerminalID", "Brand", "Model", "WrapperPathName", "WrapperInterface" })
                    phys.Columns.Add(c, typeof(string));
                phys.Columns.Add("PTPhysicalID", typeof(int));
                phys.Columns.Add("SupportedTermType", typeof(int));
                phys.Columns.Add("PTType", typeof(int));
                phys.Columns.Add("ComputerID", typeof(int));
                phys.Columns.Add("ManualPayment", typeof(bool));
                // A primary key makes rows findable by ID, and a second row with ID 3 would throw
                // on Add.
                phys.PrimaryKey = new[] { phys.Columns["PTPhysicalID"] };
                // By position: PTPhysicalID 3, SupportedTermType _type, PTType 0, ComputerID 2,
                // ManualPayment false.
                phys.Rows.Add("127.0.0.1", "", "T1", "Brand", "Model", "", "", 3, _type, 0, 2, false);

                DataTable logical = ds.Tables.Add("PayTerminalLogical");
                logical.Columns.Add("PTLogicalID", typeof(int));
                logical.Columns.Add("PTPhysicalID", typeof(int));
                logical.Columns.Add("MerchantID", typeof(string));
                logical.PrimaryKey = new[] { logical.Columns["PTLogicalID"] };
                // Logical 7 joins physical 3 with merchant M-1.
                logical.Rows.Add(7, 3, "M-1");
                return ds;
            }
        }

        [Fact]
        public void The_row_type_chooses_the_wrapper_assembly_beside_the_program()
        {
            PayTerminal terminal = PayTerminalController.CreatePayTerminal(1, 2,
                new RowsFetcher((int)PayTerminalBase.PayTerminalTypes.ptWorldline));
            Assert.NotNull(terminal);
            Assert.Equal(PayTerminalBase.PayTerminalTypes.ptWorldline, terminal.TerminalType());

            // No WrapperBBS.dll is deployed here: the controller names the file it looked for.
            OpusException missing = Assert.Throws<OpusException>(() => PayTerminalController.CreatePayTerminal(1, 2,
                new RowsFetcher((int)PayTerminalBase.PayTerminalTypes.ptBBS)));
            // The file name is checked on the inner exception's text, so an OpusException without
            // an inner exception fails here with NullReferenceException.
            Assert.Contains("WrapperBBS", missing.InnerException.ToString());
        }
    }
}
