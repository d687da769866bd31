/*
 * Static helpers for a tooth chart. PaintRecordGraphics walks a list of int[] treatment records
 * and drops those that fail the mode test or the category test in CodeInFilter. It paints each
 * remaining surface on a RecordGraphicsUI, using the class chosen by GetSurfaceType. The
 * TranslateEndoData overloads turn one row of M columns into an additive colour value for a tooth,
 * and RepaintSelectedSurfaces replays saved surface masks as click events through
 * MapSurfaceTypeToOldSurfaceNumber. The remaining methods convert between surface numbers 1 to 5,
 * SurfaceTypes flags and a six-slot bool array, several of them folding tooth numbers above 50
 * down by 40 first.
 */
using ADODB;
using OPUS.BusinessLogic.Enums;
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;

namespace OPUS.UI.Components
{
    /// <summary>
    /// Has only static methods and no fields of its own. The shared state it writes is the static
    /// GraphicsHelper.ToothIsMissingOrExtracted array, which PaintRecordGraphics replaces on every
    /// call. It also reads the OpusGlobal singleton for the culture setting and the web service,
    /// and otherwise works only on the RecordGraphicsUI or RecordGraphics objects the caller passes
    /// in.
    /// </summary>
    public class JournalUtils
    {
        /// <summary>
        /// DateTime.ToString with a format provider and no format string uses the general "G"
        /// pattern, so the result is the short date plus long time of the culture held in
        /// App.RegSettingCultureInfo, whatever the culture of the calling thread is.
        /// </summary>
        public static string GetWindowsFormattedDate(DateTime dt)
        {
            return dt.ToString(OPUS.Global.OpusGlobal.Instance().App.RegSettingCultureInfo.DateTimeFormat);
        }

        /// <summary>
        /// Each element of OandXCodes must be an int[] with at least six entries, read as [0] paint
        /// style code, [1] x code, [2] y code, [3] tooth number, [4] surface number and [5] status,
        /// which is compared with TableFieldValues.Option values. Any other element type makes the
        /// foreach cast throw InvalidCastException. modeFilter and treatmentFilter must not be
        /// null, because Equals and Replace are called on them. A selectedToothNumber of 0 paints
        /// every tooth that passes; any other value paints only that tooth.
        /// </summary>
        public static void PaintRecordGraphics(RecordGraphicsUI recordGraphics, ArrayList OandXCodes, int selectedToothNumber, bool paintOnlyMilkTooth, string treatmentFilter, string modeFilter)
        {
            // Painting starts from ClearGraphics, and then each surface is marked and styled from
            // this call's records. To apply a changed filter, call the method again with the full
            // record list, not only the records that changed.
            recordGraphics.ClearGraphics();

            // Every paint puts a new all-false array of 88 slots (indices 0 to 87) in place of the
            // shared static flags, so flags from an earlier paint do not carry over. Code that
            // kept a reference to the old array keeps seeing its old values.
            GraphicsHelper.ToothIsMissingOrExtracted = new bool[88];


            foreach (int[] Box in OandXCodes)
            {
                
                // A tooth number of 0 marks a record that has no tooth. The check below skips such
                // records before any filtering, so they are never painted whatever the filters
                // say.
                int toothNumber = Box[3];

                int surfaceNumber = Box[4];

                //if it is not "planned operation" 
                if (toothNumber != 0)   
                {

                    // mode filter ============
                    // planned entries are only shown in the planned mode
                    if ( (modeFilter != "P" && Box[5] == (int)TableFieldValues.Option.option1))
                        continue;




                    // exclude stuff not relevant to the overview filter 
                    if (!modeFilter.Equals(""))
                    {
                        // only done entries in "done"                         
                        if (modeFilter.Equals("D") && Box[5] != (int)TableFieldValues.Option.option4) continue;

                        // only planned/operations                        
                        if (modeFilter.Equals("P"))
                        {
                            // In mode P, a record with status option1 always passes this block.
                            // Any other status passes only when its style code lies in 10000 to
                            // 19999 inclusive. For example, code 12000 with status option4 is
                            // kept, and code 5000 with status option4 is dropped.
                            if (Box[5] != (int)TableFieldValues.Option.option1)
                            {
                                if ((Box[0] < 10000) || (Box[0] > 19999) )  continue;
                            }
                        }


                        // Mode U keeps every option2 record, and keeps records with other statuses
                        // only when their code is in 10000 to 19999. An option1 record never
                        // reaches this point in U, because the earlier check drops option1
                        // whenever the mode is not P. Mode D keeps only option4. An empty mode, or
                        // any letter other than D, P or U, keeps everything except option1.
                        if (modeFilter.Equals("U"))
                        {
                            if (Box[5] != (int)TableFieldValues.Option.option2)
                            {
                                if ((Box[0] < 10000) || (Box[0] > 19999) ) continue;
                            }
                        }

                    }

                    // ========

                    // exclude anything not in filter ======================

                    // general filter
                    treatmentFilter = treatmentFilter.Replace("{ByEconomi}", "");
                    // The {ByEconomi} and {ByEmployee} tags are removed before the emptiness test,
                    // so a filter holding only those tags counts as no treatment filter and lets
                    // every record through. The reassignment runs on each pass of the loop, but
                    // once the first record has reached this point the string no longer changes.
                    treatmentFilter = treatmentFilter.Replace("{ByEmployee}", "");
                    treatmentFilter = treatmentFilter.Trim();

                    // A non-empty filter keeps a record only when CodeInFilter finds a category
                    // tag in it whose list contains the record's style code. Tags are found as
                    // substrings, so a filter such as "{E}{K}" shows the codes of both of those
                    // groups.
                    if (treatmentFilter != "")
                    {
                        if (!CodeInFilter(Box[0], treatmentFilter))
                        {
                            // Skipping here happens before the surface and tooth adjustments
                            // below, so a filtered-out record leaves no mark at all, not even on
                            // the selected tooth.
                            continue;
                        }
                    }

                    // =====================================================

                    if (surfaceNumber == 0) surfaceNumber = 1; //coding every xCode 

                    // A surface number of 0 was turned into 1 on the line above, so such records
                    // still mark surface 1. Tooth numbers above 50 are shifted down by 40, so 55
                    // is drawn on tooth 15 and 75 on tooth 35. Both the teethCollection lookup and
                    // the selected-tooth comparison below use the shifted number.
                    if (toothNumber > 50) toothNumber -= 40;

                    // Skips a record only when paintOnlyMilkTooth is set and the tooth is not a
                    // milk tooth. With paintOnlyMilkTooth false every tooth passes: for tooth 16
                    // with IsMilkTooth false, (true && false) is false, and false == false is
                    // true.
                    if ((!recordGraphics.teethCollection[toothNumber].IsMilkTooth && paintOnlyMilkTooth) == false)
                    {
                        if (selectedToothNumber != 0)
                        {
                            // selectedToothNumber is compared with the shifted number, so a record
                            // stored for 55 matches a selection of 15 and never one of 55.
                            if (selectedToothNumber == toothNumber)
                            {
                                // MarkSurfaces comes before SetPaintStyle2 in both branches, so
                                // the style is applied to the surfaces just marked.
                                recordGraphics.MarkSurfaces(toothNumber, surfaceNumber);
                                // The x and y codes are narrowed to byte, which in the default
                                // unchecked context keeps only the low eight bits; an x code of
                                // 300 arrives as 44. The surface class comes from GetSurfaceType,
                                // using the possibly adjusted surface number, so a style code that
                                // names no PaintStyle case gets ToothSurface.
                                recordGraphics.SetPaintStyle2(GetSurfaceType((PaintStyle)Box[0], Box[1], Box[2], surfaceNumber), (byte)Box[1], (byte)Box[2]);
                            }
                        }
                        else
                        {
                            // Same pair of calls as the selected-tooth branch, run for every
                            // record that passed the filters when no tooth is selected.
                            recordGraphics.MarkSurfaces(toothNumber, surfaceNumber);
                            recordGraphics.SetPaintStyle2(GetSurfaceType((PaintStyle)Box[0], Box[1], Box[2], surfaceNumber), (byte)Box[1], (byte)Box[2]);
                        }
                    }
                }
            }
            // Tooth numbers are erased and inserted again only after a whole-chart paint with no
            // selected tooth, and only when the control shows numbers at all. A single-tooth
            // repaint leaves the numbers as they are.
            if (recordGraphics.HasTeethNumbers)
            {
                if (selectedToothNumber == 0)
                {
                    recordGraphics.EraseTeethNumbers();
                    recordGraphics.InsertTeethNumbers();
                }
            }
        }

