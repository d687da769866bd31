/*
 * Builds the T-SQL scripts that create stored procedures for two tables, PayTerminalLogical and
 * PayTerminalLink, plus one lookup that matches logical terminals to PayTerminalPhysical rows by
 * computer. Each method creates an SP object tagged with the procedure name and OpusAppVer.Opus60.
 * It then writes the CREATE PROCEDURE text into the shared _commandLine field, copies that text
 * into CommandLine and returns the object; none of the scripts is run here. Every method clears
 * _commandLine first, so the methods can be called in any order, but the field only holds the last
 * script built. The procedure built by UpdatePayTerminalLogical calls
 * SelectPayTerminalLogicalList, so that procedure must exist in the database before the update
 * procedure runs.
 */
using OPUS.Main;

namespace OPUS.DataAccess
{
    // -- PayTerminalLink ----------------------------------------

    internal partial class OpusSP
    {
        #region SP SelectAvailablePayTerminals
        /// <summary>
        /// Run an SQL script for creating SP SelectAvailablePayTerminals
        /// </summary>
        [OpusDBAttribute("SelectAvailablePayTerminals", 5911, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectAvailablePayTerminals()
        {
            // The SP holds only the procedure name and version at this point; the script text is
            // attached later through CommandLine.
            SP objSP = new SP("SelectAvailablePayTerminals", OpusAppVer.Opus60, 0, "");
            // _commandLine is a field shared by every builder in this class, so it is emptied
            // first. Without this, the previous procedure's text would come first and the script
            // would hold two CREATE PROCEDURE statements.
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectAvailablePayTerminals \n";
            // Both parameters default to 0, so a call that omits them filters on BusinessID = 0
            // and ComputerID = 0 instead of returning every row.
            _commandLine += "@BusinessID int = 0, \n";
            _commandLine += "@ComputerID int = 0 \n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "row from table PayTerminalLogical\n";
            _commandLine += "*/\n";
            // SET NOCOUNT ON suppresses the rows-affected message, so the caller receives only the
            // result set.
            _commandLine += "SET NOCOUNT ON;\n";
            _commandLine += "SELECT   PTLogicalID, PTPhysicalID, Name, SubID, BusinessID, MerchantID \n";
            _commandLine += "FROM\tPayTerminalLogical L \n";
            // The subquery collects the physical terminal IDs that belong to @ComputerID. A
            // logical terminal is returned only when its physical ID is in that set and its
            // BusinessID also matches. Example: if ComputerID 3 owns physical terminals 10 and 11
            // and BusinessID is 1, only logical rows on 10 or 11 with BusinessID 1 come back.
            _commandLine += "WHERE\t(L.PTPhysicalID IN \n";
            _commandLine += "\t(SELECT\tP.PTPhysicalID \n";
            _commandLine += "\tFROM\tPayTerminalPhysical P \n";
            _commandLine += "\tWHERE\tComputerID = @ComputerID)) AND \n";
            _commandLine += "\t(BusinessID = @BusinessID) \n";
            _commandLine += "RETURN \n";
            // Copying the finished text into the SP object is what hands the script to the caller,
            // because the next builder overwrites the field.
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP SelectAvailablePayTerminals

        #region SP SelectPayTerminalLogicalList
        /// <summary>
        /// Run an SQL script for creating SP SelectPayTerminalLogicalList
        /// </summary>
        [OpusDBAttribute("SelectPayTerminalLogicalList", 5912, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPayTerminalLogicalList()
        {
            // Unlike the filtered lookup, this procedure takes no parameters and returns every
            // logical terminal, with the same six columns.
            SP objSP = new SP("SelectPayTerminalLogicalList", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalLogicalList\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPayTerminalLogical \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            _commandLine += "SELECT   PTLogicalID, PTPhysicalID, Name, SubID, BusinessID, MerchantID \n";
            _commandLine += "FROM PayTerminalLogical\n";
            _commandLine += "RETURN\n";
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP SelectPayTerminalLogicalList

        #region SP DeletePayTerminalLogical
        /// <summary>
        /// Run an SQL script for creating SP DeletePayTerminalLogical
        /// </summary>
        [OpusDBAttribute("DeletePayTerminalLogical", 5913, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletePayTerminalLogical()
        {
            SP objSP = new SP("DeletePayTerminalLogical", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeletePayTerminalLogical\n";
            _commandLine += "( \n";
            _commandLine += "\t@PTLogicalID int \n";
            _commandLine += ") \n";
            _commandLine += "AS\n";
            // SET NOCOUNT OFF keeps the rows-affected count, so the caller can tell a deleted row
            // (count 1) from an unknown PTLogicalID (count 0).
            _commandLine += "SET NOCOUNT OFF; \n";
            _commandLine += "DELETE FROM PayTerminalLogical WHERE (PTLogicalID = @PTLogicalID)\n";

            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP DeletePayTerminalLogical

        #region SP InsertPayTerminalLogical
        /// <summary>
        /// Run an SQL script for creating SP InsertPayTerminalLogical
        /// </summary>
        [OpusDBAttribute("InsertPayTerminalLogical", 5914, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertPayTerminalLogical()
        {
            SP objSP = new SP("InsertPayTerminalLogical", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertPayTerminalLogical\n";
            _commandLine += "(\n";
            _commandLine += "\t@PTPhysicalID int,\n";
            _commandLine += "\t@Name varchar(30), \n";
            // This fragment has no trailing newline, so @SubID and @BusinessID end up on one line
            // of the script. T-SQL treats the tab as ordinary whitespace, so the parameter list is
            // unaffected.
            _commandLine += "\t@SubID Int, ";
            _commandLine += "\t@BusinessID Int, \n";
            _commandLine += "\t@MerchantID Int \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO PayTerminalLogical\n";
            _commandLine += "\t([PTPhysicalID], [Name], [SubID], [BusinessID], [MerchantID])\n";
            _commandLine += "VALUES(@PTPhysicalID, @Name, @SubID, @BusinessID, @MerchantID);\n";
            // After the insert, the row is read back by the identity value the insert generated,
            // so the caller gets the stored row including its new PTLogicalID.
            _commandLine += "Select * from PayTerminalLogical where PTLogicalID = @@IDENTITY\n";
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP InsertPayTerminalLogical

        #region SP UpdatePayTerminalLogical
        /// <summary>
        /// Run an SQL script for creating SP UpdatePayTerminalLogical
        /// </summary>
        [OpusDBAttribute("UpdatePayTerminalLogical", 5915, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdatePayTerminalLogical()
        {
            SP objSP = new SP("UpdatePayTerminalLogical", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePayTerminalLogical\n";
            _commandLine += "(\n";
            _commandLine += "\t@PTLogicalID int,\n";
            _commandLine += "\t@PTPhysicalID int,\n";
            _commandLine += "\t@Name varchar(30), \n";
            // Same single-line parameter layout as in the insert script; T-SQL accepts it
            // unchanged.
            _commandLine += "\t@SubID Int, ";
            _commandLine += "\t@BusinessID Int, \n";
            _commandLine += "\t@MerchantID Int \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\tUPDATE PayTerminalLogical\n";
            // Every column except the key is overwritten, so the caller must pass current values
            // for any field it does not mean to change.
            _commandLine += "\tSET [PTPhysicalID]=@PTPhysicalID, [Name]=@Name, [SubID]=@SubID, [BusinessID]=@BusinessID, [MerchantID]=@MerchantID \n";
            _commandLine += "\tWHERE     (PTLogicalID = @PTLogicalID);\n";
            _commandLine += "\n";
            // Instead of the updated row, this procedure returns the whole PayTerminalLogical list
            // by executing SelectPayTerminalLogicalList. That procedure therefore has to exist
            // when this one runs.
            _commandLine += "Exec SelectPayTerminalLogicalList\n";
 
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP UpdatePayTerminalLogical

        #region SP SelectPayTerminalLink
        /// <summary>
        /// Run an SQL script for creating SP SelectPayTerminalLink
        /// </summary>
        [OpusDBAttribute("SelectPayTerminalLink", 5920, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPayTerminalLink()
        {
            // Unlike SelectAvailablePayTerminals, this lookup reads PayTerminalLink directly and
            // does not go through the physical-terminal table.
            SP objSP = new SP("SelectPayTerminalLink", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalLink \n";
            _commandLine += "@BusinessID int = 0, \n";
            _commandLine += "@ComputerID int = 0 \n";
            _commandLine += "AS\n";
            _commandLine += "/*\n";
            _commandLine += "Returns:\n";
            _commandLine += "All rows from table PayTerminalLink matching business and computer ID\n";
            _commandLine += "*/\n";
            _commandLine += "SET NOCOUNT ON;\n";
            // SELECT * returns whatever columns PayTerminalLink has, so the shape of the result
            // follows the table definition.
            _commandLine += "SELECT * \n";
            _commandLine += "FROM PayTerminalLink\n";
            // Both filters are exact matches and both parameters default to 0, so omitting a
            // parameter matches only rows where that column is 0.
            _commandLine += "WHERE BusinessID = @BusinessID AND ComputerID = @ComputerID \n";
            _commandLine += "RETURN \n";
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP SelectPayTerminalLink

        #region SP DeletePayTerminalLink
        /// <summary>
        /// Run an SQL script for creating SP DeletePayTerminalLink
        /// </summary>
        [OpusDBAttribute("DeletePayTerminalLink", 5921, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP DeletePayTerminalLink()
        {
            SP objSP = new SP("DeletePayTerminalLink", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.DeletePayTerminalLink\n";
            _commandLine += "( \n";
            _commandLine += "\t@PTLinkID int \n";
            _commandLine += ") \n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF; \n";
            // The key is the link's own PTLinkID, not the logical terminal ID. With SET NOCOUNT
            // OFF, the count reports 0 when no link has that ID.
            _commandLine += "DELETE FROM PayTerminalLink WHERE (PTLinkID = @PTLinkID)\n";

            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP DeletePayTerminalLink

        #region SP InsertPayTerminalLink
        /// <summary>
        /// Run an SQL script for creating SP InsertPayTerminalLink
        /// </summary>
        [OpusDBAttribute("InsertPayTerminalLink", 5922, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP InsertPayTerminalLink()
        {
            SP objSP = new SP("InsertPayTerminalLink", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.InsertPayTerminalLink\n";
            _commandLine += "(\n";
            // The parameter order here (business, logical terminal, computer) is the order the
            // column list and VALUES clause below follow.
            _commandLine += "\t@BusinessID Int, \n";
            _commandLine += "\t@PTLogicalID int,\n";
            _commandLine += "\t@ComputerID Int \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "INSERT INTO PayTerminalLink\n";
            _commandLine += "\t([BusinessID], [PTLogicalID], [ComputerID])\n";
            _commandLine += "VALUES(@BusinessID, @PTLogicalID, @ComputerID);\n";
            // Reads the new link back by the generated identity, so the caller receives its
            // PTLinkID along with the stored values.
            _commandLine += "Select * from PayTerminalLink where PTLinkID = @@IDENTITY\n";

            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP InsertPayTerminalLink

        #region SP UpdatePayTerminalLink
        /// <summary>
        /// Run an SQL script for creating SP UpdatePayTerminalLink
        /// </summary>
        [OpusDBAttribute("UpdatePayTerminalLink", 5923, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP UpdatePayTerminalLink()
        {
            SP objSP = new SP("UpdatePayTerminalLink", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.UpdatePayTerminalLink\n";
            _commandLine += "(\n";
            _commandLine += "\t@PTLinkID int,\n";
            _commandLine += "\t@BusinessID Int, \n";
            _commandLine += "\t@PTLogicalID int,\n";
            _commandLine += "\t@ComputerID Int \n";
            _commandLine += ")\n";
            _commandLine += "AS\n";
            _commandLine += "SET NOCOUNT OFF;\n";
            _commandLine += "\tUPDATE PayTerminalLink\n";
            // All three non-key columns are replaced together, so a caller changing only the
            // computer must resend the business and logical terminal IDs.
            _commandLine += "\tSET [BusinessID]=@BusinessID, [PTLogicalID]=@PTLogicalID, [ComputerID]=@ComputerID \n";
            _commandLine += "\tWHERE (PTLinkID = @PTLinkID);\n";
            _commandLine += "\n";
            // Unlike the logical-terminal update, this returns only the row with the given
            // PTLinkID. If no row matched, the result set is empty.
            _commandLine += "Select * from PayTerminalLink where PTLinkID = @PTLinkID\n";

            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP UpdatePayTerminalLink

        #region SP SelectPayTerminalLinksAll
        /// <summary>
        /// Run an SQL script for creating SP SelectPayTerminalLinksAll
        /// </summary>
        [OpusDBAttribute("SelectPayTerminalLinksAll", 5924, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General)]
        public SP SelectPayTerminalLinksAll()
        {
            SP objSP = new SP("SelectPayTerminalLinksAll", OpusAppVer.Opus60, 0, "");
            _commandLine = "";
            _commandLine += "CREATE PROCEDURE dbo.SelectPayTerminalLinksAll\n";
            _commandLine += "AS \n";
            _commandLine += "/* \n";
            _commandLine += "Returns: \n";
            _commandLine += "Table \tPayTerminalLink \n";
            _commandLine += "*/ \n";
            _commandLine += "SET NOCOUNT ON; \n";
            // This is the unfiltered version of SelectPayTerminalLink: it returns every link for
            // every business and computer.
            _commandLine += "SELECT * FROM PayTerminalLink\n";
            _commandLine += "RETURN\n";
            objSP.CommandLine = _commandLine;
            return objSP;
        }
        #endregion SP SelectPayTerminalLinksAll

    }
}
