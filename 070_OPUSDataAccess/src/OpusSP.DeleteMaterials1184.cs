/*
 * Builds an SP record whose CommandLine holds the T-SQL script that creates the DeleteMaterials
 * procedure, which removes one Material row matched by both its GUID and its timestamp; the method
 * only assembles text and runs nothing.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess 
{         
	internal partial class OpusSP  
	{          
		[OpusDB("DeleteMaterials", 2167, OpusAppVer.Opus60, 0, OPUS.Main.OpusBuild.General, OpusAppVer.Opus60, 1184)]
		public SP DeleteMaterials1184()
		{
			SP SPrec = new SP("DeleteMaterials", OpusAppVer.Opus60, 0, "", OpusAppVer.Opus60, 1184);
			// _commandLine is a field shared by the methods of the partial class, so it is cleared
			// before appending; otherwise the previous script's text would lead this one.
			_commandLine = "";

			_commandLine += "CREATE PROCEDURE [dbo].[DeleteMaterials]\n";
			_commandLine += "	\n";
			_commandLine += "	(\n";
			_commandLine += "	@MaterialGUID uniqueidentifier,\n";
			_commandLine += "	@TS_Material timestamp\n";
			_commandLine += "	)\n";
			_commandLine += "	\n";
			_commandLine += "AS\n";
			_commandLine += "	/* SET NOCOUNT ON */ \n";
			// Matching TS_Material as well as the GUID leaves a row that changed since the caller
			// read it undeleted, and no error is raised; with NOCOUNT not turned on, the
			// rows-affected count of 0 is the only sign.
			_commandLine += "	delete from Material where MaterialGUID = @MaterialGUID and TS_Material = @TS_Material\n";
			_commandLine += "		\n";
			_commandLine += "	RETURN\n";
			SPrec.CommandLine = _commandLine;
			return SPrec;
		}
	}
}
