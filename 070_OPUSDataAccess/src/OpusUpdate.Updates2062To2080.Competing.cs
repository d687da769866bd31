/*
 * Applies a series of numbered database update steps, each a public method on the partial
 * OpusUpdate class whose OpusDB attribute carries the same number as the method's suffix and an
 * application version value. Many steps first ask DM.ObjectExist whether a table, column or stored
 * procedure is present and only then call the matching DM create, update or delete method, so a
 * repeated run skips that work. Others send raw SQL through MSSQLDM.ExecuteSQL, and one hands work
 * on to a Supply instance built from MSSQLDM's login data. The steps keep no state of their own
 * beyond the DM and MSSQLDM members they call. Two steps swallow every exception, while the rest
 * let failures reach the caller, and several numbers are kept with empty bodies.
 */
using System;
using System.Data.SqlClient;
using Microsoft.SqlServer.Management.Smo;
using OPUS.Main;

namespace OPUS.DataAccess
{
    internal partial class OpusUpdate
    {        
        /// <summary>
        /// Links a fixed set of treatments to one treatment list, but only when that list's GUID is
        /// present in TreatmentList; otherwise the IF EXISTS block does nothing. The whole script
        /// is sent as one batch, and any exception from it is caught and dropped, so this step
        /// never stops its caller.
        /// </summary>
        [OpusDB(2062, OpusAppVer.Opus70)]
        public void Update2062()
        {
            // Because the catch below is empty, a failing batch is not reported here, and the
            // method returns as if it had succeeded.
            try
            {
                var sb = new System.Text.StringBuilder();
                // Each INSERT ... SELECT takes the highest Priority over the whole of
                // lnkTreatmentList, not just this list's rows, and adds one. The statements run
                // one after another, so each sees the row the previous one added. If the table's
                // highest Priority is 7, the first treatment gets 8, the next 9, and so on. On an
                // empty table ISNULL turns the missing maximum into 1, so the first row gets 2. No
                // statement checks for an existing link, so running the batch again adds the same
                // pairs a second time.
                sb.Append(@"IF EXISTS (SELECT * 
                                          FROM   TreatmentList 
                                          WHERE  TreatmentListGUID = '34BB902A-2A76-4392-BDDF-617B30A0EC4B') 
                              BEGIN 
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '28858E7A-0EA9-4F08-81BA-0914E3E0EBC4', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '55644D07-4762-465A-87E6-D9AAACC96D66', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'B0DC5623-F327-4060-A37F-13A040C99A21', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '731734F6-2B17-469C-9F35-40601D8B63B8', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'FBB3DCB8-4CB4-44E7-97D1-219645F24732', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '2C2963D4-6692-40E1-9B5F-18D0A17BACD8', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '2AA30EBE-9335-4AF8-87A8-7CA61B97849F', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'D913A53F-28E8-4F50-B1C4-6916689BCE12', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'E4FC4A01-E0F0-48C0-BF88-2482877139C5', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'A2CFBE02-B219-4A72-91DF-AAC5F4EE9D4C', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '509947D5-3655-4803-8A18-F4E24AD54929', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '8345C09C-FB91-438C-8CFD-DE20F34C5327', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'A71B7E01-1073-4E3F-94B0-DCFE931E1C4F', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '20E46A14-26CF-4A76-9AB4-422735CB84CA', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'EED39C7E-ACB3-4804-8811-7AB280C68C7C', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '6EE7681C-2C32-4A69-B394-D5FE0BECC2F4', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'D0F3D31A-4E65-43C4-B139-CE9BCAE1C11D', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '0FEEFCB6-9C42-4407-B122-1A5A259DA0BB', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '4B5C03EF-EA08-4911-8B2D-E9E8C02AC5A9', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '51FB23BB-B435-4370-97BE-4A0FB9088BED', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '1E1481C4-1DC5-4830-91FE-FE12068E3E3A', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '347AAC7E-7F00-4DAA-96CD-7722CE87606B', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '506A0545-4A7A-43A5-B37D-7352EC247B22', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '102269B2-AA3F-4E2F-94FF-DC03FA713829', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'C345C479-AF6F-40AD-978B-3B859698895F', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '3A682123-11C9-4F58-BBC8-399420E59730', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'A6A8B48E-9F27-4345-994C-12E190657879', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'C33FE2E1-AC52-4426-AAD3-CB8BFB6A73D1', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         'DE6F767A-C09F-4DF9-8795-BF8EEA64AD52', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '002E7435-C7AA-4EF4-AF8D-F8FEB02BB6FE', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '48612FB4-5CDA-4069-B598-7F53AC940C3A', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '94C3FD64-EF06-4AB4-B213-EAF810B5B9EB', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
            
                                  INSERT INTO lnkTreatmentList 
                                              (TreatmentList_GUID, 
                                               Treatment_GUID, 
                                               Priority) 
                                  SELECT '34BB902A-2A76-4392-BDDF-617B30A0EC4B', 
                                         '2EE34BD4-9F13-4B30-8183-829A4E45EC2C', 
                                         Isnull(Max(Priority), 1) + 1 
                                  FROM   lnkTreatmentList 
                              END ");

                // The script goes to the server as a single command text, so the IF EXISTS test is
                // evaluated once and governs every INSERT between BEGIN and END.
                MSSQLDM.ExecuteSQL(sb.ToString());
            }
            catch (Exception) { }
        }

