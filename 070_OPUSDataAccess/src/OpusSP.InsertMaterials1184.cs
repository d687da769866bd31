/*
 * Builds an SP record whose script creates the InsertMaterials procedure, which adds one Material
 * row from five caller-supplied values, including its GUID key.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("InsertMaterials", 2163, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General , OpusAppVer.Opus60, 1184)]
		public SP InsertMaterials1184()
		{
			SP SPrec = new SP("InsertMaterials", OpusAppVer.Opus60, 0, "" ,  OpusAppVer.Opus60 , 1184);
			// Clears the shared _commandLine field so no text from an earlier script is carried
			// into this one.
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE [dbo].[InsertMaterials]\n";
			_commandLine += "	@MaterialGUID uniqueidentifier,\n";
			_commandLine += "	@MaterialCode varchar(10),\n";
			_commandLine += "	@MaterialName varchar(30),\n";
			_commandLine += "	@PrintOutText varchar(30),\n";
			_commandLine += "	@TreatmentCode_ID int\n";
			_commandLine += "AS\n";
			// NOCOUNT stops the rows-affected message being sent back with each insert.
			_commandLine += "	SET NOCOUNT ON;\n";
			// The caller must supply MaterialGUID, because the procedure generates no key of its
			// own; the three text parameters are varchar, while UpdateMaterials declares the same
			// values as nvarchar.
			_commandLine += "	insert into Material(MaterialGUID,MaterialCode, MaterialName, PrintOutText, TreatmentCode_ID)\n";
			_commandLine += "	values(@MaterialGUID,@MaterialCode, @MaterialName, @PrintOutText, @TreatmentCode_ID)\n";
			SPrec.CommandLine = _commandLine;
			return SPrec;
		}
	}
}