        /// <summary>
        /// Passes the caller's IN-clause text to the global DentalWebService as given and returns
        /// its table. The caller builds the clause, and the rows that come back are what the
        /// TranslateEndoData overloads read.
        /// </summary>
        public static DataTable GetEndoTable(string inClause)
        {
            return OPUS.Global.OpusGlobal.Instance().DentalWebService.GetEndoTable(inClause);
        }

        /// <summary>
        /// Reads Tann and RefTBID from the recordset's current record. Tann is parsed before either
        /// zero check, so a non-numeric Tann makes int.Parse throw even when RefTBID is 0. RefTBID
        /// must hold a boxed int for the cast to succeed. After the checks, the result is worked
        /// out exactly as in the (DataRow, int) overload.
        /// </summary>
        public static int TranslateEndoData(Recordset rs, DataRow endoRow)
        {
            int toothNumber = int.Parse(rs.Fields["Tann"].Value.ToString());

            // A zero RefTBID returns 0, the same value as "no canal filled", so callers cannot
            // tell the two cases apart from the result.
            if ((int)rs.Fields["RefTBID"].Value == 0)
                return 0;  

            
            
            if (endoRow == null)
            {
                return 0;
            }

            // Amounts are added in a long and cast to int at the end. The largest possible sum,
            // all four upper molar groups, is 131072 + 32768 + 65536 + 196608 = 425984, well
            // inside the int range.
            long colorSetting = 0;

            // Milk-tooth numbers are shifted as in PaintRecordGraphics, so 65 becomes 25 and takes
            // the upper premolar branch.
            if (toothNumber > 50) toothNumber -= 40;

            if (toothNumber < 30)
            {
                // Upper molars after shifting are 16 to 18 and 26 to 28. The numbers 19, 20 and 29
                // (and anything below 11) match no group in this half and give 0.
                if (((toothNumber > 15) && (toothNumber < 19)) || ((toothNumber > 25) && (toothNumber < 29)))
                { 	//molarer øvre
                    //mesio
                    if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value)
                        || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value)
                        || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value))
                    {
                        // The amounts are added, not ORed: a molar with mesio and buccal columns
                        // filled gives 131072 + 32768 = 163840.
                        colorSetting += 131072;
                    }
                    //buccal
                    if ((endoRow["M22"] != System.DBNull.Value) || (endoRow["M12"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value))
                    {
                        colorSetting += 32768;
                    }
                    //palatinal
                    if ((endoRow["M23"] != System.DBNull.Value) || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value))
                    {
                        colorSetting += 65536;
                    }
                    //disto
                    if ((endoRow["M25"] != System.DBNull.Value) || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value))
                    {
                        colorSetting += 196608;
                    }
                }
                else
                {
                    // Upper premolars are listed by exact number: 14, 15, 24 and 25.
                    if ((toothNumber == 14) || (toothNumber == 24) || (toothNumber == 15) || (toothNumber == 25))//premolarer øvre
                    {
                        //mesio
                        if ((endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value))
                        {
                            colorSetting += 131072;
                        }
                        //buccal
                        if ((endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value))
                        {
                            colorSetting += 32768;
                        }
                        //palatinal
                        if ((endoRow["M20"] == System.DBNull.Value) && (endoRow["M10"] == System.DBNull.Value) && (endoRow["M30"] == System.DBNull.Value))
                        { }
                        else
                        {
                            // Buccal and palatinal both add 32768 here, so a premolar with M12 and
                            // M10 filled totals 65536, and mesio plus both gives 131072.
                            colorSetting += 32768;
                        }
                    }
                    else
                    {
                        // The upper group 11 to 13 and 21 to 23 reads only M10, M20 and M30. Other
                        // filled columns on these teeth add nothing.
                        if (((toothNumber < 24) && (toothNumber > 20)) || ((toothNumber < 14) && (toothNumber > 10)))//incisivi			
                        {
                            if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value))
                            {
                                colorSetting += 16384;
                            }
                        }
                    }
                }
            }
            else
            {
                // A shifted tooth number of exactly 30 is neither below 30 nor above 30, so it
                // skips both halves and returns 0.
                if (toothNumber > 30)
                { 	//nedre
                    // Lower molars are 36 to 38 and 46 to 48. Above 48, for example 49 or a
                    // shifted 50, nothing matches and the result stays 0.
                    if (((toothNumber < 49) && (toothNumber > 45)) || ((toothNumber < 39) && (toothNumber > 35)))
                    {
                        //mesio
                        if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value)
                            || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value)
                            || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M25"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value))
                        {
                            colorSetting += 131072;
                        }
                        //buccal
                        if ((endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value)
                            || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M23"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value)
                            || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value))
                        {
                            colorSetting += 32768;
                        }
                        //lingual
                        if ((endoRow["M16"] != System.DBNull.Value) || (endoRow["M26"] != System.DBNull.Value) || (endoRow["M36"] != System.DBNull.Value))
                        {
                            // Lingual adds 163840, which is 131072 + 32768, so a lower molar with
                            // only M16 filled gives the same total as one with a mesio column and
                            // a buccal column.
                            colorSetting += 163840;
                        }
                    }
                    else
                    {
                        // The lower group covers 31 to 35 and 41 to 45, so 34, 35, 44 and 45 share
                        // the single 16384 amount. It is set when any of the 21 columns M10 to
                        // M16, M20 to M26 or M30 to M36 is filled.
                        if (((toothNumber < 36) && (toothNumber > 30)) || ((toothNumber < 46) && (toothNumber > 40)))//incisivi nedre
                        {
                            if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value)
                                || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value)
                                || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M25"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value)
                                || (endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value)
                                || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M23"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value)
                                || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value)
                                || (endoRow["M16"] != System.DBNull.Value) || (endoRow["M26"] != System.DBNull.Value) || (endoRow["M36"] != System.DBNull.Value))
                            {
                                colorSetting += 16384;
                            }
                        }
                    }
                }
            }

            return (int)colorSetting;
        }


        /// <summary>
        /// Same computation as the Recordset overload, but the tooth number is passed in directly
        /// and RefTBID is not checked; a null row gives 0. For each tooth group it tests whether
        /// certain M columns are not DBNull and adds a fixed amount per matching group. Every
        /// column name read must exist in endoRow's table, because DataRow's string indexer throws
        /// ArgumentException for an unknown column.
        /// </summary>
        public static int TranslateEndoData(DataRow endoRow, int toothNumber)
        {
            if (endoRow == null)
                return 0;


            // Built up in a long and cast back to int on return. The sums stay far below
            // int.MaxValue, so the cast never changes the value.
            long colorSetting = 0; 

            // Shifts milk-tooth numbers: 54 becomes 14 and takes the upper premolar branch, and 75
            // becomes 35 and takes the lower group that also holds 31 to 34.
            if (toothNumber > 50) toothNumber -= 40;

            if (toothNumber < 30)
            {
                // Upper molar range after shifting: 16 to 18 and 26 to 28. The strict comparisons
                // leave out 15 and 19, and 25 and 29.
                if ( ((toothNumber > 15) && (toothNumber < 19)) || ((toothNumber > 25) && (toothNumber < 29)) )
                { 	//molarer øvre
                    
                    //mesio
                    if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value)
                        || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value)
                        || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value))
                    {
                        // Worked case: tooth 26 with only M11 and M22 filled. The mesio test
                        // matches on M11 and adds 131072, the buccal test matches on M22 and adds
                        // 32768, and palatinal and disto add nothing, for a total of 163840.
                        colorSetting += 131072;
                    }

                    //buccal
                    if ((endoRow["M22"] != System.DBNull.Value) || (endoRow["M12"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value))
                    {
                        colorSetting += 32768;
                    }

                    //palatinal
                    if ((endoRow["M23"] != System.DBNull.Value) || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value))
                    {
                        // The palatinal amount 65536 applies to molars only; premolars below add
                        // 32768 for the corresponding M10, M20 and M30 test.
                        colorSetting += 65536;
                    }

                    //disto
                    if ((endoRow["M25"] != System.DBNull.Value) || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value))
                    {
                        // Disto adds 196608, which is 131072 + 65536. A molar with only M15 filled
                        // therefore returns 196608.
                        colorSetting += 196608;
                    }
                }
                else
                {
                    // The exact-number test means 16 and 26 never reach here, because the molar
                    // branch above catches them first.
                    if ((toothNumber == 14) || (toothNumber == 24) || (toothNumber == 15) || (toothNumber == 25))//premolarer øvre
                    {	                       
                        //mesio
                        if ((endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value))
                        {
                            colorSetting += 131072;
                        }

                        //buccal
                        if ((endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value))
                        {
                            colorSetting += 32768; 
                        }

                        //palatinal
                        if ((endoRow["M20"] == System.DBNull.Value) && (endoRow["M10"] == System.DBNull.Value) && (endoRow["M30"] == System.DBNull.Value))
                        { }
                        else
                        {
                            // Reached when at least one of M10, M20 or M30 is filled. It adds the
                            // same 32768 as buccal, so tooth 14 with M12 and M20 filled gives
                            // 65536.
                            colorSetting += 32768;
                        }
                    }
                    else
                    {
                        
                        // Covers 11 to 13 and 21 to 23. Tooth 14 and tooth 24 were already taken
                        // by the premolar test, so the upper bounds of 14 and 24 are exclusive
                        // here.
                        if (((toothNumber < 24) && (toothNumber > 20)) || ((toothNumber < 14) && (toothNumber > 10)))//incisivi			
                        {
                       		if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value))
                            {
                      			// A single amount, 16384, however many of the three columns are
                      			// filled.
                      			colorSetting += 16384; 
                            }
                        }
                    }
                }
            }
            else
            {
                // Only shifted numbers 31 and up enter; 30 falls through and returns 0.
                if (toothNumber > 30)
                { 	//nedre

                    // Lower molars 36 to 38 and 46 to 48. Up to three groups can add here, with a
                    // maximum of 131072 + 32768 + 163840 = 327680.
                    if (((toothNumber < 49) && (toothNumber > 45)) || ((toothNumber < 39) && (toothNumber > 35)))
                    {
                        //mesio
                        if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value) 
                            || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value) 
                            || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M25"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value))
                        {
                            colorSetting += 131072;
                        }

                        //buccal
                        if ((endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value) 
                            || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M23"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value) 
                            || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value))
                        {
                            // The buccal test reads nine columns, the M12, M13 and M14 families,
                            // and one filled column is enough to add 32768.
                            colorSetting += 32768;
                        }

                        //lingual
                        if ((endoRow["M16"] != System.DBNull.Value) || (endoRow["M26"] != System.DBNull.Value) || (endoRow["M36"] != System.DBNull.Value))
                        {
                            // Lingual reads only the M16, M26 and M36 family.
                            colorSetting += 163840;
                        }
                    }
                    else
                    {
                        // Teeth 31 to 35 and 41 to 45 fall here, and any of the 21 columns sets
                        // 16384. A shifted 49 fails both lower tests and returns 0.
                        if (((toothNumber < 36) && (toothNumber > 30)) || ((toothNumber < 46) && (toothNumber > 40)))//incisivi nedre
                        {
                            if ((endoRow["M10"] != System.DBNull.Value) || (endoRow["M20"] != System.DBNull.Value) || (endoRow["M30"] != System.DBNull.Value)
                                || (endoRow["M11"] != System.DBNull.Value) || (endoRow["M21"] != System.DBNull.Value) || (endoRow["M31"] != System.DBNull.Value)
                                || (endoRow["M15"] != System.DBNull.Value) || (endoRow["M25"] != System.DBNull.Value) || (endoRow["M35"] != System.DBNull.Value)
                                || (endoRow["M12"] != System.DBNull.Value) || (endoRow["M22"] != System.DBNull.Value) || (endoRow["M32"] != System.DBNull.Value)
                                || (endoRow["M13"] != System.DBNull.Value) || (endoRow["M23"] != System.DBNull.Value) || (endoRow["M33"] != System.DBNull.Value)
                                || (endoRow["M14"] != System.DBNull.Value) || (endoRow["M24"] != System.DBNull.Value) || (endoRow["M34"] != System.DBNull.Value)
                                || (endoRow["M16"] != System.DBNull.Value) || (endoRow["M26"] != System.DBNull.Value) || (endoRow["M36"] != System.DBNull.Value))
                            {
                                colorSetting += 16384;
                            }
                        }
                    }
                }
            }

            // The returned value is 0 when no tested column is filled, the same value as for a
            // null row.
            return (int)colorSetting;
        }

        /// <summary>
        /// surfaceIndexArray is indexed by tooth number, and each entry is a SurfaceTypes bit mask;
        /// entries of 0 or below are skipped. For each remaining tooth the UI marks the whole mask
        /// at once. Then one SurfaceClickedEvent with the flag true is fired per recognised surface
        /// group, and the chart is repainted once after the loop. The index goes to
        /// MapSurfaceTypeToOldSurfaceNumber without the 40 shift, so for indices of 50 or more the
        /// old surface number in every event is 0.
        /// </summary>
        public static void RepaintSelectedSurfaces(int[] surfaceIndexArray, RecordGraphics recordGraphics)
        {

            for (int i = 0; i < surfaceIndexArray.Length; i++)
            {
                if (surfaceIndexArray[i] > 0)
                {
                    // The whole mask is marked in one call, before any events fire, so event
                    // handlers already see the tooth marked.
                    recordGraphics.RecordGraphicsUI.MarkSurfaces(i, surfaceIndexArray[i]);

                    int surfaceTypes = surfaceIndexArray[i];

                    //Ovale flater
                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial) != 0)
                    {
                        // The mask is reduced to the bits of the Mesial value, and the result must
                        // equal one of the three case values exactly. A masked value that equals
                        // none of them fires no event for this group.
                        SurfaceTypes type = (SurfaceTypes)(surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial);
                        switch (type)
                        {
                            case SurfaceTypes.Occlusal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Occlusal), (int)SurfaceTypes.Occlusal, true));
                                break;
                            case SurfaceTypes.Buccal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Buccal), (int)SurfaceTypes.Buccal, true));
                                break;
                            case SurfaceTypes.Mesial:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Mesial), (int)SurfaceTypes.Mesial, true));
                                break;
                        }
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.LingualToIncisal) != 0)
                    {
                        // Same pattern for the LingualToIncisal bits. Only an exact match to
                        // Lingual, Incisal or LingualToIncisal fires an event.
                        SurfaceTypes type = (SurfaceTypes)(surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.LingualToIncisal);
                        switch (type)
                        {
                            case SurfaceTypes.Lingual:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Lingual), (int)SurfaceTypes.Lingual, true));
                                break;
                            case SurfaceTypes.Incisal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Incisal), (int)SurfaceTypes.Incisal, true));
                                break;
                            case SurfaceTypes.LingualToIncisal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.LingualToIncisal), (int)SurfaceTypes.LingualToIncisal, true));
                                break;
                        }
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Cervical) != 0)
                    {
                        // Same pattern for the Cervical bits, choosing between
                        // MesialMesiogingival, DistalDistogingival and Cervical.
                        SurfaceTypes type = (SurfaceTypes)(surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Cervical);
                        switch (type)
                        {
                            case SurfaceTypes.MesialMesiogingival:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.MesialMesiogingival), (int)SurfaceTypes.MesialMesiogingival, true));
                                break;
                            case SurfaceTypes.DistalDistogingival:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.DistalDistogingival), (int)SurfaceTypes.DistalDistogingival, true));
                                break;
                            case SurfaceTypes.Cervical:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Cervical), (int)SurfaceTypes.Cervical, true));
                                break;
                        }
                    }

                    // From here on the single-flag tests are independent. Any bit shared with the
                    // flag fires one event, so one mask can produce several events for the same
                    // tooth, in the order these tests appear.
                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distoincisal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Distoincisal), (int)SurfaceTypes.Distoincisal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Distal), (int)SurfaceTypes.Distal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal) != 0)
                    {
                        // Grouped like the earlier switches. Only a masked value equal to
                        // MesialMesioincisal, DistoincisalToMesioincisal or DistalDistoincisal
                        // fires an event.
                        SurfaceTypes type = (SurfaceTypes)(surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal);
                        switch (type)
                        {
                            case SurfaceTypes.MesialMesioincisal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.MesialMesioincisal), (int)SurfaceTypes.MesialMesioincisal, true));
                                break;
                            case SurfaceTypes.DistoincisalToMesioincisal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.DistoincisalToMesioincisal), (int)SurfaceTypes.DistoincisalToMesioincisal, true));
                                break;
                            case SurfaceTypes.DistalDistoincisal:
                                recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.DistalDistoincisal), (int)SurfaceTypes.DistalDistoincisal, true));
                                break;
                        }
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistooccusoLinguoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.DistooccusoLinguoocclusal), (int)SurfaceTypes.DistooccusoLinguoocclusal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.OcclusalToBuccal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.OcclusalToBuccal), (int)SurfaceTypes.OcclusalToBuccal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.OcclusalToLingual) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.OcclusalToLingual), (int)SurfaceTypes.OcclusalToLingual, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistooccusoBuccoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.DistooccusoBuccoocclusal), (int)SurfaceTypes.DistooccusoBuccoocclusal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Linguoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Linguoocclusal), (int)SurfaceTypes.Linguoocclusal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.MesiooccusoLinguoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.MesiooccusoLinguoocclusal), (int)SurfaceTypes.MesiooccusoLinguoocclusal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.MesiooccusoBuccoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.MesiooccusoBuccoocclusal), (int)SurfaceTypes.MesiooccusoBuccoocclusal, true));
                    }

                    if ((surfaceTypes & (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Buccoocclusal) != 0)
                    {
                        recordGraphics.FireSurfaceClickedEvent(new SurfaceClickedEventArgs(i, MapSurfaceTypeToOldSurfaceNumber(i, SurfaceTypes.Buccoocclusal), (int)SurfaceTypes.Buccoocclusal, true));
                    }
                }
            }
            // RePaint runs once for the whole array, after all MarkSurfaces calls and events, and
            // it runs even when no entry was positive.
            recordGraphics.RecordGraphicsUI.RePaint();
        }

        /// <summary>
        /// Each category block is tested on its own and none returns early, so a code is in the
        /// filter when any one of its categories' tags appears. Tags are substring matches that
        /// include the braces, so "{P}" is not found inside "{Pr}" or "{Prf}". oKodeEndoT, for
        /// example, passes with either "{E}" or "{Tdb}". A code that appears in no list, such as
        /// oKodeKaries or oKodeTraumeT, returns false for every filter.
        /// </summary>
        private static bool CodeInFilter(int oCode, string filter)
        {
            bool ret = false;

            // oCode is cast without a range check. A value that names no PaintStyle member fails
            // every comparison and returns false.
            PaintStyle p = (PaintStyle)oCode;
            // oKodeInaktivTann is included in almost every category, so an inactive tooth shows
            // under any category tag except {Sal}, {Norrador} and {Tek}.
            if ((p == PaintStyle.oKodeApikal) || (p == PaintStyle.oKodeEndo) || (p == PaintStyle.oKodeEndoD) || (p == PaintStyle.oKodeEndoP) ||
                (p == PaintStyle.oKodeEndoT) || (p == PaintStyle.oKodeMidlEndoT) || (p == PaintStyle.oKodeNekrose) || (p == PaintStyle.oKodePulpitt) ||
                (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for endodonien
                if (filter.IndexOf("{E}") != -1)
                {
                    ret = true;
                }
            }


            // The periodontal group has only oKodePerio and oKodePerioD, plus the inactive-tooth
            // code.
            if ((p == PaintStyle.oKodePerio) || (p == PaintStyle.oKodePerioD) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for periodonien
                if (filter.IndexOf("{P}") != -1)
                {
                    ret = true;
                }
            }

            // The trauma group holds the two Skjema codes next to oKodeTraume and oKodeTraumeD;
            // oKodeTraumeT is not listed here or in any other block.
            if ((p == PaintStyle.oKodeTraume) || (p == PaintStyle.oKodeTraumeD) || (p == PaintStyle.oKodeTraumeSkjema) ||
                (p == PaintStyle.oKodeTraumeDSkjema) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for traume
                if (filter.IndexOf("{T}") != -1)
                {
                    ret = true;
                }
            }

            if ((p == PaintStyle.oKodeOrtho) || (p == PaintStyle.oKodeOrthoD) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for ortodonti
                if (filter.IndexOf("{K}") != -1)
                {
                    ret = true;
                }
            }
            // Every T variant in this prosthesis list is also in the {Tdb} list below, so each of
            // them passes with either tag.
            if ((p == PaintStyle.oKodeGull) || (p == PaintStyle.oKodeGullT) || (p == PaintStyle.oKodePorselen) || (p == PaintStyle.oKodePorselenT) ||
                (p == PaintStyle.oKodeProtese) || (p == PaintStyle.oKodeProteseT) || (p == PaintStyle.oKodeKrone) || (p == PaintStyle.oKodeKroneT) ||
                (p == PaintStyle.oKodeBroledd) || (p == PaintStyle.oKodeBroleddT) || (p == PaintStyle.oKodeBropilar) || (p == PaintStyle.oKodeBropilarT) ||
                (p == PaintStyle.oKodeMidlertidigKrone) || (p == PaintStyle.oKodeMidlKroneT) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for proteser
                if (filter.IndexOf("{Pr}") != -1)
                {
                    ret = true;
                }
            }
            if ((p == PaintStyle.oKodeImplantat) || (p == PaintStyle.oKodeImplantatT) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for implantater
                if (filter.IndexOf("{Im}") != -1)
                {
                    ret = true;
                }
            }
            // The {Div} group collects codes from several areas, including oKodeManglende,
            // oKodeRetinert, oKodeAgenesi, oKodeRotrest and oKodeAnestesi.
            if ((p == PaintStyle.oKodeUs) || (p == PaintStyle.oKodeHygiene) || (p == PaintStyle.oKodeDiverse) || (p == PaintStyle.oKodeDiverseD) ||
                (p == PaintStyle.oKodeManglende) || (p == PaintStyle.oKodeRetinert) || (p == PaintStyle.oKodeAgenesi) || (p == PaintStyle.oKodeRotrest) ||
                (p == PaintStyle.oKodeAnestesi) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for diverse
                if (filter.IndexOf("{Div}") != -1)
                {
                    ret = true;
                }
            }
            if ((p == PaintStyle.oKodeOralm) || (p == PaintStyle.oKodeOralmD) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for medikament
                if (filter.IndexOf("{Med}") != -1)
                {
                    ret = true;
                }
            }
            // oKodeEx is grouped with the surgery codes, so it shows only under {Kir}.
            if ((p == PaintStyle.oKodeKirurgi) || (p == PaintStyle.oKodeKirurgiD) || (p == PaintStyle.oKodeEx) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for kirurgi
                if (filter.IndexOf("{Kir}") != -1)
                {
                    ret = true;
                }
            }
            // This list is made of T variants taken from the other groups plus oKodeTannfarget,
            // which is also in {Kon}. oKodeHemiSektT and oKodePelareT are not in it.
            if ((p == PaintStyle.oKodeAmalgamT) || (p == PaintStyle.oKodeBroleddT) || (p == PaintStyle.oKodeBropilarT) ||
                (p == PaintStyle.oKodeEndoT) || (p == PaintStyle.oKodeFasadeT) || (p == PaintStyle.oKodeFissurT) || (p == PaintStyle.oKodeGullT) ||
                (p == PaintStyle.oKodeImplantatT) || (p == PaintStyle.oKodeKroneT) || (p == PaintStyle.oKodeMidlEndoT) ||
                (p == PaintStyle.oKodeMidlFyllingT) || (p == PaintStyle.oKodeMidlKroneT) || (p == PaintStyle.oKodePorselenT) ||
                (p == PaintStyle.oKodeProteseT) || (p == PaintStyle.oKodeTannfarget) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for tannlegedoble behandlinger
                if (filter.IndexOf("{Tdb}") != -1)
                {
                    ret = true;
                }
            }

            if ((p == PaintStyle.oKodeProfylakse) || (p == PaintStyle.oKodeInaktivTann))
            {
                // filtersjekk for profylakse			
                if (filter.IndexOf("{Prf}") != -1)
                {
                    ret = true;
                }
            }

            // oKodeSalg and oKodeDailyNotice pass only with {Sal}.
            if ((p == PaintStyle.oKodeSalg) || (p == PaintStyle.oKodeDailyNotice))
            {
                // filtersjekk for salg
                if (filter.IndexOf("{Sal}") != -1)
                {
                    ret = true;
                }
            }

            // oKodeRontgen and oKodeTekniker below each have a group of one code and one tag.
            if ((p == PaintStyle.oKodeRontgen))//røntgen
            {
                if (filter.IndexOf("{Norrador}") != -1)	// filtersjekk for røntgen (ikke ved behov)
                {
                    ret = true;
                }
            }

            if ((p == PaintStyle.oKodeTekniker))//tekniker
            {
                if (filter.IndexOf("{Tek}") != -1)	// filtersjekk for tekniker
                {
                    ret = true;
                }
            }


            // The {Kon} group includes oKodeAmalgamT, oKodeFasadeT and oKodeMidlFyllingT, which
            // also pass with {Tdb}.
            if ((p == PaintStyle.oKodeAmalgam) || (p == PaintStyle.oKodeAmalgamT) || (p == PaintStyle.oKodeFissur) || (p == PaintStyle.oKodeKompositt) ||
                (p == PaintStyle.oKodeTannfarget) || (p == PaintStyle.oKodeFasade) || (p == PaintStyle.oKodeFasadeT) || (p == PaintStyle.oKodeMidlFylling) ||
                (p == PaintStyle.oKodeMidlFyllingT) || (p == PaintStyle.oKodeGlass) || (p == PaintStyle.oKodeInaktivTann))
            {
                if (filter.IndexOf("{Kon}") != -1)
                {
                    ret = true;
                }
            }


            // Stays false unless at least one block matched both the code and its tag.
            return ret;
        }

        /// <summary>
        /// Maps group indices 0 to 4 to fixed display labels, in that order. Any other value,
        /// negatives included, returns the fallback "No groupname". The labels are literals and do
        /// not follow the culture setting used by GetWindowsFormattedDate.
        /// </summary>
        public static string GetTextForGroup(int group)
        {
            switch (group)
            {
                case 0:
                    return "Status";

                case 1:
                    return "Diagnose";

                case 2:
                    return "Tidl. beh.";

                case 3:
                    return "Planlagt";

                case 4:
                    return "Utført";

                default:
                    return "No groupname";
            }
        }

        /// <summary>
        /// Chooses the surface class that PaintRecordGraphics hands to SetPaintStyle2. Most filling
        /// and restoration styles switch on surfaceNumber: below 1024 gives the crown class and
        /// 1024 or more the root class. For example, oKodeGull with 32 gives GoldSurface, and with
        /// 1024 or 1056 gives GoldRootSurface. Plain and T variants mostly share a class, except
        /// oKodeHemiSekt and oKodePelare. Styles without a case, such as oKodePerio or oKodeSalg,
        /// fall to ToothSurface.
        /// </summary>
        public static Type GetSurfaceType(PaintStyle style, int xCode, int yCode, int surfaceNumber)
        {
            switch (style)
            {
                case PaintStyle.oKodeAgenesi:
                    {
                        // Only a y code of exactly 1 selects the whole-tooth agenesis class; 0, 2
                        // and every other value give AgenesiaSurface.
                        if (yCode == 1) // This is a tooth that is agenesis
                        {
                            return typeof(AgenesiaA);
                        }
                        else
                        {
                            return typeof(AgenesiaSurface);
                        }
                    }
                case PaintStyle.oKodeAmalgam:
                    {
                        // The same 1024 split is used for amalgam, composite, glass, gold,
                        // porcelain, temporary filling and the four wear codes further down. A
                        // surface number of 1025 counts as root, even though its low bit is also
                        // set.
                        if (surfaceNumber < 1024)
                        {
                            return typeof(AmalgamSurface);
                        }
                        else
                        {
                            return typeof(AmalgamRootSurface);
                        }

                    }
                case PaintStyle.oKodeAmalgamT:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(AmalgamSurface);
                        }
                        else
                        {
                            return typeof(AmalgamRootSurface);
                        }
                    }
                case PaintStyle.oKodeKompositt:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(CompositeSurface);
                        }
                        else
                        {
                            return typeof(CompositeRootSurface);
                        }
                    }
                case PaintStyle.oKodeTannfarget:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(CompositeSurface);
                        }
                        else
                        {
                            return typeof(CompositeRootSurface);
                        }

                    }
                case PaintStyle.oKodeGlass:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(GlassSurface);
                        }
                        else
                        {
                            return typeof(GlassRootSurface);
                        }
                    }
                // The inactive-tooth class is returned without looking at the surface or the
                // codes.
                case PaintStyle.oKodeInaktivTann:
                    {
                        return typeof(InactiveToothSurface);
                    }
                case PaintStyle.oKodeFasade:
                    {
                        return typeof(FascadeSurface);

                    }
                case PaintStyle.oKodeFasadeT:
                    {
                        return typeof(FascadeSurface);
                    }
                case PaintStyle.oKodeFissur:
                    {
                        return typeof(FissureSurface);
                    }
                case PaintStyle.oKodeFissurT:
                    {
                        return typeof(FissureSurface);
                    }
                case PaintStyle.oKodeGull:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(GoldSurface);
                        }
                        else
                        {
                            return typeof(GoldRootSurface);
                        }
                    }
                case PaintStyle.oKodeGullT:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(GoldSurface);
                        }
                        else
                        {
                            return typeof(GoldRootSurface);
                        }
                    }
                case PaintStyle.oKodePorselen:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(PorclainSurface);
                        }
                        else
                        {
                            return typeof(PorclainRootSurface);
                        }

                    }
                case PaintStyle.oKodePorselenT:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(PorclainSurface);
                        }
                        else
                        {
                            return typeof(PorclainRootSurface);
                        }
                    }
                case PaintStyle.oKodeProtese:
                    {
                        return typeof(ProsthesisSurface);

                    }
                case PaintStyle.oKodeProteseT:
                    {
                        return typeof(ProsthesisSurface);
                    }
                case PaintStyle.oKodeKrone:
                    {
                        // Crown, bridge, prosthesis, implant and facade styles ignore
                        // surfaceNumber, so even a value of 1024 or more keeps the crown-side
                        // class.
                        return typeof(CrownCodeX4Surface);
                    }
                case PaintStyle.oKodeKroneT:
                    {
                        return typeof(CrownCodeX4Surface);
                    }
                case PaintStyle.oKodeBropilar:
                    {
                        return typeof(BridgePillarTSurface);

                    }
                case PaintStyle.oKodeBropilarT:
                    {
                        return typeof(BridgePillarTSurface);
                    }
                case PaintStyle.oKodeBroledd:
                    {
                        return typeof(BridgeLinkTSurface);
                    }
                case PaintStyle.oKodeBroleddT:
                    {
                        return typeof(BridgeLinkTSurface);
                    }
                case PaintStyle.oKodeKaries:
                    {
                        // Caries is the only style whose crown class depends on the x code. x 0
                        // gives CariesCodeX0Surface, x 6 gives CariesCodeX6Surface, and every
                        // other x, 7 and negatives included, gives CariesCodeX1To5Surface. Surface
                        // numbers of 1024 or more always give CariesCodeX7Surface, whatever the x
                        // code.
                        if (surfaceNumber < 1024)
                        {
                            if (xCode == 0)
                            {
                                return typeof(CariesCodeX0Surface);
                            }
                            else
                            {
                                if (xCode == 6)
                                {
                                    return typeof(CariesCodeX6Surface);
                                }
                                else
                                {
                                    return typeof(CariesCodeX1To5Surface);
                                }
                            }

                        }
                        else
                        {
                            return typeof(CariesCodeX7Surface);
                        }
                    }
                case PaintStyle.oKodeImplantat:
                    {
                        return typeof(ImplantSurface);

                    }
                case PaintStyle.oKodeImplantatT:
                    {
                        return typeof(ImplantSurface);
                    }
                case PaintStyle.oKodeManglende:
                    {
                        return typeof(MissingSurfaceCodeX0);
                    }
                // Milk-tooth and permanent-tooth styles map to their own classes regardless of
                // surface or codes.
                case PaintStyle.oKodeMelketann:
                    {
                        return typeof(MilkToothSurface);
                    }
                case PaintStyle.oKodeMidlFylling:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(TempFillingSurface);
                        }
                        else
                        {
                            return typeof(TempFillingRootSurface);
                        }
                    }
                case PaintStyle.oKodeMidlFyllingT:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(TempFillingSurface);
                        }
                        else
                        {
                            return typeof(TempFillingRootSurface);
                        }
                    }
                case PaintStyle.oKodeEx:
                    {
                        return typeof(EXCodeX3Surface);

                    }
                case PaintStyle.oKodeMidlertidigKrone:
                    {
                        return typeof(CrownCodeX1Surface);
                    }
                case PaintStyle.oKodeMidlKroneT:
                    {
                        return typeof(CrownCodeX1Surface);
                    }
                case PaintStyle.oKodePermanentTann:
                    {
                        return typeof(PermanentToothSurface);
                    }
                case PaintStyle.oKodeOvertallig:
                    {
                        // An x code of 0 draws the extra-tooth class; any other x code falls back
                        // to plain ToothSurface.
                        if (xCode == 0)
                        {
                            return typeof(OverNumberedSurface);
                        }
                        else
                        {
                            return typeof(ToothSurface);
                        }
                    }
                case PaintStyle.oKodeRetinert:
                    {
                        return typeof(RetinatedSurface);
                    }
                case PaintStyle.oKodeRotrest:
                    {
                        return typeof(RootRestSurface);
                    }
                case PaintStyle.oKodeObs:
                    {
                        return typeof(ObsCodeX0Surface);
                    }
                case PaintStyle.oKodeOverheng:
                    {
                        return typeof(ObsCodeX1Surface);
                    }
                case PaintStyle.oKodeFraktur:
                    {
                        return typeof(ObsCodeX2Surface);
                    }
                case PaintStyle.oKodeHypomineralisasjon:
                    {

                        // Hypomineralisation, erosion, attrition and abrasion share
                        // ObsCodeX3Surface and its root class, so these four look the same on the
                        // chart.
                        if (surfaceNumber < 1024)
                        {
                            return typeof(ObsCodeX3Surface);
                        }
                        else
                        {
                            return typeof(ObsCodeX3RootSurface);
                        }
                    }
                case PaintStyle.oKodeErosjon:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(ObsCodeX3Surface);
                        }
                        else
                        {
                            return typeof(ObsCodeX3RootSurface);
                        }

                    }
                case PaintStyle.oKodeAttrisjon:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(ObsCodeX3Surface);
                        }
                        else
                        {
                            return typeof(ObsCodeX3RootSurface);
                        }
                    }
                case PaintStyle.oKodeAbrasjon:
                    {
                        if (surfaceNumber < 1024)
                        {
                            return typeof(ObsCodeX3Surface);
                        }
                        else
                        {
                            return typeof(ObsCodeX3RootSurface);
                        }

                    }
                case PaintStyle.oKodePulpitt:
                    {
                        // oKodePulpitt, oKodeNekrose and most oKodeEndoD codes share
                        // EndoDCodeX4Surface.
                        return typeof(EndoDCodeX4Surface);

                    }
                case PaintStyle.oKodeEndo:
                    {
                        // A y code of 1 selects EndoDCodeX8Surface, the class oKodeEndoT also
                        // uses; any other y code selects EndoDCodeX6Surface, shared with
                        // oKodeMidlEndoT.
                        if (yCode == 1)
                        {
                            return typeof(EndoDCodeX8Surface);

                        }
                        else
                        {
                            return typeof(EndoDCodeX6Surface);
                        }

                    }
                case PaintStyle.oKodeMidlEndoT:
                    {
                        return typeof(EndoDCodeX6Surface);
                    }
                case PaintStyle.oKodeTraume:
                    {
                        return typeof(TraumaTSurfaceU);
                    }
                case PaintStyle.oKodeTraumeT:
                    {
                        return typeof(TraumaTSurfaceU);
                    }
                case PaintStyle.oKodeTraumeD:
                    {
                        return typeof(TraumaTSurfaceD);

                    }
                case PaintStyle.oKodeEndoD:
                    {
                        // The nested tests reduce to one rule: only an x code of 3 gives
                        // EndoDCodeX5Surface, and x 0, 1, 2 and every other value give
                        // EndoDCodeX4Surface.
                        if (xCode == 0)
                        {
                            return typeof(EndoDCodeX4Surface);
                        }
                        else
                        {
                            if (xCode == 1)
                            {
                                return typeof(EndoDCodeX4Surface);
                            }
                            else
                            {
                                if (xCode == 2)
                                {
                                    return typeof(EndoDCodeX4Surface);
                                }
                                else
                                {
                                    if (xCode == 3)
                                    {
                                        return typeof(EndoDCodeX5Surface);
                                    }
                                    else
                                    {
                                        return typeof(EndoDCodeX4Surface);

                                    }

                                }
                            }
                        }

                    }
                case PaintStyle.oKodeKirurgi:
                    {
                        return typeof(SurgerySurface);

                    }
                case PaintStyle.oKodeKirurgiD:
                    {
                        return typeof(SurgeryDiagSurface);
                    }
                case PaintStyle.oKodeNekrose:
                    {
                        return typeof(EndoDCodeX4Surface);
                    }
                case PaintStyle.oKodeEndoT:
                    {
                        return typeof(EndoDCodeX8Surface);
                    }
                case PaintStyle.oKodeHemiSekt:
                    {
                        return typeof(HemiSectSurface);

                    }
                // Unlike most plain and T pairs, hemisection and the Pelare styles have separate T
                // classes.
                case PaintStyle.oKodeHemiSektT:
                    {
                        return typeof(HemiSectSurfaceT);
                    }
                case PaintStyle.oKodePelare:
                    {
                        return typeof(PelareSurface);
                    }
                case PaintStyle.oKodePelareT:
                    {
                        return typeof(PelareSurfaceT);
                    }
                case PaintStyle.oKodeApikal:
                    {
                        // oKodeApikal shares EndoDCodeX5Surface with oKodeEndoD at x code 3.
                        return typeof(EndoDCodeX5Surface);
                    }
                // Any PaintStyle value without a case, including an int that names no member, is
                // drawn as a plain ToothSurface.
                default:
                    {
                        return typeof(ToothSurface);
                    }
            }

        }

        /// <summary>
        /// Converts a per-quadrant surface number 1 to 5 into a SurfaceTypes value. Tooth numbers
        /// above 50 are shifted down by 40 first, and the branch is then chosen by number: below
        /// 21, 21 to 30, 31 to 40, 41 to 49. Numbers 2 and 4 swap meaning between the two sides:
        /// tooth 16 with surface 2 gives Distal, while tooth 26 with surface 2 gives Distoincisal.
        /// A surface outside 1 to 5, or a shifted tooth of 50 or more, returns 0.
        /// </summary>
        public static int MapOldSurfaceNumberToSurfaceType(int toothNumber, int surfaceNumber)
        {
            if (toothNumber > 50) toothNumber -= 40;

            // Everything below 21 after the shift, including 0 to 10, uses this first table.
            if (toothNumber < 21)
            {
                switch (surfaceNumber)
                {
                    case 1:
                        {
                            return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial;

                        }

                    case 2:
                        {
                            return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distal;
                        }
                    case 3:
                        {
                            return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal;
                        }
                    case 4:
                        {
                            return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distoincisal;

                        }
                    case 5:
                        {
                            return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Cervical;
                        }
                }
            }
            else
            {
                // The second table differs from the first only in surfaces 2 and 4, which are
                // swapped.
                if (toothNumber < 31)
                {
                    switch (surfaceNumber)
                    {
                        case 1:
                            {
                                return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial;

                            }

                        case 2:
                            {
                                return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distoincisal;
                            }
                        case 3:
                            {
                                return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal;
                            }
                        case 4:
                            {
                                return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distal;

                            }
                        case 5:
                            {
                                return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Cervical;
                            }
                    }
                }
                else
                {
                    // This block has no else. A tooth in 31 to 40 with a surface outside 1 to 5
                    // also enters the next test, whose switch has no match either, so the result
                    // is still 0.
                    if (toothNumber < 41)
                    {
                        switch (surfaceNumber)
                        {
                            case 1:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.LingualToIncisal;

                                }

                            case 2:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distoincisal;
                                }
                            case 3:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal;
                                }
                            case 4:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distal;

                                }
                            case 5:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial;
                                }


                        }
                    }
                    // The lower tables map 1 to LingualToIncisal and 5 to Mesial, where the upper
                    // tables use Mesial for 1 and Cervical for 5. Again 2 and 4 swap between 31 to
                    // 40 and 41 to 49.
                    if (toothNumber < 50)
                    {
                        switch (surfaceNumber)
                        {
                            case 1:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.LingualToIncisal;

                                }

                            case 2:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distal;

                                }
                            case 3:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.DistalDistoincisal;
                                }
                            case 4:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Distoincisal;

                                }
                            case 5:
                                {
                                    return (int)OPUS.BusinessLogic.Enums.SurfaceTypes.Mesial;
                                }
                        }
                    }
                }
            }
            // Reached for unknown surface numbers, and for shifted teeth of 50 or more such as 91,
            // which becomes 51.
            return 0;
        }

        /// <summary>
        /// Turns a surface bit mask into six flags, where index 0 is never set. Some bits share a
        /// slot: 1 or 2, and 8 or 16; 64 or 128 count only on upper teeth, and 256 or 512 only on
        /// lower teeth. Bits of 1024 and above are ignored. Tooth numbers are used as given, with
        /// milk teeth 51 to 88 included directly. A tooth outside the eight listed ranges, such as
        /// 19 or 0, returns all false.
        /// </summary>
        public static bool[] SurfaceToFlate(int tooth, int surface)
        {
            bool[] flateNr = new bool[6];
            // Upper right teeth put bit 4 in slot 2 and bit 32 in slot 4. For tooth 16 with
            // surface 33 (32 + 1), slots 1 and 4 are set.
            if (((tooth >= 11) && (tooth <= 18)) || ((tooth >= 51) && (tooth <= 58)))
            {
                if ((1 == (surface & 1)) || (2 == (surface & 2)))
                {
                    flateNr[1] = true;
                }
                if (4 == (surface & 4))
                {
                    flateNr[2] = true;
                }
                if ((8 == (surface & 8)) || (16 == (surface & 16)))
                {
                    flateNr[3] = true;
                }
                if (32 == (surface & 32))
                {
                    flateNr[4] = true;
                }
                if ((64 == (surface & 64)) || (128 == (surface & 128)))
                {
                    flateNr[5] = true;
                }
            }
            else
            {
                // Upper left is the same as upper right except that bits 4 and 32 swap slots:
                // tooth 26 with surface 33 sets slots 1 and 2.
                if (((tooth >= 21) && (tooth <= 28)) || ((tooth >= 61) && (tooth <= 68)))
                {
                    if ((1 == (surface & 1)) || (2 == (surface & 2)))
                    {
                        flateNr[1] = true;
                    }
                    if (4 == (surface & 4))
                    {
                        flateNr[4] = true;
                    }
                    if ((8 == (surface & 8)) || (16 == (surface & 16)))
                    {
                        flateNr[3] = true;
                    }
                    if (32 == (surface & 32))
                    {
                        flateNr[2] = true;
                    }
                    if ((64 == (surface & 64)) || (128 == (surface & 128)))
                    {
                        flateNr[5] = true;
                    }
                }
                else
                {
                    // Lower left moves bits 1 and 2 to slot 5 and uses 256 or 512 for slot 1.
                    // Tooth 36 with surface 33 sets slots 2 and 5.
                    if (((tooth >= 31) && (tooth <= 38)) || ((tooth >= 71) && (tooth <= 78)))
                    {
                        if ((1 == (surface & 1)) || (2 == (surface & 2)))
                        {
                            flateNr[5] = true;
                        }
                        if (4 == (surface & 4))
                        {
                            flateNr[4] = true;
                        }
                        if ((8 == (surface & 8)) || (16 == (surface & 16)))
                        {
                            flateNr[3] = true;
                        }
                        if (32 == (surface & 32))
                        {
                            flateNr[2] = true;
                        }
                        if ((512 == (surface & 512)) || (256 == (surface & 256)))
                        {
                            flateNr[1] = true;
                        }
                    }
                    else
                    {
                        // Lower right swaps bits 4 and 32 relative to lower left: tooth 46 with
                        // surface 33 sets slots 4 and 5.
                        if (((tooth >= 41) && (tooth <= 48)) || ((tooth >= 81) && (tooth <= 88)))
                        {
                            if ((1 == (surface & 1)) || (2 == (surface & 2)))
                            {
                                flateNr[5] = true;
                            }
                            if (4 == (surface & 4))
                            {
                                flateNr[2] = true;
                            }
                            if ((8 == (surface & 8)) || (16 == (surface & 16)))
                            {
                                flateNr[3] = true;
                            }
                            if (32 == (surface & 32))
                            {
                                flateNr[4] = true;
                            }
                            if ((512 == (surface & 512)) || (256 == (surface & 256)))
                            {
                                flateNr[1] = true;
                            }
                        }
                    }
                }
            }
            return flateNr;

        }

        /// <summary>
        /// Reverses MapOldSurfaceNumberToSurfaceType for the five values that method returns, and
        /// also maps several other SurfaceTypes onto the same numbers. For example, tooth 25 with
        /// Distoincisal gives 2, and MapOldSurfaceNumberToSurfaceType(25, 2) gives Distoincisal
        /// back. This method does not shift numbers above 50, so any tooth of 50 or more returns 0.
        /// Types not listed for a quadrant also give 0, such as OcclusalToBuccal anywhere or
        /// Cervical on teeth 31 to 49.
        /// </summary>
        public static int MapSurfaceTypeToOldSurfaceNumber(int toothNumber, SurfaceTypes surfaceType)
        {

            if (toothNumber < 21)
            {
                // On teeth below 21, Occlusal, Buccal, Mesial and Buccoocclusal all collapse to 1,
                // so the number alone cannot tell them apart.
                if ((surfaceType == SurfaceTypes.Occlusal) || (surfaceType == SurfaceTypes.Buccal) || (surfaceType == SurfaceTypes.Mesial) || (surfaceType == SurfaceTypes.Buccoocclusal))
                {
                    return 1;
                }
                if ((surfaceType == SurfaceTypes.Distal) || (surfaceType == SurfaceTypes.Linguoocclusal))
                {
                    return 2;
                }
                if ((surfaceType == SurfaceTypes.MesialMesioincisal) || (surfaceType == SurfaceTypes.DistoincisalToMesioincisal) || (surfaceType == SurfaceTypes.DistalDistoincisal))
                {
                    return 3;
                }
                if ((surfaceType == SurfaceTypes.Distoincisal) || (surfaceType == SurfaceTypes.MesiooccusoLinguoocclusal))
                {
                    return 4;
                }
                if ((surfaceType == SurfaceTypes.MesialMesiogingival) || (surfaceType == SurfaceTypes.DistalDistogingival) || (surfaceType == SurfaceTypes.Cervical) || (surfaceType == SurfaceTypes.MesiooccusoBuccoocclusal))
                {
                    return 5;
                }
            }
            else
            {
                // Same groups as the first table, with 2 and 4 swapped: tooth 25 with Distal gives
                // 4.
                if (toothNumber < 31)
                {
                    if ((surfaceType == SurfaceTypes.Occlusal) || (surfaceType == SurfaceTypes.Buccal) || (surfaceType == SurfaceTypes.Mesial) || (surfaceType == SurfaceTypes.Buccoocclusal))
                    {
                        return 1;
                    }
                    if ((surfaceType == SurfaceTypes.Distal) || (surfaceType == SurfaceTypes.Linguoocclusal))
                    {
                        return 4;
                    }
                    if ((surfaceType == SurfaceTypes.MesialMesioincisal) || (surfaceType == SurfaceTypes.DistoincisalToMesioincisal) || (surfaceType == SurfaceTypes.DistalDistoincisal))
                    {
                        return 3;
                    }
                    if ((surfaceType == SurfaceTypes.Distoincisal) || (surfaceType == SurfaceTypes.MesiooccusoLinguoocclusal))
                    {
                        return 2;
                    }
                    if ((surfaceType == SurfaceTypes.MesialMesiogingival) || (surfaceType == SurfaceTypes.DistalDistogingival) || (surfaceType == SurfaceTypes.Cervical) || (surfaceType == SurfaceTypes.MesiooccusoBuccoocclusal))
                    {
                        return 5;
                    }
                }
                else
                {
                    // On lower teeth Buccal, Occlusal and Mesial give 5 instead of 1, and the 1
                    // slot holds Incisal, Lingual, LingualToIncisal and Buccoocclusal.
                    if (toothNumber < 41)
                    {
                        if ((surfaceType == SurfaceTypes.Incisal) || (surfaceType == SurfaceTypes.Lingual) || (surfaceType == SurfaceTypes.LingualToIncisal) || (surfaceType == SurfaceTypes.Buccoocclusal))
                        {
                            return 1;
                        }
                        if ((surfaceType == SurfaceTypes.Distoincisal) || (surfaceType == SurfaceTypes.MesiooccusoLinguoocclusal))
                        {
                            return 2;
                        }
                        if ((surfaceType == SurfaceTypes.MesialMesioincisal) || (surfaceType == SurfaceTypes.DistoincisalToMesioincisal) || (surfaceType == SurfaceTypes.DistalDistoincisal))
                        {
                            return 3;
                        }
                        if ((surfaceType == SurfaceTypes.Distal) || (surfaceType == SurfaceTypes.Linguoocclusal))
                        {
                            return 4;
                        }
                        if ((surfaceType == SurfaceTypes.Buccal) || (surfaceType == SurfaceTypes.Occlusal) || (surfaceType == SurfaceTypes.Mesial) || (surfaceType == SurfaceTypes.MesiooccusoBuccoocclusal))
                        {
                            return 5;
                        }
                    }
                    else
                    {
                        // The last table again swaps 2 and 4 relative to 31 to 40: tooth 45 with
                        // Distal gives 2. Teeth of 50 or more never enter.
                        if (toothNumber < 50)
                        {
                            if ((surfaceType == SurfaceTypes.Incisal) || (surfaceType == SurfaceTypes.Lingual) || (surfaceType == SurfaceTypes.LingualToIncisal) || (surfaceType == SurfaceTypes.Buccoocclusal))
                            {
                                return 1;
                            }
                            if ((surfaceType == SurfaceTypes.Distoincisal) || (surfaceType == SurfaceTypes.MesiooccusoLinguoocclusal))
                            {
                                return 4;
                            }
                            if ((surfaceType == SurfaceTypes.MesialMesioincisal) || (surfaceType == SurfaceTypes.DistoincisalToMesioincisal) || (surfaceType == SurfaceTypes.DistalDistoincisal))
                            {
                                return 3;
                            }
                            if ((surfaceType == SurfaceTypes.Distal) || (surfaceType == SurfaceTypes.Linguoocclusal))
                            {
                                return 2;
                            }
                            if ((surfaceType == SurfaceTypes.Buccal) || (surfaceType == SurfaceTypes.Occlusal) || (surfaceType == SurfaceTypes.Mesial) || (surfaceType == SurfaceTypes.MesiooccusoBuccoocclusal))
                            {
                                return 5;
                            }
                        }
                    }
                }
            }
            // Reached for an unlisted surface type, or for a tooth number of 50 or more, because
            // this method applies no shift.
            return 0;
        }
    }
}
