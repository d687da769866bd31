/*
 * Builds the SP record for the SelectRecordTextTables procedure variant registered under
 * OpusBuild.Iceland. The script returns a fixed sequence of lookup result sets: treatment codes,
 * the four material kinds, colours, measurements, prices with their treatment-code links, the
 * remaining price and code tables, insurances, and type-1 price lists. Callers reading the sets by
 * position depend on this order. It differs from the other build variants in joining
 * InsuranceRatesIs and in returning InsuranceName.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 0, OpusBuild.Iceland, OpusAppVer.Opus60, 1189)]			
		public SP SelectRecordTextTablesIs1189()
		{		
			// The record name given here is the procedure name created by the script below.
			SP SPrec = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 0, ""  ,  OpusAppVer.Opus60 , 1189);         			
			// Clears the shared _commandLine field before the script is appended.
			_commandLine = "";        							
        			
						
			_commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n" ;
			_commandLine += "            @PriceList_GUID uniqueidentifier\n" ;
			_commandLine += "            AS\n" ;
			_commandLine += "	        SET NOCOUNT ON \n" ;
			_commandLine += "        	\n" ;
			// Each statement produces its own result set, and they come back in this order.
			_commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n" ;
			_commandLine += "	        SELECT MaterialGUID, MaterialName, TreatmentCode_ID FROM Material;\n" ;
			_commandLine += "	        SELECT LinerGUID, LinerName, TreatmentCode_ID FROM Liner;\n" ;
			_commandLine += "	        SELECT BondingGUID, BondingName, TreatmentCode_ID FROM Bonding;\n" ;
			_commandLine += "	        SELECT EtchGUID, EtchName, TreatmentCode_ID FROM Etch;\n" ;
			_commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n" ;
			_commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n" ;
			// The LEFT JOIN returns a price once for each treatment-code link, and once with a
			// null TreatmentCode_ID when it has none.
			_commandLine += "	        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n" ;
			_commandLine += "	        left Join \n" ;
			_commandLine += "	        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n" ;
			_commandLine += "	        SELECT * FROM Prices;\n" ;
			_commandLine += "	        SELECT * FROM ICD10;\n" ;
			_commandLine += "	        SELECT VATID, VatName FROM VAT;\n" ;
			_commandLine += "	        select * from lnkPriceTreatmentCode;\n" ;
			_commandLine += "        	\n" ;
			// Insurances are limited to those with rate rows on an active, default price list of
			// Type 2; an insurance with several such rows appears once per row.
			_commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, InsuranceName, Description  from Insurance \n" ;
			_commandLine += "	        join InsuranceRatesIs on InsuranceRatesIs.Insurance_GUID = Insurance.InsuranceGUID\n" ;
			_commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n" ;
			// Sorted by insurance code, whereas the Norway variants sort by the rates table's
			// SortIndex.
			_commandLine += "	        order by Insurance.InsuranceCode\n" ;
			_commandLine += "\n" ;
			// Returns every price list of Type 1, with no Active or DefaultList condition.
			_commandLine += "	        select * from PriceList where [Type] = 1;\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "	        RETURN      \n" ;					
			SPrec.CommandLine = _commandLine;			
			return SPrec;							
		}								
	}    
}
