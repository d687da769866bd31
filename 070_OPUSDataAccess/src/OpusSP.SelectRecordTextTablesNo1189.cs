/*
 * Builds the SP record for the SelectRecordTextTables variant registered under OpusBuild.Norway.
 * The script returns the same fixed order of lookup result sets as the other variants, with the
 * material kinds read from their separate Material, Liner, Bonding and Etch tables. Its insurance
 * set uses InsuranceRatesNo, omits InsuranceName and is sorted by SortIndex, so callers must not
 * expect that column here.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 0, OpusBuild.Norway, OpusAppVer.Opus60, 1189)]			
		public SP SelectRecordTextTablesNo1189()
		{		
			SP SPrec = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 0, ""  ,  OpusAppVer.Opus60 , 1189);         			
			// Clears the shared _commandLine field so only this script is stored.
			_commandLine = "";        							
        			
						
			_commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n" ;
			_commandLine += "            @PriceList_GUID uniqueidentifier\n" ;
			_commandLine += "            AS\n" ;
			_commandLine += "	        SET NOCOUNT ON \n" ;
			_commandLine += "        	\n" ;
			// Result sets are consumed by position, so statements must keep this order.
			_commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n" ;
			_commandLine += "	        SELECT MaterialGUID, MaterialName, TreatmentCode_ID FROM Material;\n" ;
			_commandLine += "	        SELECT LinerGUID, LinerName, TreatmentCode_ID FROM Liner;\n" ;
			_commandLine += "	        SELECT BondingGUID, BondingName, TreatmentCode_ID FROM Bonding;\n" ;
			_commandLine += "	        SELECT EtchGUID, EtchName, TreatmentCode_ID FROM Etch;\n" ;
			_commandLine += "	        SELECT TreatmentColourID, ColourName FROM TreatmentColour;\n" ;
			_commandLine += "	        SELECT MeasurementID, MeasurementName FROM Measurement;\n" ;
			// A price appears once per linked treatment code, or once with a null code when
			// unlinked.
			_commandLine += "	        select lnkPriceTreatmentCode.TreatmentCode_ID, Price.* from Price\n" ;
			_commandLine += "	        left Join \n" ;
			_commandLine += "	        lnkPriceTreatmentCode on lnkPriceTreatmentCode.Price_GUID = Price.PriceGUID\n" ;
			_commandLine += "	        SELECT * FROM Prices;\n" ;
			_commandLine += "	        SELECT * FROM ICD10;\n" ;
			_commandLine += "	        SELECT VATID, VatName FROM VAT;\n" ;
			_commandLine += "	        select * from lnkPriceTreatmentCode;\n" ;
			_commandLine += "        	\n" ;
			// This set has no InsuranceName column, unlike the Iceland and Sweden variants.
			_commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, Description  from Insurance \n" ;
			// Only rate rows on an active, default Type 2 price list qualify; each qualifying rate
			// row yields one insurance row.
			_commandLine += "	        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n" ;
			_commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n" ;
			// Ordered by the rates table's SortIndex rather than by insurance code.
			_commandLine += "	        order by InsuranceRatesNo.SortIndex\n" ;
			_commandLine += "\n" ;
			// Returns all Type 1 price lists regardless of Active.
			_commandLine += "	        select * from PriceList where [Type] = 1;\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "        	\n" ;
			_commandLine += "	        RETURN      \n" ;					
			SPrec.CommandLine = _commandLine;			
			return SPrec;							
		}								
	}    
}