        /// <summary>
        /// Adds an FKResponseCommentary column to two message tables. Each table has its own
        /// existence check, so one table can still get the column when the other already has it.
        /// </summary>
        [OpusDB(2063, OpusAppVer.Opus71)]
        public void Update2063()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessage", "FKResponseCommentary"))
                DM.CreateField("SeClaimMessage", "FKResponseCommentary");

            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "FKResponseCommentary"))
                DM.CreateField("SeDentalCareContractMessage", "FKResponseCommentary");
        }

        /// <summary>
        /// Rewrites SePatientActor.SpecialCondition from descriptive text values to short numeric
        /// code strings, with one UPDATE for each known text. Each WHERE matches its text exactly,
        /// subject to the column's collation, so a value with other spelling leaves the row
        /// unchanged. No target code equals any source text, so the statements do not feed into
        /// each other and their order does not matter. Rows that are already converted no longer
        /// match, so a second run changes nothing.
        /// </summary>
        [OpusDB(2064, OpusAppVer.Opus71)]
        public void Update2064()
        {
            try
            {
                // Each appended statement ends with its own semicolon, and they are joined into
                // one string, so they reach the server as a single batch.
                var sb = new System.Text.StringBuilder();
                // For example, a row whose SpecialCondition is 'N1, särskilt boende' ends up as
                // '8100'. The target values are quoted literals, so the column keeps holding
                // strings.
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '8100' WHERE SpecialCondition = 'N1, särskilt boende';");
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '8300' WHERE SpecialCondition = 'N2, hemsjukvård';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '8500' WHERE SpecialCondition = 'N3, LSS';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '8700' WHERE SpecialCondition = 'N4, eget boende';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '1' WHERE SpecialCondition = 'S01, missbildning';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '2' WHERE SpecialCondition = 'S02, defekt av sjd';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '3' WHERE SpecialCondition = 'S03, epilepsi';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '4' WHERE SpecialCondition = 'S04, infektionsfrihet';");
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '5' WHERE SpecialCondition = 'S05, munslemhinneförändr';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '6' WHERE SpecialCondition = 'S06, grundsjukdom';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '7' WHERE SpecialCondition = 'S07, strålbehandling';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '8' WHERE SpecialCondition = 'S08, orofac. smärta';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '9' WHERE SpecialCondition = 'S09, sömnapné';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '10' WHERE SpecialCondition = 'S10, extrem tandvårdsrädsla';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '11' WHERE SpecialCondition = 'S11, avvikande reaktion';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '12' WHERE SpecialCondition = 'S12, fyllningsbyte';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '13' WHERE SpecialCondition = 'S13, Sjögren';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '14' WHERE SpecialCondition = 'S14, muntorr strålning';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '100' WHERE SpecialCondition = 'T Riskfond';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '300' WHERE SpecialCondition = 'Uppsökande';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '15' WHERE SpecialCondition = 'S15, Hjälpmedel mm';"); 
                // 'S081, ...' maps to '81', which differs from the '8' given to 'S08, ...' above.
                // Likewise 'S051' maps to '51', so every code in the list stays distinct.
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '81' WHERE SpecialCondition = 'S081, bettfyspatient';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '16' WHERE SpecialCondition = 'S16, Ätstörningar';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '17' WHERE SpecialCondition = 'S17, Extremt muntorr';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '18' WHERE SpecialCondition = 'S18, Mag - och tarmsjukdomar';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '19' WHERE SpecialCondition = 'S19, Parodontit yngre';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '51' WHERE SpecialCondition = 'S051, Särskild slemhinneproblematik';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '90' WHERE SpecialCondition = 'S90, Speciallisttandvård 20 år';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '200' WHERE SpecialCondition = 'ATV, Allmän tandvård 20 år';"); 
                sb.Append(@"UPDATE SePatientActor SET SpecialCondition = '20' WHERE SpecialCondition = 'S20, Systemsjukdom ';");

                // Any exception from the batch is swallowed by the catch below, so the caller
                // cannot tell whether the codes were rewritten.
                MSSQLDM.ExecuteSQL(sb.ToString());
            }
            catch (Exception) { }
        }       

        /// <summary>
        /// The attribute still carries number 2065, but the body is empty, so calling this method
        /// changes nothing in the database.
        /// </summary>
        [OpusDB(2065, OpusAppVer.Opus71)]
        public void Update2065()
        {
            
        }

        /// <summary>
        /// Empty body: step 2066 has its number and version attribute but performs no action when
        /// called.
        /// </summary>
        [OpusDB(2066, OpusAppVer.Opus71)]
        public void Update2066()
        {
            
        }

        /// <summary>
        /// Adds SubmittedDate to SeClaimMessageFileItems only when DM.ObjectExist reports the
        /// column missing, so repeating the step skips the DM.CreateField call.
        /// </summary>
        [OpusDB(2067, OpusAppVer.Opus71)]
        public void Update2067()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeClaimMessageFileItems", "SubmittedDate"))
                DM.CreateField("SeClaimMessageFileItems", "SubmittedDate");
        }

        /// <summary>
        /// Adds RfrID to SeDentalCareContractMessage under the same existence guard, so the column
        /// is created at most once by this step.
        /// </summary>
        [OpusDB(2068, OpusAppVer.Opus71)]
        public void Update2068()
        {
            if (!DM.ObjectExist(ObjectType.Column, "SeDentalCareContractMessage", "RfrID"))
                DM.CreateField("SeDentalCareContractMessage", "RfrID");
        }

        /// <summary>
        /// Deletes every SeReferencePriceList row tied to one fixed price-list GUID, then runs the
        /// Supply social-insurance update with the All option. The delete comes first, so those
        /// rows are already gone when the Supply call starts. This step is tagged Opus70 unlike
        /// most of its neighbours, and it has no try/catch, so a failure in either call propagates
        /// to the caller.
        /// </summary>
        [OpusDB(2069, OpusAppVer.Opus70)]
        public void Update2069()
        {
            // PriceList_GUID is compared directly with the literal. When no row matches, the
            // DELETE removes nothing and the Supply call below still runs.
            MSSQLDM.ExecuteSQL("DELETE FROM SeReferencePriceList WHERE PriceList_GUID = '5686A584-0E25-11E2-9AD6-A3BA6188709B'");
            // Supply is constructed with the database culture from MSSQLDM.LoginInfo, and its
            // initializer then gives it that same LoginInfo object, so it receives the login this
            // updater already holds.
            new Supply(MSSQLDM.LoginInfo.DBCulture) { LoginInfo = MSSQLDM.LoginInfo }.SpecialFunctionUpdateSocialInsurance(eSpecialFunctionUpdateOption.All);
        } 


        /// <summary>
        /// Renames column ID of STBPatientGroups to STBPatientGroupsID. The check looks for the old
        /// name, and once the rename is done ID no longer exists, so a second run does nothing.
        /// </summary>
        [OpusDB(2070, OpusAppVer.Opus71)]
        public void Update2070()
        {
            if (DM.ObjectExist(ObjectType.Column, "STBPatientGroups", "ID"))
            {
                // sp_rename takes the table-qualified old name, the new bare name and the object
                // type 'COLUMN'. The brackets quote the old column name.
                this.MSSQLDM.ExecuteSQL("EXEC sp_rename 'STBPatientGroups.[ID]', 'STBPatientGroupsID', 'COLUMN'");
            }                        
        }

        /// <summary>
        /// Empty body: update 2071 keeps its number but makes no change when invoked.
        /// </summary>
        [OpusDB(2071, OpusAppVer.Opus71)]
        public void Update2071()
        {
            
        }

        /// <summary>
        /// Marks SeFKResponseMessage rows as handled when they are still unhandled, are of response
        /// type 5, and were received before a fixed cutoff literal. Rows already marked are
        /// excluded by Handled = 0, so a repeat run only touches rows that are still unhandled.
        /// </summary>
        [OpusDB(2072, OpusAppVer.Opus71)]
        public void Update2072()
        {
            // 5.ToString() yields "5", so the concatenated SQL ends with ResponseType = 5 and
            // compares against a number.
            MSSQLDM.ExecuteSQL(@"UPDATE SeFKResponseMessage SET Handled = 1 WHERE ReceivedTime < '2013-01-01' AND Handled = 0 AND ResponseType = " + 5.ToString());            
        }

        /// <summary>
        /// Empty body: calling step 2073 performs no database work.
        /// </summary>
        [OpusDB(2073, OpusAppVer.Opus71)]
        public void Update2073()
        {
         
        }                   

        /// <summary>
        /// Empty body: step 2074 is numbered but does nothing.
        /// </summary>
        [OpusDB(2074, OpusAppVer.Opus71)]
        public void Update2074()
        {
            
        }

        /// <summary>
        /// Marks every unhandled SeFKResponseMessage row received before a cutoff older than
        /// Update2072's as handled. This step has no ResponseType filter, so it reaches every
        /// response type for that older period. A row that matches both steps is changed only once,
        /// because Handled = 0 excludes it afterwards.
        /// </summary>
        [OpusDB(2075, OpusAppVer.Opus71)]
        public void Update2075()
        {
            MSSQLDM.ExecuteSQL(@"UPDATE SeFKResponseMessage SET Handled = 1 WHERE ReceivedTime < '2012-07-01' AND Handled = 0");
        }

        /// <summary>
        /// Creates the CategoryGroup and lnkActorCategoryGroup tables when they are missing. For
        /// these table checks the table name is passed twice to DM.ObjectExist, as in the other
        /// table checks in this class.
        /// </summary>
        [OpusDB(2076, OpusAppVer.Opus71)]
        public void Update2076()
        {            
            if (!DM.ObjectExist(ObjectType.Table, "CategoryGroup", "CategoryGroup"))
                DM.CreateTable("CategoryGroup");

            if (!DM.ObjectExist(ObjectType.Table, "lnkActorCategoryGroup", "lnkActorCategoryGroup"))
                DM.CreateTable("lnkActorCategoryGroup");
        }

        /// <summary>
        /// Calls DM.UpdateField on FileEcoExport.FileName only when that column exists. Both the
        /// outer column check and the delegate's own checks must pass before the call is made.
        /// </summary>
        [OpusDB(2077, OpusAppVer.Opus71)]
        public void Update2077()
        {
            // The delegate calls DM.UpdateField only when both the table and the column exist, so
            // a pair whose table or column is missing is skipped without an error. Because it
            // takes the names as parameters, it can serve any table and column pair.
            Action<string, string> updateField = (tablename, columnname) => { if (DM.ObjectExist(ObjectType.Table, tablename, tablename) && DM.ObjectExist(ObjectType.Column, tablename, columnname)) DM.UpdateField(tablename, columnname); };

            if (DM.ObjectExist(ObjectType.Column, "FileEcoExport", "FileName"))
                updateField("FileEcoExport", "FileName");                       
        }

        /// <summary>
        /// Adds QueueDate to lnkKlinikPasient only when the column is missing, so a repeat run
        /// skips DM.CreateField.
        /// </summary>
        [OpusDB(2078, OpusAppVer.Opus71)]
        public void Update2078()
        {
            if (!DM.ObjectExist(ObjectType.Column, "lnkKlinikPasient", "QueueDate"))
                DM.CreateField("lnkKlinikPasient", "QueueDate");
        }


        /// <summary>
        /// Adds Business_ID and User_ID to PreblockModel and User_ID to BookingModelObject, each
        /// with a foreign key. It then drops the dynamic preblock select procedure and creates the
        /// booking-model view and procedures. Each foreign key is created inside the same guard as
        /// its column, so it is attempted only on the run that adds the column. A column that
        /// already exists gets no DM.CreateForeignKey call here.
        /// </summary>
        [OpusDB(2079, OpusAppVer.Opus71)]
        public void Update2079()
        {
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "Business_ID"))
            {
                // A foreign key constraint can only be built on an existing column, so the column
                // is created before DM.CreateForeignKey is called for it.
                DM.CreateField("PreblockModel", "Business_ID");
                DM.CreateForeignKey("PreblockModel", "FK_PreblockModel_Business_ID");
            }

            // User_ID is checked on its own, so a PreblockModel table that already has Business_ID
            // can still receive User_ID and its key.
            if (!DM.ObjectExist(ObjectType.Column, "PreblockModel", "User_ID"))
            {
                DM.CreateField("PreblockModel", "User_ID");
                DM.CreateForeignKey("PreblockModel", "FK_PreblockModel_User_ID");
            }

            if (!DM.ObjectExist(ObjectType.Column, "BookingModelObject", "User_ID"))
            {
                DM.CreateField("BookingModelObject", "User_ID");
                DM.CreateForeignKey("BookingModelObject", "FK_BookingModelObject_User_ID");
            }                    

            // SelectPreblockModelDynamic is deleted only when present, so a repeated run passes
            // over it.
            if (DM.ObjectExist(ObjectType.StoredProcedure, "SelectPreblockModelDynamic", "SelectPreblockModelDynamic"))
                DM.DeleteSP("SelectPreblockModelDynamic");

            // From here on the calls have no existence guard and run every time this step runs.
            // The BookingModel view comes first, then the insert, update and dynamic select
            // procedures.
            DM.CreateView("BookingModel");            

            DM.CreateSP("InsertBookingModel");
            DM.CreateSP("UpdateBookingModel");
            DM.CreateSP("SelectBookingModelDynamic");
        }

        /// <summary>
        /// Creates two functions and four stored procedures with no existence checks, so each DM
        /// call runs whenever this step runs. The functions are created before any of the
        /// procedures.
        /// </summary>
        [OpusDB(2080, OpusAppVer.Opus71)]
        public void Update2080()
        {
            DM.CreateFunction("Encryptstring");
            DM.CreateFunction("Decryptstring");

            DM.CreateSP("InsertHome");
            DM.CreateSP("InsertSection");
            DM.CreateSP("UpdateHome");
            DM.CreateSP("UpdateSection");  
        }
    }
}
