/*
 * Builds the SP record for the SelectRecordTextTables variant registered under OpusBuild.Sweden.
 * The script returns the lookup result sets in the same fixed order as the other variants, reading
 * the material kinds from their separate tables. Its insurance set joins InsuranceRatesSe,
 * includes InsuranceName and is sorted by insurance code.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 0, OpusBuild.Sweden, OpusAppVer.Opus60, 1189)]			
		public SP SelectRecordTextTablesSe1189()
		{		
			SP SPrec = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 0, ""  ,  OpusAppVer.Opus60 , 1189);         			
			// Clears the shared _commandLine field so no earlier script text remains.
			_commandLine = "";        							
        			
			_commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n" ;
			_commandLine += "            @PriceList_GUID uniqueidentifier\n" ;
			_commandLine += "            AS\n" ;
			_commandLine += "	        SET NOCOUNT ON \n" ;
			_commandLine += "        	\n" ;
			// Each statement returns one result set, and callers read them in this order.
			_commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n" ;
			_commandLine += "	        SELECT MaterialGUID, MaterialName, TreatmentCode_ID FROM Material;\n" ;
			_commandLine += "	        SELECT LinerGUID, LinerName, TreatmentCode_ID FROM Liner;\n" ;
			_commandLine += "	        SELECT BondingGUID, BondingName, TreatmentCode_ID FROM Bonding;\n" ;
			_commandLine += "	        SELECT EtchGUID, EtchName, TreatmentCode_ID FROM Etch;\n" ;
			_commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n" ;
			_commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n" ;
			// The LEFT JOIN yields one row per price and treatment-code link, or one row with a
			// null code for an unlinked price.
			_commandLine += "	        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n" ;
			_commandLine += "	        left Join \n" ;
			_commandLine += "	        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n" ;
			_commandLine += "	        SELECT * FROM Prices;\n" ;
			_commandLine += "	        SELECT * FROM ICD10;\n" ;
			_commandLine += "	        SELECT VATID, VatName FROM VAT;\n" ;
			_commandLine += "	        select * from lnkPriceTreatmentCode;\n" ;
			_commandLine += "        	\n" ;
			// Insurances qualify only through InsuranceRatesSe rows on an active, default Type 2
			// price list; several qualifying rate rows repeat the insurance.
			_commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n" ;
			_commandLine += "	        join InsuranceRatesSe on InsuranceRatesSe.Insurance_GUID = Insurance.InsuranceGUID\n" ;
			_commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n" ;
			// Sorted by insurance code, whereas the Norway variants sort by the rates table's
			// SortIndex.
			_commandLine += "	        order by Insurance.InsuranceCode\n" ;
			_commandLine += "\n" ;
			// Returns every Type 1 price list, with no Active filter.
			_commandLine += "	        select * from PriceList where [Type] = 1;\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "	        RETURN      \n" ;						
			SPrec.CommandLine = _commandLine;			
			return SPrec;							
		}								
	}    
}
