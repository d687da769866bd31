/*
 * Builds an SP record whose script creates the UpdateMaterials procedure, which rewrites the code,
 * name and print text of one Material row found by its GUID.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("UpdateMaterials", 2166, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1184)]
		public SP UpdateMaterials1184()
		{
			SP SPrec = new SP("UpdateMaterials", OpusAppVer.Opus60, 0, "" ,  OpusAppVer.Opus60 , 1184);
			// Clears the shared _commandLine field so this script starts empty.
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE [dbo].[UpdateMaterials]\n";
			_commandLine += "(\n";
			_commandLine += "	@MaterialGUID uniqueidentifier, \n";
			// Declared as nvarchar, while InsertMaterials declares the same values as varchar.
			_commandLine += "	@MaterialCode nvarchar(10),\n";
			_commandLine += "	@MaterialName nvarchar(30),\n";
			_commandLine += "	@PrintOutText nvarchar(30)\n";
			_commandLine += ")\n";
			_commandLine += "AS\n";
			_commandLine += "	SET NOCOUNT ON;\n";
			// The row is matched by GUID alone, with no timestamp check as DeleteMaterials uses,
			// and TreatmentCode_ID is left unchanged.
			_commandLine += "	update Material set MaterialCode = @MaterialCode, MaterialName = @MaterialName, PrintOutText = @PrintOutText\n";
			_commandLine += "	where MaterialGUID = @MaterialGUID\n";
			SPrec.CommandLine = _commandLine;
			return SPrec;
		}
	}
}
