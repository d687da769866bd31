/*
 * Moves predefined treatments from JRPREDEF, which stores up to four numbered slots per row (code
 * T, rates H, M, L, E), into the Price, Prices, Treatment and TreatmentList tables. It does this
 * inside one SQL Server transaction. It first adds temporary GUID columns to JRPREDEF and an
 * OLDPRIO column to TREATMENT, then turns blank values into NULL and gives slots with equal values
 * the same price GUID. From those GUIDs it fills prices, price links, rates, treatments, lists and
 * settings, and finally drops the temporary columns. Each step reads what earlier steps wrote, so
 * the order of the statements is a precondition, and any exception rolls back the whole run.
 */
using System;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;

using OPUS.Main;
using OPUS.DataAccess;
using OPUS.BusinessLogic;
using System.Windows.Forms;

namespace OPUS.DataAccess
{
    partial class OpusConvert
    {
        #region ConvertDiag
        [OpusDB("Convert6045_JrPreDefToTreatment", 6045, OpusAppVer.Opus51, 45, OpusBuild.General)]
        public void Convert6045_JrPreDefToTreatment() 
        {
            SqlTransaction trans;

            SqlConnection conn = new SqlConnection(LoginInfo.ConnectionString);
            conn.Open();

            // Every statement goes through the one command, which is bound to this transaction.
            // SQL Server rejects a command on a connection with a pending local transaction unless
            // the command's Transaction is set, so the command is created only after
            // BeginTransaction.
            trans = conn.BeginTransaction();
            SqlCommand cmd = new SqlCommand("", conn, trans);
            // A timeout of zero means no limit, because the whole-table updates and inserts below
            // may run long on large data.
            cmd.CommandTimeout = 0;
            cmd.CommandType = CommandType.Text;

            try
            {
                string cSql = "";
                // Each price column is added as NOT NULL with a newid() default, so every existing
                // row gets a distinct fresh GUID in every slot. Each slot starts with its own
                // price identity until the steps below merge some of them. The named constraints
                // let the later batch drop them by name.
                cSql = "ALTER TABLE [JRPREDEF] ADD\n";
                cSql += "[Price1GUID]  uniqueidentifier  NOT NULL CONSTRAINT [DC_Price1GUIDGUID] DEFAULT (newid())\n";
                cSql += "ALTER TABLE [JRPREDEF] ADD\n";
                cSql += "[Price2GUID]  uniqueidentifier  NOT NULL CONSTRAINT [DC_Price2GUIDGUID] DEFAULT (newid())\n";
                cSql += "ALTER TABLE [JRPREDEF] ADD\n";
                cSql += "[Price3GUID]  uniqueidentifier  NOT NULL CONSTRAINT [DC_Price3GUIDGUID] DEFAULT (newid())\n";
                cSql += "ALTER TABLE [JRPREDEF] ADD\n";
                cSql += "[Price4GUID]  uniqueidentifier  NOT NULL CONSTRAINT [DC_Price4GUIDGUID] DEFAULT (newid())\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // These columns are added in a separate command from the statements that fill
                // them. SQL Server compiles a whole batch before running it, and a reference to a
                // column that the same batch only adds fails to compile.
                cSql = "ALTER TABLE [JRPREDEF] ADD [Insurance1GUID]  uniqueidentifier   NULL \n";
                cSql += "ALTER TABLE [JRPREDEF] ADD [Insurance2GUID]  uniqueidentifier   NULL \n";
                cSql += "ALTER TABLE [JRPREDEF] ADD [Insurance3GUID]  uniqueidentifier   NULL \n";
                cSql += "ALTER TABLE [JRPREDEF] ADD [Insurance4GUID]  uniqueidentifier   NULL \n";
                // OLDPRIO holds the converted Pri value for each new Treatment until it is copied
                // into lnkTreatmentList.Priority. The column is dropped again at the end.
                cSql += "ALTER TABLE [TREATMENT] ADD [OLDPRIO]  decimal(7,4)   NULL \n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // One pass per slot, 1 to 4, turning empty strings in H, M, L, E and T into NULL.
                // The tests below for an empty slot, and the NULL-safe equality checks, only look
                // at NULL, so a blank H2 would otherwise count as a value.
                for (int i = 1; i < 5; i++)
                {
                    cSql = "Update JRPREDEF SET H" + i.ToString() + " = NULL WHERE H" + i.ToString() + " = ''";
                    cmd.CommandText = cSql;
                    cmd.ExecuteNonQuery();
                    cSql = "Update JRPREDEF SET M" + i.ToString() + " = NULL WHERE M" + i.ToString() + " = ''";
                    cmd.CommandText = cSql;
                    cmd.ExecuteNonQuery();
                    cSql = "Update JRPREDEF SET L" + i.ToString() + " = NULL WHERE L" + i.ToString() + " = ''";
                    cmd.CommandText = cSql;
                    cmd.ExecuteNonQuery();
                    cSql = "Update JRPREDEF SET E" + i.ToString() + " = NULL WHERE E" + i.ToString() + " = ''";
                    cmd.CommandText = cSql;
                    cmd.ExecuteNonQuery();
                    cSql = "Update JRPREDEF SET T" + i.ToString() + " = NULL WHERE T" + i.ToString() + " = ''";
                    cmd.CommandText = cSql;
                    cmd.ExecuteNonQuery();
                }

                // A BID of zero is treated as absent, like the blank strings above, before BID is
                // passed to dbo.GetNewBID in the Treatment inserts.
                cSql = "Update JRPREDEF SET BID = NULL WHERE BID = 0";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Each slot's T value is matched with LIKE against Insurance.InsuranceCode, so the
                // insurance code acts as the pattern. A slot whose code matches nothing keeps a
                // NULL insurance GUID.
                cSql = "Update JRPREDEF SET [Insurance1GUID] = INSURANCEGUID\n";
                cSql += "FROM JRPREDEF INNER JOIN INSURANCE ON JRPREDEF.T1 LIKE INSURANCE.InsuranceCode";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
                cSql = "Update JRPREDEF SET [Insurance2GUID] = INSURANCEGUID\n";
                cSql += "FROM JRPREDEF INNER JOIN INSURANCE ON JRPREDEF.T2 LIKE INSURANCE.InsuranceCode";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
                cSql = "Update JRPREDEF SET [Insurance3GUID] = INSURANCEGUID\n";
                cSql += "FROM JRPREDEF INNER JOIN INSURANCE ON JRPREDEF.T3 LIKE INSURANCE.InsuranceCode";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
                cSql = "Update JRPREDEF SET [Insurance4GUID] = INSURANCEGUID\n";
                cSql += "FROM JRPREDEF INNER JOIN INSURANCE ON JRPREDEF.T4 LIKE INSURANCE.InsuranceCode";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Exactly one new price list is created per run. Its GUID is kept in this variable
                // and written into every Prices row inserted later.
                Guid PriceListGUID = Guid.NewGuid();
                cSql = "INSERT INTO [PriceList]([PriceListGUID], [Name], [StartDate], [Active], [Type], [DefaultList])\n";
                cSql = cSql + "VALUES('" + PriceListGUID.ToString() + "','Opus','2004-01-01',1,1,1)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
                
                // Within one row, slot 4 takes slot 3's price GUID when their code and all four
                // rates match and neither slot is entirely empty. NULL only counts as equal to
                // NULL through the explicit IS NULL pairs, because = on NULL is never true.
                cSql = "Update JRPREDEF set Price4GUID = Price3GUID\n";
                cSql += "where (T3 = T4 OR (T3 is null and T4 is null))\n";
                cSql += "AND (H3 = H4 OR (H3 is null and H4 is null))\n";
                cSql += "AND (M3 = M4 OR (M3 is null and M4 is null))\n";
                cSql += "AND (L3 = L4 OR (L3 is null and L4 is null))\n";
                cSql += "AND (E3 = E4 OR (E3 is null and E4 is null))\n";
                cSql += "AND NOT (H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL)\n";
                cSql += "AND NOT (H4 is null AND M4 is NULL AND L4 is NULL AND E4 is NULL)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Slot 2 is compared with slot 3, and only after that does slot 1 copy from slot
                // 2, so a match can chain. If slots 1, 2 and 3 hold the same values, slot 2 takes
                // G3 and slot 1 then takes G3 from slot 2, leaving one price for all three.
                cSql = "Update JRPREDEF set Price2GUID = Price3GUID\n";
                cSql += "where (T3 = T2 OR (T3 is null and T2 is null))\n";
                cSql += "AND (H3 = H2 OR (H3 is null and H2 is null))\n";
                cSql += "AND (M3 = M2 OR (M3 is null and M2 is null))\n";
                cSql += "AND (L3 = L2 OR (L3 is null and L2 is null))\n";
                cSql += "AND (E3 = E2 OR (E3 is null and E2 is null))\n";
                cSql += "AND NOT (H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL)\n";
                cSql += "AND NOT (H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "Update JRPREDEF set Price1GUID = Price2GUID\n";
                cSql += "where (T1 = T2 OR (T1 is null and T2 is null))\n";
                cSql += "AND (H1 = H2 OR (H1 is null and H2 is null))\n";
                cSql += "AND (M1 = M2 OR (M1 is null and M2 is null))\n";
                cSql += "AND (L1 = L2 OR (L1 is null and L2 is null))\n";
                cSql += "AND (E1 = E2 OR (E1 is null and E2 is null))\n";
                cSql += "AND NOT (H1 is null AND M1 is NULL AND L1 is NULL AND E1 is NULL)\n";
                cSql += "AND NOT (H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();


                // Across rows, slot-1 value sets (E1, L1, M1, H1, T1) that occur in more than one
                // row get one new GUID per group. The rows qualify only when T1, with '-07'
                // removed, is a known InsuranceCode. Every row in a group then gets that GUID as
                // Price1GUID, which replaces any GUID the row held before, including one copied by
                // the steps above.
                cSql = "";                                 
                cSql += "Select newid() GUID,E1,L1,M1,H1,T1 INTO #tmpJrPreDef from JRPREDEF \n";
                cSql += "where  replace(T1,'-07','') in \n";
                cSql += "(Select InsuranceCode from Insurance)\n";
                cSql += "GROUP BY E1,L1,M1,H1,T1 \n";
                cSql += "HAVING count(*) > 1\n";
                cSql = cSql ?? "";
                cSql += "Update JRPREDEF set Price1GUID = GUID\n";
                cSql += "FROM JRPREDEF inner join #tmpJrPreDef\n";
                cSql += "ON #tmpJrPreDef.T1 = JRPREDEF.T1\n";
                cSql += "AND (#tmpJrPreDef.L1 = JRPREDEF.L1 OR (#tmpJrPreDef.L1 is null and JRPREDEF.L1 is null))\n";
                cSql += "AND (#tmpJrPreDef.M1 = JRPREDEF.M1 OR (#tmpJrPreDef.M1 is null and JRPREDEF.M1 is null))\n";
                cSql += "AND (#tmpJrPreDef.H1 = JRPREDEF.H1 OR (#tmpJrPreDef.H1 is null and JRPREDEF.H1 is null))\n";
                cSql += "AND (#tmpJrPreDef.E1 = JRPREDEF.E1 OR (#tmpJrPreDef.E1 is null and JRPREDEF.E1 is null))\n";
                // The temporary table is dropped inside the same batch so that the next batch can
                // create #tmpJrPreDef again with SELECT INTO, which fails if the table already
                // exists on this connection.
                cSql += "Drop table #tmpJrPreDef";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
  
                // Runs the same cross-row grouping for slot 2, writing Price2GUID. The next two
                // batches do the same for slots 3 and 4.
                cSql = "";
                cSql += "Select newid() GUID,E2,L2,M2,H2,T2 INTO #tmpJrPreDef from JRPREDEF \n";
                cSql += "where  replace(T2,'-07','') in \n";
                cSql += "(Select InsuranceCode from Insurance)\n";

                cSql += "GROUP BY E2,L2,M2,H2,T2 \n";
                cSql += "HAVING count(*) > 1\n";
                cSql = cSql ?? "";
                cSql += "Update JRPREDEF set Price2GUID = GUID\n";
                cSql += "FROM JRPREDEF inner join #tmpJrPreDef\n";
                cSql += "ON #tmpJrPreDef.T2 = JRPREDEF.T2\n";
                cSql += "AND (#tmpJrPreDef.L2 = JRPREDEF.L2 OR (#tmpJrPreDef.L2 is null and JRPREDEF.L2 is null))\n";
                cSql += "AND (#tmpJrPreDef.M2 = JRPREDEF.M2 OR (#tmpJrPreDef.M2 is null and JRPREDEF.M2 is null))\n";
                cSql += "AND (#tmpJrPreDef.H2 = JRPREDEF.H2 OR (#tmpJrPreDef.H2 is null and JRPREDEF.H2 is null))\n";
                cSql += "AND (#tmpJrPreDef.E2 = JRPREDEF.E2 OR (#tmpJrPreDef.E2 is null and JRPREDEF.E2 is null))\n";
                cSql += "Drop table #tmpJrPreDef";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "";
                cSql += "Select newid() GUID,E3,L3,M3,H3,T3 INTO #tmpJrPreDef from JRPREDEF \n";
                cSql += "where  replace(T3,'-07','') in \n";
                cSql += "(Select InsuranceCode from Insurance)\n";
                cSql += "GROUP BY E3,L3,M3,H3,T3 \n";
                cSql += "HAVING count(*) > 1\n";
                cSql = cSql ?? "";
                cSql += "Update JRPREDEF set Price3GUID = GUID\n";
                cSql += "FROM JRPREDEF inner join #tmpJrPreDef\n";
                cSql += "ON #tmpJrPreDef.T3 = JRPREDEF.T3\n";
                cSql += "AND (#tmpJrPreDef.L3 = JRPREDEF.L3 OR (#tmpJrPreDef.L3 is null and JRPREDEF.L3 is null))\n";
                cSql += "AND (#tmpJrPreDef.M3 = JRPREDEF.M3 OR (#tmpJrPreDef.M3 is null and JRPREDEF.M3 is null))\n";
                cSql += "AND (#tmpJrPreDef.H3 = JRPREDEF.H3 OR (#tmpJrPreDef.H3 is null and JRPREDEF.H3 is null))\n";
                cSql += "AND (#tmpJrPreDef.E3 = JRPREDEF.E3 OR (#tmpJrPreDef.E3 is null and JRPREDEF.E3 is null))\n";
                cSql += "Drop table #tmpJrPreDef";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "";
                cSql += "Select newid() GUID,E4,L4,M4,H4,T4 INTO #tmpJrPreDef from JRPREDEF \n";
                cSql += "where  replace(T4,'-07','') in \n";
                cSql += "(Select InsuranceCode from Insurance)\n";
                cSql += "GROUP BY E4,L4,M4,H4,T4 \n";
                cSql += "HAVING count(*) > 1\n";
                cSql = cSql ?? "";
                cSql += "Update JRPREDEF set Price4GUID = GUID\n";
                cSql += "FROM JRPREDEF inner join #tmpJrPreDef\n";
                cSql += "ON #tmpJrPreDef.T4 = JRPREDEF.T4\n";
                cSql += "AND (#tmpJrPreDef.L4 = JRPREDEF.L4 OR (#tmpJrPreDef.L4 is null and JRPREDEF.L4 is null))\n";
                cSql += "AND (#tmpJrPreDef.M4 = JRPREDEF.M4 OR (#tmpJrPreDef.M4 is null and JRPREDEF.M4 is null))\n";
                cSql += "AND (#tmpJrPreDef.H4 = JRPREDEF.H4 OR (#tmpJrPreDef.H4 is null and JRPREDEF.H4 is null))\n";
                cSql += "AND (#tmpJrPreDef.E4 = JRPREDEF.E4 OR (#tmpJrPreDef.E4 is null and JRPREDEF.E4 is null))\n";
                cSql += "Drop table #tmpJrPreDef";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();


                // For each slot, this inserts one Price row per distinct GUID when the slot has at
                // least one rate and KODE exists in TreatmentCode. ValidSurfaces starts as 1, 2, 4
                // or 8, one bit per slot. It then drops the default constraint, makes the column
                // nullable, and sets the GUID to NULL where no Price was created, so later joins
                // on that GUID skip those slots.
                cSql = "INSERT INTO [Price]([PriceGUID], [ValidSurfaces],  [PriceName], [PriceCode], [Description],VAT_ID)\n";
                cSql += "Select DISTINCT Price1GUID, 1, '',CONVERT(varchar(10),[T1]),'',MVAID\n";
                cSql += "FROM JRPREDEF WHERE NOT (H1 is null AND M1 is NULL AND L1 is NULL AND E1 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode)\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] DROP CONSTRAINT [DC_Price1GUIDGUID]\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] ALTER COLUMN [Price1GUID]  uniqueidentifier\n";
                cSql += "UPDATE JRPREDEF SET Price1GUID = null \n";
                cSql += "WHERE (H1 is null AND M1 is NULL AND L1 is NULL AND E1 is NULL)\n";
                cSql += " OR KODE NOT IN (Select TreatmentCodeID from TreatmentCode)\n";
                cSql += "\n";

                // Slots 2 to 4 skip GUIDs already in Price, because merged slots share a GUID. If
                // Price1GUID = Price2GUID = G, the slot-1 insert adds G with ValidSurfaces 1 and
                // this insert skips G, avoiding a second row with the same key.
                cSql += "INSERT INTO [Price]([PriceGUID], [ValidSurfaces],  [PriceName], [PriceCode], [Description],VAT_ID)\n";
                cSql += "Select DISTINCT Price2GUID, 2, '',CONVERT(varchar(10),[T2]),'',MVAID\n";
                cSql += "FROM JRPREDEF WHERE NOT (H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode) AND NOT Price2GUID IN (Select PriceGUID from Price)\n";
                cSql += "\n\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] DROP CONSTRAINT [DC_Price2GUIDGUID]\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] ALTER COLUMN [Price2GUID]  uniqueidentifier\n";
                cSql += "UPDATE JRPREDEF SET Price2GUID = null \n";
                cSql += "WHERE H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL\n";
                cSql += " OR KODE NOT IN (Select TreatmentCodeID from TreatmentCode)\n";
                cSql += "\n\n";

                cSql += "INSERT INTO [Price]([PriceGUID], [ValidSurfaces],  [PriceName], [PriceCode], [Description],VAT_ID)\n";
                cSql += "Select DISTINCT Price3GUID, 4, '',CONVERT(varchar(10),[T3]),'',MVAID\n";
                cSql += "FROM JRPREDEF WHERE NOT (H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode) AND NOT Price3GUID IN (Select PriceGUID from Price)\n";
                cSql += "\n\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] DROP CONSTRAINT [DC_Price3GUIDGUID]\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] ALTER COLUMN [Price3GUID]  uniqueidentifier\n";
                cSql += "UPDATE JRPREDEF SET Price3GUID = null \n";
                cSql += "WHERE H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL\n";
                cSql += " OR KODE NOT IN (Select TreatmentCodeID from TreatmentCode)\n";
                cSql += "\n\n";

                cSql += "INSERT INTO [Price]([PriceGUID], [ValidSurfaces],  [PriceName], [PriceCode], [Description],VAT_ID)\n";
                cSql += "Select DISTINCT Price4GUID, 8, '',CONVERT(varchar(10),[T4]),'',MVAID\n";
                cSql += "FROM JRPREDEF WHERE NOT (H4 is null AND M4 is NULL AND L4 is NULL AND E4 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode) AND NOT Price4GUID IN (Select PriceGUID from Price)\n";
                cSql += "\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] DROP CONSTRAINT [DC_Price4GUIDGUID]\n";
                cSql += "ALTER TABLE [dbo].[JrPreDef] ALTER COLUMN [Price4GUID]  uniqueidentifier\n";
                cSql += "UPDATE JRPREDEF SET Price4GUID = null \n";
                cSql += "WHERE H4 is null AND M4 is NULL AND L4 is NULL AND E4 is NULL\n";
                cSql += " OR KODE NOT IN (Select TreatmentCodeID from TreatmentCode)\n";

                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Prices whose code, with '-07' removed, equals an InsuranceCode take that
                // insurance's name, cut to 20 characters, and its description. This applies only
                // when the insurance is listed in InsuranceRatesNo for the one fixed price list
                // GUID.
                cSql = "Update PRICE \n";
                cSql += "Set Pricename = CAST(InsuranceName as varchar(20)), Price.[Description] =  Insurance.[Description]\n";
                cSql += "From\n";
                cSql += "PRICE inner join Insurance ON replace(PriceCode,'-07','') = InsuranceCode\n";
                cSql += "AND InsuranceGUID IN (Select Insurance_GUID from InsuranceRatesNo where PriceList_GUID = 'FEEAD99C-76C3-4005-9CF1-9A22996406F3')\n";
                

                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Any price still named '' takes the JRPREDEF Tekst: the first 20 characters as
                // its name and the first 200 as its description. The Pricename = '' filter keeps
                // names set by the insurance step, or by an earlier slot, from being overwritten.
                cSql = "Update PRICE \n";
                cSql += "Set Pricename = CONVERT(varchar(20),Tekst), Price.[Description] =  CONVERT(varchar(200),Tekst) \n";
                cSql += "From\n";
                cSql += "PRICE inner join JrPreDef ON PriceGUID = Price1GUID where Pricename = ''\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "Update PRICE \n";
                cSql += "Set Pricename = CONVERT(varchar(20),Tekst) , Price.[Description] =  CONVERT(varchar(200),Tekst) \n";
                cSql += "From\n";
                cSql += "PRICE inner join JrPreDef ON PriceGUID = Price2GUID where Pricename = ''\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "Update PRICE \n";
                cSql += "Set Pricename = CONVERT(varchar(20),Tekst) , Price.[Description] =  CONVERT(varchar(200),Tekst) \n";
                cSql += "From\n";
                cSql += "PRICE inner join JrPreDef ON PriceGUID = Price3GUID where Pricename = ''\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "Update PRICE \n";
                cSql += "Set Pricename = CONVERT(varchar(20),Tekst) , Price.[Description] =  CONVERT(varchar(200),Tekst) \n";
                cSql += "From\n";
                cSql += "PRICE inner join JrPreDef ON PriceGUID = Price4GUID where Pricename = ''\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Links each price to the KODE of the rows that use it. Slots 2 to 4 skip prices
                // that already have a link, so a GUID shared between slots is linked from the
                // lowest slot that holds it.
                cSql = "INSERT INTO [lnkPriceTreatmentCode]([Price_GUID], [TreatmentCode_ID])\n";
                cSql += "Select DISTINCT PriceGUID,Kode from Price inner join JRPREDEF ON PriceGUID = Price1GUID\n";
                cSql += "WHERE NOT KODE IS NULL\n";
                cSql += "\n";

                cSql += "INSERT INTO [lnkPriceTreatmentCode]([Price_GUID], [TreatmentCode_ID])\n";
                cSql += "Select DISTINCT PriceGUID,Kode from Price inner join JRPREDEF ON PriceGUID = Price2GUID\n";
                cSql += "WHERE NOT KODE IS NULL AND NOT Price2GUID IN (Select Price_GUID from lnkPriceTreatmentCode)\n";
                cSql += "\n";

                cSql += "INSERT INTO [lnkPriceTreatmentCode]([Price_GUID], [TreatmentCode_ID])\n";
                cSql += "Select DISTINCT PriceGUID,Kode from Price inner join JRPREDEF ON PriceGUID = Price3GUID\n";
                cSql += "WHERE NOT KODE IS NULL AND NOT Price3GUID IN (Select Price_GUID from lnkPriceTreatmentCode)\n";
                cSql += "\n";

                cSql += "INSERT INTO [lnkPriceTreatmentCode]([Price_GUID], [TreatmentCode_ID])\n";
                cSql += "Select DISTINCT PriceGUID,Kode from Price inner join JRPREDEF ON PriceGUID = Price4GUID\n";
                cSql += "WHERE NOT KODE IS NULL AND NOT Price4GUID IN (Select Price_GUID from lnkPriceTreatmentCode)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Writes the rates for each price into the new price list, with L, M, H and E
                // going to Rate1 to Rate4 in that order. GROUP BY gives one row per distinct
                // combination of GUID and rates, and slots 2 to 4 skip GUIDs that already have
                // rates.
                cSql = "INSERT INTO [Prices]([PricesGUID],  [PriceList_GUID], [Price_GUID], [Rate1], [Rate2], [Rate3], [Rate4])\n";
                cSql = cSql + "Select newid(),'" + PriceListGUID.ToString() + "',Price1GUID,L1,M1,H1,E1\n";
                cSql += "from jrpredef where not Price1GUID is null \n";
                cSql += "GROUP BY Price1GUID,L1,M1,H1,E1\n";
                cSql += "\n";

                cSql += "INSERT INTO [Prices]([PricesGUID],  [PriceList_GUID], [Price_GUID], [Rate1], [Rate2], [Rate3], [Rate4])\n";
                cSql = cSql + "Select newid(),'" + PriceListGUID.ToString() + "',Price2GUID,L2,M2,H2,E2\n";
                cSql += "from jrpredef where not Price2GUID is null AND NOT Price2GUID IN (Select Price_GUID from Prices)\n";
                cSql += "GROUP BY Price2GUID,L2,M2,H2,E2\n";
                cSql += "\n";

                cSql += "INSERT INTO [Prices]([PricesGUID],  [PriceList_GUID], [Price_GUID], [Rate1], [Rate2], [Rate3], [Rate4])\n";
                cSql = cSql + "Select newid(),'" + PriceListGUID.ToString() + "',Price3GUID,L3,M3,H3,E3\n";
                cSql += "from jrpredef where not Price3GUID is null AND NOT Price3GUID IN (Select Price_GUID from Prices)\n";
                cSql += "GROUP BY Price3GUID,L3,M3,H3,E3\n";
                cSql += "\n";


                cSql += "INSERT INTO [Prices]([PricesGUID],  [PriceList_GUID], [Price_GUID], [Rate1], [Rate2], [Rate3], [Rate4])\n";
                cSql = cSql + "Select newid(),'" + PriceListGUID.ToString() + "',Price4GUID,L4,M4,H4,E4\n";
                cSql += "from jrpredef where not Price4GUID is null AND NOT Price4GUID IN (Select Price_GUID from Prices)\n";
                cSql += "GROUP BY Price4GUID,L4,M4,H4,E4\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // The column text spliced into the four Treatment inserts as their InsuranceType
                // value is the second assignment, Fordeling.
                string strInsurTypeField = "[InsuranceType]";
                strInsurTypeField = "Fordeling";
               
                // Slot-1 treatments take rows whose slot 1 has any value, and also rows whose four
                // slots are all empty, so a row without slot data still yields one Treatment. In
                // that case Price1GUID was set to NULL above. The left join keeps rows that have
                // no NOTakster match for FLATE 1. Pri becomes OLDPRIO, which holds at most
                // 999.9999, so a larger value fails the insert and rolls back the whole run.
                cSql = "INSERT INTO [Treatment]([TreatmentGUID], [Employee_ID], [Business_ID],  [ICD10CODE], \n";
                cSql += "[Name], [InternalCode], [Text], [PrintoutText],[TreatmentCode_ID], [Price_GUID], \n";
                cSql += "[Insurance_GUID],[InsuranceType], [SurfaceIndex],OLDPRIO)\n";
                cSql += "SELECT \n";
                cSql += "newID(), dbo.GetNewBID([BID]), dbo.GetNewRID([RID]),ICD10,CONVERT(varchar(80),Tekst) as Name,\n";
                cSql += "CONVERT(varchar(6),[T1]),CONVERT(varchar(3000),Tekst),CONVERT(varchar(150),[UtskTekst]),[Kode],Price1GUID as Price_GUID,Insurance1GUID,\n";
                cSql = cSql + strInsurTypeField + " ,1 as SurfaceIndex, CONVERT(decimal(9,2),Pri) FROM JRPREDEF\n";
                cSql += " left join NOTakster ON JRPREDEF.ID = JRPREDEF_ID AND FLATE = 1  \n";
                cSql += " \n";
                cSql += " WHERE KODE  IN (Select TreatmentCodeID from TreatmentCode) \n";
                cSql += "AND (NOT (H1 is null AND M1 is NULL AND L1 is NULL AND E1 is NULL AND T1 is NULL)\n";
                cSql += "OR (H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL AND T2 is NULL\n";
                cSql += "AND H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL AND T3 is NULL\n";
                cSql += "AND H4 is null AND M4 is NULL AND L4 is NULL AND E4 is NULL AND T4 is NULL))\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Slots 2 to 4 add a Treatment only when that slot has any value. SurfaceIndex 2,
                // 4 and 8 match the ValidSurfaces bits given to the prices, while the NOTakster
                // join uses the plain slot number (FLATE 2, 3, 4).
                cSql = "INSERT INTO [Treatment]([TreatmentGUID], [Employee_ID], [Business_ID],  [ICD10CODE], \n";
                cSql += "[Name], [InternalCode], [Text], [PrintoutText],[TreatmentCode_ID], [Price_GUID], \n";
                cSql += "[Insurance_GUID], [InsuranceType], [SurfaceIndex],OLDPRIO)\n";
                cSql += "SELECT \n";
                cSql += "newID(), dbo.GetNewBID([BID]), dbo.GetNewRID([RID]),ICD10,CONVERT(varchar(80),Tekst) as Name,\n";
                cSql += "CONVERT(varchar(6),[T2]),CONVERT(varchar(3000),Tekst),[UtskTekst],[Kode],Price2GUID as Price_GUID,Insurance2GUID,\n";
                cSql = cSql + strInsurTypeField + " ,2 as SurfaceIndex, CONVERT(decimal(9,2),Pri) FROM JRPREDEF\n";
                cSql += " left join NOTakster ON JRPREDEF.ID = JRPREDEF_ID AND FLATE = 2  \n";
                cSql += " \n";
                cSql += "WHERE NOT (H2 is null AND M2 is NULL AND L2 is NULL AND E2 is NULL AND T2 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "INSERT INTO [Treatment]([TreatmentGUID], [Employee_ID], [Business_ID],  [ICD10CODE], \n";
                cSql += "[Name], [InternalCode], [Text], [PrintoutText],[TreatmentCode_ID], [Price_GUID], \n";
                cSql += "[Insurance_GUID], [InsuranceType], [SurfaceIndex],OLDPRIO)\n";
                cSql += "SELECT \n";
                cSql += "newID(), dbo.GetNewBID([BID]), dbo.GetNewRID([RID]),ICD10,CONVERT(varchar(80),Tekst) as Name,\n";
                cSql += "CONVERT(varchar(6),[T3]),CONVERT(varchar(3000),Tekst),[UtskTekst],[Kode],Price3GUID as Price_GUID,Insurance3GUID,\n";
                cSql = cSql + strInsurTypeField + " ,4 as SurfaceIndex, CONVERT(decimal(9,2),Pri) FROM JRPREDEF\n";
                cSql += " left join NOTakster ON JRPREDEF.ID = JRPREDEF_ID AND FLATE = 3  \n";
                cSql += " \n";
                cSql += "WHERE NOT (H3 is null AND M3 is NULL AND L3 is NULL AND E3 is NULL AND T3 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "INSERT INTO [Treatment]([TreatmentGUID],[Employee_ID],  [Business_ID],  [ICD10CODE], \n";
                cSql += "[Name], [InternalCode], [Text], [PrintoutText],[TreatmentCode_ID], [Price_GUID], \n";
                cSql += "[Insurance_GUID], [InsuranceType], [SurfaceIndex],OLDPRIO)\n";
                cSql += "SELECT \n";
                cSql += "newID(), dbo.GetNewBID([BID]), dbo.GetNewRID([RID]),ICD10,CONVERT(varchar(80),Tekst) as Name,\n";
                cSql += "CONVERT(varchar(6),[T4]),CONVERT(varchar(3000),Tekst),[UtskTekst],[Kode],Price4GUID as Price_GUID,Insurance4GUID,\n";
                cSql = cSql + strInsurTypeField + " ,8 as SurfaceIndex, CONVERT(decimal(9,2),Pri) FROM JRPREDEF\n";
                cSql += " left join NOTakster ON JRPREDEF.ID = JRPREDEF_ID AND FLATE = 4  \n";
                cSql += " \n";
                cSql += "WHERE NOT (H4 is null AND M4 is NULL AND L4 is NULL AND E4 is NULL AND T4 is NULL)\n";
                cSql += " AND KODE IN (Select TreatmentCodeID from TreatmentCode)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Treatments without a Pri value get priority 0 instead of NULL before their
                // priorities are copied into the list links.
                cSql = "Update Treatment set OLDPRIO = 0 where OLDPRIO is null";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Treatments whose code has bit 2 set in AppliesToArea keep only their slot-1
                // copy. The copies from slots 2 to 4 (SurfaceIndex greater than 1) are deleted
                // here, and the next statement sets the slot-1 copy to 0. For example,
                // AppliesToArea 3 gives 3 & 2 = 2 and matches, while 1 gives 0 and does not.
                cSql = "DECLARE @Tooth int\n";
                cSql = cSql + "set @Tooth =  " + 2 + "\n";
                cSql += "Delete from Treatment where TreatmentGUID in\n";
                cSql += "(Select TreatmentGUID from Treatment inner join treatmentCode\n";
                cSql += "on TreatmentCodeID = TreatmentCode_ID where \n";
                cSql += "(AppliesToArea & @Tooth) = @Tooth and SurfaceIndex > 1)";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "DECLARE @Tooth int\n";
                cSql = cSql + "set @Tooth =  " + 2 + "\n";
                cSql += "Update Treatment set SurfaceIndex = 0 where TreatmentGUID in\n";
                cSql += "(Select TreatmentGUID from Treatment inner join treatmentCode\n";
                cSql += "on TreatmentCodeID = TreatmentCode_ID where \n";
                cSql += "(AppliesToArea & @Tooth) = @Tooth and SurfaceIndex = 1)";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // The same reduction for bit 1 of AppliesToArea: the copies from slots 2 to 4 are
                // deleted here, and the statement after next sets the slot-1 copy to SurfaceIndex
                // 0.
                cSql = "DECLARE @NoArea int\n";
                cSql = cSql + "set @NoArea = " + 1 + "\n";
                cSql += "Delete from Treatment where TreatmentGUID in\n";
                cSql += "(Select TreatmentGUID from Treatment inner join treatmentCode\n";
                cSql += "on TreatmentCodeID = TreatmentCode_ID where \n";
                cSql += "(AppliesToArea & @NoArea) = @NoArea and SurfaceIndex > 1)";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // A slot-1 treatment with no price gets SurfaceIndex 0. This includes the rows
                // whose four slots were all empty.
                cSql = "Update Treatment SET surfaceindex = 0  \n";
                cSql += "WHERE surfaceindex = 1 and Price_GUID is null";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "DECLARE @NoArea int\n";
                cSql = cSql + "set @NoArea = " + 1 + "\n";
                cSql += "Update Treatment set SurfaceIndex = 0 where TreatmentGUID in\n";
                cSql += "(Select TreatmentGUID from Treatment inner join treatmentCode\n";
                cSql += "on TreatmentCodeID = TreatmentCode_ID where \n";
                cSql += "(AppliesToArea & @NoArea) = @NoArea and SurfaceIndex = 1)";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();
                
                // Each price's ValidSurfaces is recomputed from the treatments that use it. Since
                // the surface indexes are 0, 1, 2, 4 or 8, SUM(DISTINCT) works as a bitwise OR: a
                // price used by slots 1 and 4 gets 1 + 8 = 9. Prices that no treatment uses keep
                // their inserted value.
                cSql = "Update Price Set ValidSurfaces = SurfaceIndex FROM \n";
                cSql += " Price inner join \n";
                cSql += "(Select SUM(DISTINCT SurfaceIndex) SurfaceIndex,Price_GUID from treatment\n";
                cSql += "where not Price_GUID is null\n";
                cSql += "Group by Price_GUID) as APA ON APA.Price_GUID = PriceGUID\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Creates one treatment list for each MainActor that appears as a treatment's
                // Employee_ID, named after the person and cut to 20 characters. ISNULL keeps the
                // whole name from becoming NULL when one part is NULL.
                cSql = "INSERT INTO TreatmentList([TreatmentListGUID],[Employee_ID], [ListName])\n";
                cSql += "Select newID(),ActorID,cast(Isnull(LastName,'') + ' ' + Isnull(FirstName,'') AS varchar(20)) from MainActor where ActorID in\n";
                cSql += "(Select Employee_ID from Treatment)\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Puts each treatment in its employee's list, with OLDPRIO as Priority. This must
                // run before OLDPRIO is dropped at the end.
                cSql = "INSERT INTO lnkTreatmentList([TreatmentList_GUID], [Treatment_GUID], [Priority])\n";
                cSql += "Select TreatmentListGUID,TreatmentGUID,OLDPRIO from Treatment T Inner Join TreatmentList TL ON T.Employee_ID = TL.Employee_ID\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                //Fellesbehandlinger
                Guid CommonTreatmentList = Guid.NewGuid();
                // A shared list with no Employee_ID, whose GUID is kept in CommonTreatmentList. It
                // receives every treatment whose Employee_ID is NULL.
                cSql = "INSERT INTO TreatmentList([TreatmentListGUID], [ListName])\n";
                cSql = cSql + "Select '" + CommonTreatmentList.ToString() + "','FELLES'\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "INSERT INTO lnkTreatmentList([TreatmentList_GUID], [Treatment_GUID], [Priority])\n";
                cSql = cSql + "Select '" + CommonTreatmentList.ToString() + "',TreatmentGUID,OLDPRIO from Treatment where employee_ID is null\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // Stores each employee list's GUID as the value of setting 162 for its employee.
                // The next statement stores the shared list's GUID under the same setting for
                // every Business row.
                cSql = "INSERT INTO [RegSetting]([Setting_ID],[SettingValue],[Employee_ID])\n";
                cSql += "Select 162, TreatmentListGUID,Employee_ID from treatmentList\n";
                cSql += "Where not Employee_ID is null\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                cSql = "INSERT INTO [RegSetting]([Setting_ID],[SettingValue],[Business_ID])\n";
                cSql = cSql + "Select 162, '" + CommonTreatmentList.ToString() + "',ActorID from Business\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // The temporary columns are dropped last because every earlier step reads them.
                // After this, JRPREDEF keeps only its original columns, but with the blanks and
                // zero BIDs already turned into NULL.
                cSql = "ALTER TABLE JRPREDEF DROP COLUMN Price1GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Price2GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Price3GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Price4GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Insurance1GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Insurance2GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Insurance3GUID\n";
                cSql += "ALTER TABLE JRPREDEF DROP COLUMN Insurance4GUID\n";
                cSql += "ALTER TABLE [TREATMENT] DROP COLUMN  [OLDPRIO]\n";
                cmd.CommandText = cSql;
                cmd.ExecuteNonQuery();

                // The commit happens only after every statement has succeeded. SQL Server DDL is
                // transactional, so the rollback below also undoes the added and dropped columns.
                trans.Commit();
            }
            catch (System.Exception e)
            {
                // Any failure undoes all changes made so far and passes the exception on to the
                // caller.
                trans.Rollback();
                throw e;
            }
        }
        #endregion ConvertDiag
    }
}
