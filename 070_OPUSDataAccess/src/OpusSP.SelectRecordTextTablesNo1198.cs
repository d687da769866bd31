/*
 * Builds the Norway SelectRecordTextTables record that carries 1189 and 1198 where the No1189
 * variant carries 0 and 1189. Its script keeps the same result set order and column names as that
 * variant, but reads the four material kinds from one MaterialRegister table split by
 * OpusArticleType. Aliasing ArticleName and MaterialRegisterGUID to the old names keeps the shape
 * of these sets the same for callers. The rest of the script matches the No1189 variant.
 */
using System;
using System.Data.SqlClient;
using OPUS.Main;

namespace OPUS.DataAccess
{
	internal partial class OpusSP
	{
		[OpusDB("SelectRecordTextTables", 2200, OpusAppVer.Opus60, 1189, OpusBuild.Norway, OpusAppVer.Opus60, 1198)]			
		public SP SelectRecordTextTablesNo1198()
		{		
			SP SPrec = new SP("SelectRecordTextTables", OpusAppVer.Opus60, 1189, ""  ,  OpusAppVer.Opus60 , 1198);         			
			// Clears the shared _commandLine field before appending.
			_commandLine = "";        							
        			
						
			_commandLine += "       CREATE PROCEDURE [dbo].[SelectRecordTextTables]\n" ;
			_commandLine += "            @PriceList_GUID uniqueidentifier\n" ;
			_commandLine += "            AS\n" ;
			_commandLine += "	        SET NOCOUNT ON \n" ;
			_commandLine += "        	\n" ;
			_commandLine += "	        SELECT TreatmentCodeID,FullName, [Type] FROM TreatmentCode;\n" ;
			_commandLine += "\n" ;
			_commandLine += "			-- Material\n" ;
			// Aliases keep the names MaterialGUID and MaterialName that the No1189 variant returns
			// from its Material table, so the set keeps the same columns.
			_commandLine += "	        SELECT	MaterialRegisterGUID as MaterialGUID, \n" ;
			_commandLine += "					ArticleName as MaterialName, \n" ;
			// The LEFT JOIN keeps articles with no treatment-code link, with TreatmentCode_ID
			// null, and repeats an article once for each code it is linked to.
			_commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n" ;
			_commandLine += "					lnkMaterialTreatmentCode on \n" ;
			_commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n" ;
			// OpusArticleType selects which register rows form this set: 1 here, then 2, 3 and 4
			// for the next three sets.
			_commandLine += "			where OpusArticleType = 1\n" ;
			_commandLine += "\n" ;
			_commandLine += "			-- Liner\n" ;
			// Same query shape as the material set, aliased to the Liner column names and filtered
			// on type 2.
			_commandLine += "			SELECT	MaterialRegisterGUID as LinerGUID, \n" ;
			_commandLine += "					ArticleName as LinerName, \n" ;
			_commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n" ;
			_commandLine += "					lnkMaterialTreatmentCode on \n" ;
			_commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n" ;
			_commandLine += "			where OpusArticleType = 2\n" ;
			_commandLine += "\n" ;
			_commandLine += "			-- Bonding\n" ;
			// Same shape again, aliased to the Bonding names and filtered on type 3.
			_commandLine += "	        SELECT	MaterialRegisterGUID as BondingGUID, \n" ;
			_commandLine += "					ArticleName as BondingName, \n" ;
			_commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n" ;
			_commandLine += "					lnkMaterialTreatmentCode on \n" ;
			_commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n" ;
			_commandLine += "			where OpusArticleType = 3\n" ;
			_commandLine += "\n" ;
			_commandLine += "			-- Etch\n" ;
			// Same shape, aliased to the Etch names and filtered on type 4; the four sets must
			// stay in this order.
			_commandLine += "	        SELECT	MaterialRegisterGUID as EtchGUID, \n" ;
			_commandLine += "					ArticleName as EtchName, \n" ;
			_commandLine += "					TreatmentCode_ID FROM MaterialRegister left join \n" ;
			_commandLine += "					lnkMaterialTreatmentCode on \n" ;
			_commandLine += "					lnkMaterialTreatmentCode.MaterialRegister_GUID = MaterialRegister.MaterialRegisterGUID\n" ;
			_commandLine += "			where OpusArticleType = 4\n" ;
			_commandLine += "\n" ;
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
			// The insurance set has no InsuranceName column and keeps only rate rows on an active,
			// default Type 2 price list.
			_commandLine += "	        select InsuranceGUID, TS_Insurance, InsuranceCode, Description  from Insurance \n" ;
			_commandLine += "	        join InsuranceRatesNo on InsuranceRatesNo.Insurance_GUID = Insurance.InsuranceGUID\n" ;
			_commandLine += "	        where PriceList_GUID in (select PriceListGUID  from PriceList where Type = 2 and Active = 1 and DefaultList = 1 )\n" ;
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
