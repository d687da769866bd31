/*
 * Fills a new SettingDataTable with the program's predefined setting rows and returns it unsaved,
 * with no database read or write. Each row is one AddSettingRow call with the same positional
 * layout: a key, normally repeated as the second argument; a group number; a code within that
 * group; a further small number; a .NET type name; the default value as text; a description;
 * mostly 60, 62, 70 or 71 in the ninth position; CCountryNo or a literal; 32767 or 4; and two
 * zeros. Apart from literals, values come from CurrentBuild (key 199), Properties.Resources (keys
 * 224 and 245) and System.Drawing colours (keys 350 to 358). Calls are not in key order, and keys
 * run from 1 to 580 with gaps.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{   
    public partial class OpusDBPredef
    {       
        /// <summary>
        /// The attribute registers this method as the source of the Setting table's predefined
        /// rows. The method returns a new, unsaved table on each call and does not read any
        /// existing data.
        /// </summary>
        [OpusDB("Setting", 10, OpusAppVer.Opus60, 0, (OpusBuild.Default|OPUS.Main.OpusBuild.General))]
        public DSSetting.SettingDataTable PopulateSetting()
        {
            // Most rows pass CCountryNo (0) in this position. Rows 171, 172 and 176 to 180, 218
            // pass a literal there instead, so a copied row keeps that literal unless it is
            // changed.
            short CCountryNo = 0;
            // The first argument of each row is its own key. It rises with gaps and is never
            // repeated here, so a new row should take a number above the highest one used, 439.
            DSSetting.SettingDataTable SettingDataTabel = new DSSetting.SettingDataTable();
            // Every default goes in as text, whatever the sixth argument names, so "1" here is a
            // string that a reader has to convert to the named type. The sixth argument uses .NET
            // type names (Byte, Boolean, Int16, Int32, Int64, Decimal, DateTime, String, Byte[]),
            // so a new row's default should be text that converts to the type it names.
            SettingDataTabel.AddSettingRow(        1,        1,     2000,        1,        5, "Byte", "1", "Cursor point in search", 60, CCountryNo, 32767, 0, 0);
            // Boolean defaults are written "false"/"true" in these early rows and often
            // "False"/"True" in later ones. Boolean.Parse and Boolean.TryParse ignore case, so
            // both spellings give the same value when read back that way.
            SettingDataTabel.AddSettingRow(        2,        2,     2000,        2,        5, "Boolean", "false", "Advanced search", 60, CCountryNo, 32767, 0, 0);
            // An empty string is the default here, while keys 162, 163, 417 and 418 pass null
            // instead. An unset value can therefore arrive as either empty or missing, depending
            // on the row.
            SettingDataTabel.AddSettingRow(        3,        3,      100,        1,        5, "String", "", "Docking pane layout", 60, CCountryNo, 32767, 0, 0);
            // Planner start and end are stored as whole numbers typed Int32 (420 and 1020). The
            // timeslot selector's start and end further down are four-character strings, so the
            // two features keep their times in different forms, and a default cannot be copied
            // from one to the other as is.
            SettingDataTabel.AddSettingRow(        4,        4,     3000,        1,        5, "Int32", "420", "Planner start time", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(        5,        5,     3000,        2,        5, "Int32", "1020", "Planner end time", 60, CCountryNo, 32767, 0, 0);
            // The default here is the text of a control name rather than a number. It has to keep
            // that exact spelling if it is to match the name it refers to.
            SettingDataTabel.AddSettingRow(        6,        6,     3000,        3,        5, "String", "toolStripButtonWeek", "Planner show number of days", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(        7,        7,     3000,        4,        5, "Int32", "0", "Last planner", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(        8,        8,     3000,        5,        5, "Boolean", "false", "Booking font Bold", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(        9,        9,     3000,        6,        5, "Boolean", "false", "Booking font Italic", 60, CCountryNo, 32767, 0, 0);
            // Codes 5 to 8 of group 3000 (keys 8 to 11) together describe one font: bold, italic,
            // face name and point size. They start as Arial at size 8, neither bold nor italic.
            SettingDataTabel.AddSettingRow(       10,       10,     3000,        7,        5, "String", "Arial", "Booking font Name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       11,       11,     3000,        8,        5, "Int16", "8", "Booking font Size", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       12,       12,     3000,        9,        5, "Boolean", "true", "Display patient number in booking", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       13,       13,     3000,       10,        5, "Boolean", "true", "Display date of birth in booking", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       14,       14,     3000,       11,        5, "Boolean", "false", "Display employee number in booking", 60, CCountryNo, 32767, 0, 0);
            // The four display-order defaults each use one of 1 to 4 once: patient number 1, name
            // 2, date of birth 3, employee number 4. Changing one of them without moving another
            // would give two items the same position.
            SettingDataTabel.AddSettingRow(       15,       15,     3000,       12,        5, "Int16", "2", "Display order of patient name in booking", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       16,       16,     3000,       13,        5, "Int16", "1", "Display order of patient number in booking", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       17,       17,     3000,       14,        5, "Int16", "3", "Display order of date of birth in booking", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       18,       18,     3000,       15,        5, "Int16", "4", "Display order of employee number in booking", 60, CCountryNo, 32767, 0, 0);
            // Codes 1 to 21 of group 3000 sit on keys 4 to 24, so in this run the code is the key
            // minus 3 (key 19 is code 16). The rule stops there, because the next code, 22, is on
            // key 41.
            SettingDataTabel.AddSettingRow(       19,       19,     3000,       16,        5, "Boolean", "false", "Record entry for moved appmt.", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       20,       20,     3000,       17,        5, "Boolean", "false", "Record fee when moving appmt.", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       21,       21,     3000,       18,        5, "Boolean", "false", "Show moved appmt.", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       22,       22,     3000,       19,        5, "Boolean", "false", "Show oral health group colours", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       23,       23,     3000,       20,        5, "Boolean", "false", "Warning if appmt. is outside of present view", 60, CCountryNo, 32767, 0, 0);
            // Unlike most rows in this block, this one is a count typed Int16 with the default
            // "2". Key 176 later holds a similar Int16 "2" limit per provider.
            SettingDataTabel.AddSettingRow(       24,       24,     3000,       21,        5, "Int16", "2", "Max no of patient at same appmt.", 60, CCountryNo, 32767, 0, 0);
            // Group 1000 (keys 25 to 31, 34, 38 and 39) passes 1 as its fifth argument, unlike the
            // 5 of the planner rows around it. Its codes run 1 to 10 here and continue with 11 to
            // 17 at keys 410, 411, 412, 416, 419, 420 and 435, so the next free code of this group
            // is 18.
            SettingDataTabel.AddSettingRow(       25,       25,     1000,        1,        1, "Int32", "32767", "Application country", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       26,       26,     1000,        2,        1, "Byte", "0", "Internal application", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       27,       27,     1000,        3,        1, "Int16", "1", "Major application type", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       28,       28,     1000,        4,        1, "Int32", "0", "Minor application type", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       29,       29,     1000,        5,        1, "Int32", "0", "Economy type", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       30,       30,     1000,        6,        1, "Int16", "50", "Demo", 60, CCountryNo, 32767, 0, 0);
            // This default is the text "32767", like the country row at key 25. That is
            // short.MaxValue, the largest Int16, and the same number most rows pass in the
            // eleventh position.
            SettingDataTabel.AddSettingRow(       31,       31,     1000,        7,        1, "Int32", "32767", "Application build", 60, CCountryNo, 32767, 0, 0);
            // Group 4000 codes do not follow key order: keys 32, 33, 37 and 35 carry codes 98, 99,
            // 100 and 101, and key 217 takes 103. Code 102 is used by key 36, which is in group
            // 4100 instead.
            SettingDataTabel.AddSettingRow(       32,       32,     4000,       98,        5, "Int32", "0", "Recall month format", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       33,       33,     4000,       99,        5, "Int32", "0", "Recall timeselector mode", 60, CCountryNo, 32767, 0, 0);
            // Group 1000 resumes at code 8 here, after the two group 4000 rows. A group's codes do
            // not have to sit on neighbouring keys, so finding a group's next free code means
            // scanning the whole method.
            SettingDataTabel.AddSettingRow(       34,       34,     1000,        8,        1, "Int16", "0", "Maximum number of computers", 60, CCountryNo, 32767, 0, 0);
            // The timeslot window's end "2400" and start "0600" (key 37) are typed String, which
            // keeps the leading zero of "0600". As Int32 text, the same value would read back as
            // 600.
            SettingDataTabel.AddSettingRow(       35,       35,     4000,      101,        5, "String", "2400", "Endtime for timeslotselector", 60, CCountryNo, 32767, 0, 0);
            // Key 36 is the only row in group 4100.
            SettingDataTabel.AddSettingRow(       36,       36,     4100,      102,        5, "Boolean", "false", "Alphabetize deceaces in healthform", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       37,       37,     4000,      100,        5, "String", "0600", "Starttime for timeslotselector", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       38,       38,     1000,        9,        1, "Int16", "0", "Maximum number of users", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       39,       39,     1000,       10,        1, "Int16", "0", "License type", 60, CCountryNo, 32767, 0, 0);
            // Group 200 holds three counters at codes 1 to 3, on keys 40, 159 and 160, all
            // starting at "0".
            SettingDataTabel.AddSettingRow(       40,       40,      200,        1,        5, "Int32", "0", "Last EmployeeID", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       41,       41,     3000,       22,        5, "Int16", "1", "App background colour", 60, CCountryNo, 32767, 0, 0);
            // Key 42 is the only row in group 300 and passes 1, not 5, as its fifth argument,
            // unlike the single-value rows around it.
            SettingDataTabel.AddSettingRow(       42,       42,      300,        1,        1, "String", "", "Last Temporary SSN", 60, CCountryNo, 32767, 0, 0);
            // Group 400 holds ten slots with codes 1 to 10 on keys 43 to 52, so code n is key 42 +
            // n; code 7, for example, is key 49. Every slot starts as an empty string.
            SettingDataTabel.AddSettingRow(       43,       43,      400,        1,        5, "String", "", "Last Customer 1", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       44,       44,      400,        2,        5, "String", "", "Last Customer 2", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       45,       45,      400,        3,        5, "String", "", "Last Customer 3", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       46,       46,      400,        4,        5, "String", "", "Last Customer 4", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       47,       47,      400,        5,        5, "String", "", "Last Customer 5", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       48,       48,      400,        6,        5, "String", "", "Last Customer 6", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       49,       49,      400,        7,        5, "String", "", "Last Customer 7", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       50,       50,      400,        8,        5, "String", "", "Last Customer 8", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       51,       51,      400,        9,        5, "String", "", "Last Customer 9", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       52,       52,      400,       10,        5, "String", "", "Last Customer 10", 60, CCountryNo, 32767, 0, 0);
            // Codes 23 to 25 of group 3000 continue the planner block on keys 53 to 55, after code
            // 22 at key 41.
            SettingDataTabel.AddSettingRow(       53,       53,     3000,       23,        5, "Boolean", "false", "Booking show Pride and other bookings", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       54,       54,     3000,       24,        5, "Boolean", "false", "Booking show treatments", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       55,       55,     3000,       25,        5, "Boolean", "true", "Accept recall on workinghours", 60, CCountryNo, 32767, 0, 0);
            // Printer profiles 7000 to 7008 each hold the same eleven rows with sub-keys 1 to 11
            // and identical defaults. A new profile needs all eleven so that it has the same shape
            // as the others.
            SettingDataTabel.AddSettingRow(       56,       56,     7000,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       57,       57,     7000,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       58,       58,     7000,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       59,       59,     7000,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       60,       60,     7000,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       61,       61,     7000,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       62,       62,     7000,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            // Every profile defaults to paper size "4", paper source "1" and print dialog "2"
            // typed Int32, Int32 and Int16. An edit to one profile's defaults leaves the other
            // profiles' copies unchanged.
            SettingDataTabel.AddSettingRow(       63,       63,     7000,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       64,       64,     7000,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       65,       65,     7000,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            // TinyFormat closes each profile at code 11, and the next profile starts on the very
            // next key. No key is free between the profiles for a twelfth per-profile setting, so
            // such a setting would need keys outside this range.
            SettingDataTabel.AddSettingRow(       66,       66,     7000,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            // Profile 7000 + n starts at key 56 + 11n, so this profile, 7001, begins at 56 + 11 =
            // 67, and profile 7003 begins at 56 + 33 = 89. That arithmetic holds for 7000 to 7008
            // only; profile 7009 starts at key 421.
            SettingDataTabel.AddSettingRow(       67,       67,     7001,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       68,       68,     7001,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       69,       69,     7001,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       70,       70,     7001,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       71,       71,     7001,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       72,       72,     7001,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       73,       73,     7001,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       74,       74,     7001,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       75,       75,     7001,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       76,       76,     7001,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       77,       77,     7001,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       78,       78,     7002,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       79,       79,     7002,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       80,       80,     7002,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       81,       81,     7002,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       82,       82,     7002,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       83,       83,     7002,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       84,       84,     7002,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       85,       85,     7002,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       86,       86,     7002,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       87,       87,     7002,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       88,       88,     7002,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       89,       89,     7003,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       90,       90,     7003,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       91,       91,     7003,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       92,       92,     7003,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       93,       93,     7003,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       94,       94,     7003,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       95,       95,     7003,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       96,       96,     7003,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       97,       97,     7003,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       98,       98,     7003,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(       99,       99,     7003,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      100,      100,     7004,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      101,      101,     7004,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      102,      102,     7004,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      103,      103,     7004,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      104,      104,     7004,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      105,      105,     7004,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      106,      106,     7004,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      107,      107,     7004,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      108,      108,     7004,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      109,      109,     7004,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      110,      110,     7004,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      111,      111,     7005,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      112,      112,     7005,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      113,      113,     7005,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      114,      114,     7005,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      115,      115,     7005,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      116,      116,     7005,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      117,      117,     7005,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      118,      118,     7005,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      119,      119,     7005,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      120,      120,     7005,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      121,      121,     7005,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      122,      122,     7006,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      123,      123,     7006,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      124,      124,     7006,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      125,      125,     7006,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      126,      126,     7006,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      127,      127,     7006,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      128,      128,     7006,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      129,      129,     7006,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      130,      130,     7006,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      131,      131,     7006,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      132,      132,     7006,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      133,      133,     7007,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      134,      134,     7007,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      135,      135,     7007,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      136,      136,     7007,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      137,      137,     7007,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      138,      138,     7007,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      139,      139,     7007,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      140,      140,     7007,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      141,      141,     7007,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      142,      142,     7007,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      143,      143,     7007,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      144,      144,     7008,        1,       21, "String", "", "Printer name", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      145,      145,     7008,        2,       21, "Int16", "1", "Copies", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      146,      146,     7008,        3,       21, "Boolean", "false", "Landscape", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      147,      147,     7008,        4,       21, "Int32", "0", "Top margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      148,      148,     7008,        5,       21, "Int32", "0", "Bottom margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      149,      149,     7008,        6,       21, "Int32", "0", "Left margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      150,      150,     7008,        7,       21, "Int32", "0", "Right margin", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      151,      151,     7008,        8,       21, "Int32", "4", "Papersize", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      152,      152,     7008,        9,       21, "Int32", "1", "Papersource", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      153,      153,     7008,       10,       21, "Int16", "2", "Printdialog", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      154,      154,     7008,       11,       21, "Int16", "0", "TinyFormat", 60, CCountryNo, 32767, 0, 0);
            // Group 4200 codes 1 to 4 are spread over keys 155, 156, 158 and 184. Key 157 between
            // them belongs to group 1500.
            SettingDataTabel.AddSettingRow(      155,      155,     4200,        1,        5, "Boolean", "false", "Show PriceGroup column", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      156,      156,     4200,        2,        5, "Boolean", "false", "Show VAT column", 60, CCountryNo, 32767, 0, 0);
            // Group 1500 rows pass 13 as the fifth argument, and codes 1 to 4 sit on keys 157,
            // 215, 216 and 297. This counter and its second-file counterpart at key 297 both start
            // at "0".
            SettingDataTabel.AddSettingRow(      157,      157,     1500,        1,       13, "Int32", "0", "Last DentalRecord ID exported to external eco", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      158,      158,     4200,        3,        5, "Boolean", "true", "Four rows for surface related treatments", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      159,      159,      200,        2,        5, "Int32", "0", "Last OfficeID", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      160,      160,      200,        3,        5, "Int32", "0", "Last BusinessID", 60, CCountryNo, 32767, 0, 0);
            // Rows 162 and 163 pass null rather than "" as the value, so code reading them must
            // accept a missing value.
            SettingDataTabel.AddSettingRow(      162,      162,     8001,        1,       10, "String", null, "Treatmentlist", 60, CCountryNo, 32767, 0, 0);
            // Groups 8001 to 8005 each have one row at code 1 with 10 as the fifth argument.
            // Groups 8001 and 8002 default to null and 8003 to 8005 to "0", so these list settings
            // do not share one empty value.
            SettingDataTabel.AddSettingRow(      163,      163,     8002,        1,       10, "String", null, "Pricelist", 60, CCountryNo, 32767, 0, 0);
            // Keys jump from 163 to 170 here, and nothing in this method fills the numbers between
            // them.
            SettingDataTabel.AddSettingRow(      170,      170,     3000,       26,        5, "Int16", "5", "Week button in days", 60, CCountryNo, 32767, 0, 0);
            // Keys 171 and 172 both pass the literal 1120 in the tenth position. Because the
            // literal is written into each row, changing CCountryNo leaves these two rows
            // untouched.
            SettingDataTabel.AddSettingRow(      171,      171,     3000,       27,        5, "Boolean", "false", "Activate patients registered provider", 60, 1120, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      172,      172,     3000,       28,        5, "Boolean", "false", "Automatically activate patients registered provider", 60, 1120, 32767, 0, 0);
            // Row 173 is the only row that takes its value from a local variable. Changing the
            // variable changes only this default.
            string sDefaultYear = "2";
            // Only this row takes its value from sDefaultYear. The text passed is "2" under the
            // Byte type.
            SettingDataTabel.AddSettingRow(      173,      173,     2000,        3,        5, "Byte", sDefaultYear, "Set century to 19, 20 or empty", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      174,      174,     2000,        4,        5, "Boolean", "false", "Always Include deactivated/deceased", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      175,      175,     3000,       29,        5, "Boolean", "false", "Display clock line", 60, CCountryNo, 32767, 0, 0);
            // Keys 176 to 180 each pass their own literal in the tenth position: 1224 twice, then
            // 1271, 1291 and 1325, rising with the key. A row copied from here keeps that literal
            // instead of CCountryNo.
            SettingDataTabel.AddSettingRow(      176,      176,     3000,       30,        5, "Int16", "2", "Max no of bookings at same provider", 60, 1224, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      177,      177,     3000,       31,        5, "Boolean", "false", "Show week button", 60, 1224, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      178,      178,     3000,       32,        5, "Boolean", "false", "Show personal bookings in providers resources", 60, 1271, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      179,      179,     3000,       33,        5, "Boolean", "true", "DisplayIconsOnBooking", 60, 1291, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      180,      180,     3000,       34,        5, "Boolean", "true", "AddToWaitinglistAtCancel", 60, 1325, 32767, 0, 0);
            // Group 9000 starts here with codes 1 to 3 on keys 181 to 183. Its later codes are
            // spread over many keys, up to code 46 at key 438, and codes 8 and 9, like codes 10
            // and 11, are entered in swapped order.
            SettingDataTabel.AddSettingRow(      181,      181,     9000,        1,        5, "Boolean", "false", "Show age - Patient", 60, CCountryNo, 32767, 0, 0);
            // Key 182 holds a path and passes 21 as the fifth argument, the same number the
            // printer profiles use, while its neighbours pass 5.
            SettingDataTabel.AddSettingRow(      182,      182,     9000,        2,       21, "String", "", "Wordprocessor path", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      183,      183,     9000,        3,        5, "Boolean", "false", "Automatic century - Patient", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      184,      184,     4200,        4,        5, "Boolean", "false", "Show VAT - RecordTexts", 60, CCountryNo, 32767, 0, 0);
            // Group 5000 codes 1 to 17 run on keys 185 to 201, so code n is key 184 + n. Codes 18
            // and 20 have no row, so keys 202 and 204 are skipped, and codes 19 and 21 sit on keys
            // 203 and 205.
            SettingDataTabel.AddSettingRow(      185,      185,     5000,        1,        5, "Boolean", "false", "AlertActiveProvider", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      186,      186,     5000,        2,        5, "Boolean", "true", "AlertDiagnose", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      187,      187,     5000,        3,        5, "Boolean", "true", "AlertHelse", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      188,      188,     5000,        4,        5, "Boolean", "true", "AlertRev", 60, CCountryNo, 32767, 0, 0);
            // Auto0 to Auto3 are four separate Boolean rows at codes 5 to 8, all "false". Each can
            // be switched on its own.
            SettingDataTabel.AddSettingRow(      189,      189,     5000,        5,        5, "Boolean", "false", "Auto0", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      190,      190,     5000,        6,        5, "Boolean", "false", "Auto1", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      191,      191,     5000,        7,        5, "Boolean", "false", "Auto2", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      192,      192,     5000,        8,        5, "Boolean", "false", "Auto3", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      193,      193,     5000,        9,        5, "Boolean", "false", "AutomatiskHygiene", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      194,      194,     5000,       10,        5, "Boolean", "false", "AutoReg", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      195,      195,     5000,       11,        5, "Boolean", "false", "AutoRowHeight", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      196,      196,     5000,       12,        5, "Boolean", "true", "DKShowCols", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      197,      197,     5000,       13,        5, "Boolean", "true", "EgenKlinikk", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      198,      198,     5000,       14,        5, "Boolean", "false", "ExpandGrid", 60, CCountryNo, 32767, 0, 0);
            // Row 199 has the same key in both branches and only its default differs: false for
            // the FM build, true for every other build.
            if (CurrentBuild == OpusBuild.FM)
            {
                // Because every argument except the default is repeated in the two branches, any
                // other change to key 199 has to be made in both of them.
                SettingDataTabel.AddSettingRow(  199,      199,     5000,       15,        5, "Boolean", "false", "GradertKariesModus", 60, CCountryNo, 32767, 0, 0);
            }
            else
            {
                // CurrentBuild is tested for equality with OpusBuild.FM alone. A CurrentBuild
                // value that combines FM with other flags, as the attribute's | combination allows
                // for OpusBuild values, does not equal FM and takes this branch.
                SettingDataTabel.AddSettingRow(  199,      199,     5000,       15,        5, "Boolean", "true", "GradertKariesModus", 60, CCountryNo, 32767, 0, 0);
            }
            SettingDataTabel.AddSettingRow(      200,      200,     5000,       16,        5, "Boolean", "false", "ICD10Diag", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      201,      201,     5000,       17,        5, "Boolean", "false", "NotAllowsPassThrough", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      203,      203,     5000,       19,        5, "Boolean", "false", "ShowPerio", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      205,      205,     5000,       21,        5, "Boolean", "false", "SimpleMolars", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      206,      206,     5000,       22,        5, "Boolean", "false", "SpesialistModus", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      207,      207,     5000,       23,        5, "Boolean", "false", "Traume", 60, CCountryNo, 32767, 0, 0);
            // TVRPrintOut and the three rows after it default to "true", while most of group 5000
            // defaults to "false".
            SettingDataTabel.AddSettingRow(      208,      208,     5000,       24,        5, "Boolean", "true", "TVRPrintOut", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      209,      209,     5000,       25,        5, "Boolean", "true", "UseNewGraphics", 60, CCountryNo, 32767, 0, 0);
            // Keys 210 and 211 end the version-60 part of group 5000 at code 27. The group
            // continues at code 28 with key 214, which passes 62.
            SettingDataTabel.AddSettingRow(      210,      210,     5000,       26,        5, "Boolean", "true", "AutoUpdateFromSIO", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      211,      211,     5000,       27,        5, "Boolean", "true", "CompareWithSIOAndSuggest", 60, CCountryNo, 32767, 0, 0);

            // Group 5010 holds the service settings. Rows 235 and 236 store their timeouts as
            // strings, not integers.
            SettingDataTabel.AddSettingRow(      212,      212,     5010,       01,        1, "String", "https://ws.forsakringskassan.se/ws", "URL End point till FK", 60, CCountryNo, 32767, 0, 0);
            // Group 1501 has only this row. The time is kept as an Int64 number in text form,
            // starting at "0", not as DateTime text like keys 388 and 405.
            SettingDataTabel.AddSettingRow(      213,      213,     1501,        1,        1, "Int64", "0", "Time for last import from KIR", 60, CCountryNo, 32767, 0, 0);
            // From here on, rows carry 62, 70 or 71 in the ninth position instead of the 60 used
            // by the earlier rows.
            SettingDataTabel.AddSettingRow(      214,      214,     5000,       28,        5, "Boolean", "false", "CreateTooths", 62, CCountryNo, 32767, 0, 0);

            // Keys 215 and 216 are number-typed defaults in group 1500 that start at version 62.
            // The group's next code, 4, is used by key 297 with version 70.
            SettingDataTabel.AddSettingRow(      215,      215,     1500,        2,       13, "Int64", "12345", "Order in which materials will show", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      216,      216,     1500,        3,       13, "Int32", "127", "Which data on Materials you want to edit/use", 62, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      217,      217,     4000,      103,       13, "Int16", "7", "Default notification type for recall", 06, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      218,      218,     3000,       35,        5, "Boolean", "false", "GreyMark", 62, 1533, 32767, 0, 0);

            // Kiosk group 6000 starts here with a Decimal default written "0,1". The comma serves
            // as the decimal separator, so this text reads as a Decimal only under a culture that
            // uses a comma that way; under the invariant culture the comma is a group separator.
            SettingDataTabel.AddSettingRow(      219,      219,     6000,       01,        1, "Decimal", "0,1", "Time between buttonpress to prevent doubleclick", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      220,      220,     6000,       02,        1, "Int16", "15", "Time viewing greeting to patient", 62, CCountryNo, 32767, 0, 0);
            // The entry and exit codes are plain String defaults and are repeated unchanged in
            // group 6001 at keys 242 and 243.
            SettingDataTabel.AddSettingRow(      221,      221,     6000,       03,        1, "String", "opus", "Entering Arrival Register", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      222,      222,     6000,       04,        1, "String", "007007", "NumberCode for exiting Arrival Register", 62, CCountryNo, 32767, 0, 0);
            // The background image row is typed Byte[] but starts as an empty string. A separate
            // String row, code 15 at key 234, holds a path to an image.
            SettingDataTabel.AddSettingRow(      223,      223,     6000,       05,        1, "Byte[]", "", "Background image", 62, CCountryNo, 32767, 0, 0);
            // This default is read from the resource file at build time. Row 245 repeats the same
            // resource, so editing the resource changes both kiosk groups.
            SettingDataTabel.AddSettingRow(      224,      224,     6000,       06,        1, "String", Properties.Resources.strArrivalRegisterGreetingText, "Greeting text", 62, CCountryNo, 32767, 0, 0);
            // After the resource-based greeting at code 6, codes 7 and 8 hold Norwegian texts,
            // codes 9 to 11 English ones and codes 12 to 14 Swedish ones. Each language set runs
            // greeting, no-appointment text, then not-found text.
            SettingDataTabel.AddSettingRow(      225,      225,     6000,       07,        1, "String", "Det finnes ingen timeavtaler i dag.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      226,      226,     6000,       08,        1, "String", "Personnummeret du har tastet inn finnes ikke registrert, eller så inneholder det feil.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            // Line breaks inside the greeting are written as \r\n, so the stored text holds
            // Windows-style line breaks.
            SettingDataTabel.AddSettingRow(      227,      227,     6000,       09,        1, "String", "Welcome!\r\nRegister your arrival by entering your date of birth.\r\n\r\nTouch the screen buttons with your finger tips.\r\nPlease contact the reception if you have any questions.", "Greeting text", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      228,      228,     6000,       10,        1, "String", "There is no appoinment booked today.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      229,      229,     6000,       11,        1, "String", "The social security number is not registered or there is something wrong in your data.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      230,      231,     6000,       12,        1, "String", "Välkommen!\r\nAnmäl dig genom att ange första delen av ditt personnummer.\r\n\r\nPeka med fingret på skärmens knappar.\r\nKontakta receptionen om du har några frågor.", "Greeting text", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      232,      232,     6000,       13,        1, "String", "Det finns ingen bokad tid idag.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      233,      233,     6000,       14,        1, "String", "Personnumret finns ej registrerat eller så är det något fel i dina uppgifter.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            // The image path takes code 15 between the two text runs. The found-texts that follow
            // at codes 16 to 18 therefore continue after it, on keys 237 to 239.
            SettingDataTabel.AddSettingRow(      234,      234,     6000,       15,        1, "String", "", "Path to Image", 62, CCountryNo, 32767, 0, 0);

            // These two rows pass 60 in the ninth position although they are written among
            // version-62 rows; only the arguments count, not a row's place in the source. They
            // take codes 2 and 3 after the group 5010 row at code 1.
            SettingDataTabel.AddSettingRow(      235,      235,     5010,       02,        1, "String", "180000", "Timeout for Validate, CheckPatient, Test", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      236,      236,     5010,       03,        1, "String", "300000", "Timeout for Submit/PreAssessment, GetMessage & Reverse", 60, CCountryNo, 32767, 0, 0);

            // Codes 16 to 18 repeat the language order of the earlier texts: Norwegian, English,
            // then Swedish.
            SettingDataTabel.AddSettingRow(      237,      237,     6000,       16,        1, "String", "Tiden er estimert og du vil bli ropt opp.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      238,      238,     6000,       17,        1, "String", "The time is estimated, we will come and call you.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      239,      239,     6000,       18,        1, "String", "Tiden är ungefärlig, vi kommer och ropar upp dig.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);

            // ARegNO
            SettingDataTabel.AddSettingRow(      240,      240,     6001,       01,       13, "Decimal", "0,1", "Time between buttonpress to prevent doubleclick", 62, CCountryNo, 32767, 0, 0);
            // Group 6001 (240 to 257) mirrors group 6000 row for row. Only the fifth argument
            // differs, 13 instead of 1, so an edit to one kiosk default usually belongs in both
            // groups.
            SettingDataTabel.AddSettingRow(      241,      241,     6001,       02,       13, "Int16", "15", "Time viewing greeting to patient", 62, CCountryNo, 32767, 0, 0);
            // In group 6001 the key is 239 plus the code, so code 12 is key 251. Group 6000 has no
            // single offset: its codes 16 to 18 sit on keys 237 to 239 after the timeout rows, so
            // matching a row between the two groups goes by code, not by key.
            SettingDataTabel.AddSettingRow(      242,      242,     6001,       03,       13, "String", "opus", "Entering Arrival Register", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      243,      243,     6001,       04,       13, "String", "007007", "NumberCode for exiting Arrival Register", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      244,      244,     6001,       05,       13, "Byte[]", "", "Background image", 62, CCountryNo, 32767, 0, 0);
            // Like its twin at key 224, this default is read from Properties.Resources.
            // PopulateSetting does not set Resources.Culture itself, so the text follows whatever
            // culture was last assigned there, for example by PopulatePhoneType.
            SettingDataTabel.AddSettingRow(      245,      245,     6001,       06,       13, "String", Properties.Resources.strArrivalRegisterGreetingText, "Greeting text", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      246,      246,     6001,       07,       13, "String", "Det finnes ingen timeavtaler i dag.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      247,      247,     6001,       08,       13, "String", "Personnummeret du har tastet inn finnes ikke registrert, eller så inneholder det feil.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      248,      248,     6001,       09,       13, "String", "Welcome!\r\nRegister your arrival by entering your date of birth.\r\n\r\nTouch the screen buttons with your finger tips.\r\nPlease contact the reception if you have any questions.", "Greeting text", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      249,      249,     6001,       10,       13, "String", "There is no appoinment booked today.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      250,      250,     6001,       11,       13, "String", "The social security number is not registered or there is something wrong in your data.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      251,      251,     6001,       12,       13, "String", "Välkommen!\r\nAnmäl dig genom att ange första delen av ditt personnummer.\r\n\r\nPeka med fingret på skärmens knappar.\r\nKontakta receptionen om du har några frågor.", "Greeting text", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      252,      252,     6001,       13,       13, "String", "Det finns ingen bokad tid idag.", "Text when patient has no appointment", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      253,      253,     6001,       14,       13, "String", "Personnumret finns ej registrerat eller så är det något fel i dina uppgifter.", "Text when patient is nout found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      254,      254,     6001,       15,       13, "String", "", "Path to Image", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      255,      255,     6001,       16,       13, "String", "Tiden er estimert og du vil bli ropt opp.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      256,      256,     6001,       17,       13, "String", "The time is estimated, we will come and call you.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      257,      257,     6001,       18,       13, "String", "Tiden är ungefärlig, vi kommer och ropar upp dig.", "Text when patient is found in the database", 62, CCountryNo, 32767, 0, 0);

            // Key 258 starts as an empty string, unlike the column strings in group 9000, which
            // start filled with digits. Its description, like key 260's, is in Swedish.
            SettingDataTabel.AddSettingRow(      258,      258,     3000,       36,        5, "String", "", "Sträng som visar vilka kolumner som visas i dagens patienter", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      259,      259,     5000,       29,        5, "Boolean", "true", "Print patients name or not in epicrisis", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      260,      260,     3000,       37,        5, "Boolean", "true", "Uppdaterar tidboken vid aktivering", 62, CCountryNo, 32767, 0, 0);
            // Password rules come as a Boolean switch plus a number. Key 261 with 262 and 263
            // covers the expiry in months, key 270 with 269 the idle minutes, and later keys 378
            // with 379 and 380 with 381. Every switch defaults to "false".
            SettingDataTabel.AddSettingRow(      261,      261,     9000,        5,        1, "Boolean", "false", "Uses strong password for the application", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      262,      262,     9000,        6,        1, "Int32", "1", "The amount of months that the password expires in for the Strong password", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      263,      263,     9000,        7,        1, "Boolean", "false", "Use the amount of months that the password expires in for the Strong password", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      264,      264,     5000,       30,        5, "Boolean", "false", "AutoInStatus", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      265,      265,     5000,       31,        5, "Boolean", "false", "Use the new calculation for the graphics in journal", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      266,      266,     3000,       38,        5, "Boolean", "false", "Show only personal appointmenttexts", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      267,      267,     5000,       32,        5, "String", "", "Iceland only: Name to sjukra login", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      268,      268,     5000,       33,        5, "String", "", "Iceland only: Password for sjukra login", 62, CCountryNo, 32767, 0, 0);
            // The session limit defaults to 30 minutes while its switch at key 270 stays off. Code
            // 9 is entered before code 8, and that order does not matter, because each row carries
            // its own code.
            SettingDataTabel.AddSettingRow(      269,      269,     9000,        9,        1, "Int32", "30", "The amount of minutes that the users logged in session will expiry after a time of inactivity.", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      270,      270,     9000,        8,        1, "Boolean", "false", "Use the amount of minutes that the user needs to be idle for the session to expire.", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      271,      271,     9000,       11,        1, "Boolean", "true", "True or false if show grid lines in print out ", 62, CCountryNo, 32767, 0, 0);
            // Keys 272 and 273 have the same description but codes 10 and 12, so only the code
            // tells them apart. Code 11 at key 271 sits between them.
            SettingDataTabel.AddSettingRow(      272,      272,     9000,       10,        1, "Boolean", "true", "True or false if show names in printout", 62, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      273,      273,     9000,       12,        1, "Boolean", "true", "True or false if show names in printout", 62, CCountryNo, 32767, 0, 0);
            // Keys 274 and 275 pass version 60 and fifth argument 21 although they sit among
            // version-62 rows. The other path and folder rows, such as keys 182, 292 and 299, also
            // pass 21.
            SettingDataTabel.AddSettingRow(      274,      274,     9000,       13,       21, "String", "", "AccountingTransferFileFolder", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      275,      275,     9000,       14,       21, "String", "", "AccountingProgramPath", 60, CCountryNo, 32767, 0, 0);
            // From here the ninth position starts carrying 70. Key 276 is code 15 of group 9000,
            // and the group's code 16 follows at key 292.
            SettingDataTabel.AddSettingRow(      276,      276,     9000,       15,        5, "Boolean", "false", "Warning no complete SSN - Patient", 70, CCountryNo, 32767, 0, 0);
            // Group 2770 holds three rows at codes 1 to 3, a Boolean and two empty strings, all
            // with version 70.
            SettingDataTabel.AddSettingRow(      277,      277,     2770,        1,        1, "Boolean", "false", "If filestream access using integrated security or not", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      278,      278,     2770,        2,        1, "String", "", "AD-Username for filestream access", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      279,      279,     2770,        3,        1, "String", "", "AD-Password for filestream access", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      280,      280,     3000,       39,        5, "Boolean", "false", "Show all workinghours and bookings on resources in scheduler", 70, CCountryNo, 32767, 0, 0);
            // Rows 281 to 284, 287 to 290, 406 to 410 and 420 pass 4 in place of 32767 in the
            // eleventh position, unlike the other rows.
            SettingDataTabel.AddSettingRow(      281,      281,     9005,        0,        1, "String", "", "Servernavn til Galbemex Link installasjon", 62, CCountryNo, 4, 0, 0);
            // Group 9005 codes 0 to 3 start at 0, not 1, and each passes 4 in the eleventh
            // position. Its code 4, placed later at key 374, passes 32767 instead.
            SettingDataTabel.AddSettingRow(      282,      282,     9005,        1,        1, "String", "", "Server port til Galbemex Link installasjon", 62, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      283,      283,     9005,        2,        1, "String", "", "Brukernavn til Galbemex Link installasjon", 62, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      284,      284,     9005,        3,        1, "String", "", "Passord til Galbemex Link installasjon", 62, CCountryNo, 4, 0, 0);
            // The switch for updating the scheduler defaults off and its interval at key 286 to 5,
            // both in group 3000 at codes 40 and 41.
            SettingDataTabel.AddSettingRow(      285,      285,     3000,       40,        5, "Boolean", "false", "If scheduler automatically should be updated or not", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      286,      286,     3000,       41,        5, "Int32", "5", "The interval for updating the scheduler", 70, CCountryNo, 32767, 0, 0);
            // Group 9006 repeats the shape of 9005 at codes 0 to 2: an address, a user name and a
            // password, each starting empty and each with 4 in the eleventh position.
            SettingDataTabel.AddSettingRow(      287,      287,     9006,        0,        1, "String", "", "URL til Communicate Web Service", 70, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      288,      288,     9006,        1,        1, "String", "", "Brukernavn til Communicate Web Service", 70, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      289,      289,     9006,        2,        1, "String", "", "Passord til Communicate Web Service", 70, CCountryNo, 4, 0, 0);
            // Group 9004 has only code 0, and its default is the text "0" rather than an empty
            // string.
            SettingDataTabel.AddSettingRow(      290,      290,     9004,        0,        1, "String", "0", "Setting for valg system for innsending til HELFO", 70, CCountryNo, 4, 0, 0);
            // Key 291 is code 34 of group 5000 and passes version 70. The group's code 35 follows
            // at key 301 with 71.
            SettingDataTabel.AddSettingRow(      291,      291,     5000,       34,        5, "Boolean", "true", "Varsel om søskenmoderasjon", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      292,      292,     9000,       16,       21, "String", "", "AccountingHistoryPath", 70, CCountryNo, 32767, 0, 0);
            // Keys 293 to 296 form two switch-and-number pairs in group 3000 with fifth argument
            // 11. They give a 48-hour cancellation limit and a 30-minute standard preblock, both
            // switched on by default.
            SettingDataTabel.AddSettingRow(      293,      293,     3000,       42,       11, "Boolean", "true", "If last cancellation is being used.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      294,      294,     3000,       43,       11, "Int32", "48", "Hours before Last cancellation is allowed", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      295,      295,     3000,       44,       11, "Boolean", "true", "If pre block standard minutes are being used.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      296,      296,     3000,       45,       11, "Int32", "30", "Minutes for a standard preblock", 71, CCountryNo, 32767, 0, 0);
            // Key 297 is code 4 of group 1500, the partner of the code-1 counter at key 157. Like
            // that counter, it starts at "0" and passes 13 as the fifth argument.
            SettingDataTabel.AddSettingRow(      297,      297,     1500,        4,       13, "Int32", "0", "Last DentalRecord ID exported to external eco for second file when files are split", 70, CCountryNo, 32767, 0, 0);
            // Group 10000 has codes 1 and 2 at keys 298 and 311. Both are Boolean "true" with
            // fifth argument 21.
            SettingDataTabel.AddSettingRow(      298,      298,    10000,        1,       21, "Boolean", "true", "Enable/disable colours in combobox Employee", 70, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      299,      299,     9000,       17,       21, "String", "", "AccountingFileExportFolder", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      300,      300,     9000,       18,        5, "Boolean", "false", "Automatically Alert on Notes", 71, CCountryNo, 32767, 0, 0);
            // AlertXray defaults to "False" with a capital F, and its number of weeks at key 302
            // defaults to "0".
            SettingDataTabel.AddSettingRow(      301,      301,     5000,       35,        5, "Boolean", "False", "AlertXray", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      302,      302,     5000,       36,        5, "Int32", "0", "Corresponds to AlertXray, number of weeks", 71, CCountryNo, 32767, 0, 0);

            // Groups 8500 and 8600 each hold one code-1 row and pass 10 as the fifth argument, the
            // same number as the list rows in groups 8001 to 8005.
            SettingDataTabel.AddSettingRow(      303,      303,     8500,        1,       10, "Int32", "0", "Extended child support, year", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      304,      304,     8600,        1,       10, "Int32", "0", "County that will be treated specially in economy", 71, CCountryNo, 32767, 0, 0);

            // Key 305 passes version 70, while the rows around it pass 71.
            SettingDataTabel.AddSettingRow(      305,      305,     9000,       19,        1, "Boolean", "false", "Hide inactive users from userlist in window setting permissions", 70, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      306,      306,     5000,       37,        5, "Boolean", "true", "Print Invoice", 71, CCountryNo, 32767, 0, 0);

            // Key 307 takes code 46 of group 3000. The group continues at code 48 with key 436.
            SettingDataTabel.AddSettingRow(      307,      307,     3000,       46,       11, "Boolean", "true", "Whether or not printing dates on recall cards should be visible or not.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      308,      308,     9000,       20,        5, "Boolean", "true", "If patient Invoice should be produced in automatic invoicing", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      309,      309,     9000,       21,       11, "Boolean", "false", "If the employee can use higher reference price", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      310,      310,     5000,       38,        5, "Boolean", "false", "SeShowCols", 71, CCountryNo, 32767, 0, 0);
            // The journal settings 007 reads that no row gave (next free IDs and codes): the general epicrisis' auto print
            // (modPrintOuts) and the diagnosis line's own window (Journal.InitNyJrLn, RecordSettings.ShowDocLineSepWin).
            SettingDataTabel.AddSettingRow(      443,      443,     5000,       79,        5, "Boolean", "false", "Print general epicrisis automatically", 71, CCountryNo, 32767, 0, 0);
            // Codes 79 and 80 of group 5000 take keys 443 and 444, while code 78 takes key 580
            // further down. Across group 5000 the key does not rise with the code, and the group's
            // highest code is 83, at key 556.
            SettingDataTabel.AddSettingRow(      444,      444,     5000,       80,        5, "Boolean", "false", "ShowDocLineSepWin", 71, CCountryNo, 32767, 0, 0);
            // The journal's print checks of FKassen and frmKelaRpt and the trauma form's HPR question (RecordSettings.rsFKUtskrift,
            // kelaPrintReport, TraumeUsesLHPR): the next free codes of group 5000 and IDs after SettingNumbers' and SettingType's.
            SettingDataTabel.AddSettingRow(      554,      554,     5000,       81,        5, "Boolean", "false", "rsFKUtskrift", 71, CCountryNo, 32767, 0, 0);
            // Keys 554 to 556 carry codes 81 to 83 in order, all Boolean "false". Keys 445 to 553
            // have no row in this method.
            SettingDataTabel.AddSettingRow(      555,      555,     5000,       82,        5, "Boolean", "false", "kelaPrintReport", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      556,      556,     5000,       83,        5, "Boolean", "false", "TraumeUsesLHPR", 71, CCountryNo, 32767, 0, 0);
            // The record setting OpusGlobal reads that no row gave (RecordSettings.ShowNoRecallAlert): the next free ID, its code of group 5000.
            SettingDataTabel.AddSettingRow(      580,      580,     5000,       78,        5, "Boolean", "false", "ShowNoRecallAlert", 71, CCountryNo, 32767, 0, 0);

            // Key 311 is added after keys 443, 444, 554 to 556 and 580. A DataTable keeps its Rows
            // in the order they are added, so this table is not in key order, and a reader that
            // needs key order has to sort.
            SettingDataTabel.AddSettingRow(      311,      311,    10000,        2,       21, "Boolean", "true", "Gradient theme", 71, CCountryNo, 32767, 0, 0);

            // Window state defaults to -1 and the size and position rows to 0 (rows 313 to 316).
            SettingDataTabel.AddSettingRow(      312,      312,    11000,        1,        5, "Int32", "-1", "Windowstate on startup", 71, CCountryNo, 32767, 0, 0);
            // Height, width, top and left take codes 2 to 5, right after the window state at code
            // 1, and all are typed Int32.
            SettingDataTabel.AddSettingRow(      313,      313,    11000,        2,        5, "Int32", "0", "Windowheight on startup", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      314,      314,    11000,        3,        5, "Int32", "0", "Windowwidth on startup", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      315,      315,    11000,        4,        5, "Int32", "0", "Windowtop on startup", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      316,      316,    11000,        5,        5, "Int32", "0", "Windowleft on startup", 71, CCountryNo, 32767, 0, 0);
            // Three autoreader rows follow at codes 6 to 8: a path, an extension and a type. The
            // first two start empty and the type starts at "0".
            SettingDataTabel.AddSettingRow(      317,      317,    11000,        6,        5, "String", "", "Path on autoreader", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      318,      318,    11000,        7,        5, "String", "", "extension to autoreader", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      319,      319,    11000,        8,        5, "Int32", "0", "Type on autoreader", 71, CCountryNo, 32767, 0, 0);
            // Codes 9 to 11 are three Boolean rows that default to "true", unlike most rows of
            // group 11000.
            SettingDataTabel.AddSettingRow(      320,      320,    11000,        9,        5, "Boolean", "true", "KjOrtBetPlan", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      321,      321,    11000,       10,        5, "Boolean", "true", "KjOrtFaktura", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      322,      322,    11000,       11,        5, "Boolean", "true", "KjOrtTermin1", 71, CCountryNo, 32767, 0, 0);

            // Periodontal chart flags 323 to 346 all default to false. Sub-keys 1 to 24 run
            // without gaps, and the numeric and colour options continue from 25.
            SettingDataTabel.AddSettingRow(      323,      323,    12000,       01,        5, "Boolean", "false", "ParodSuppuration", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      324,      324,    12000,       02,        5, "Boolean", "false", "ParodSubCalculus", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      325,      325,    12000,       03,        5, "Boolean", "false", "ParodSupraCalculus", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      326,      326,    12000,       04,        5, "Boolean", "false", "ParodShowButtonPress", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      327,      327,    12000,       05,        5, "Boolean", "false", "ParodShowDifference", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      328,      328,    12000,       06,        5, "Boolean", "false", "ParodShowRed", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      329,      329,    12000,       07,        5, "Boolean", "false", "ParodShowValue", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      330,      330,    12000,       08,        5, "Boolean", "false", "ParodShowOneJaw", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      331,      331,    12000,       09,        5, "Boolean", "false", "ParodShowVisualDropsOfBlood", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      332,      332,    12000,       10,        5, "Boolean", "false", "ParodAutomaticHalf", 71, CCountryNo, 32767, 0, 0);
            // Codes 11 to 16 are six single flags named DB, B, MB, DL, L and ML. Each is its own
            // row, so switching one leaves the others unchanged.
            SettingDataTabel.AddSettingRow(      333,      333,    12000,       11,        5, "Boolean", "false", "ParodDB", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      334,      334,    12000,       12,        5, "Boolean", "false", "ParodB", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      335,      335,    12000,       13,        5, "Boolean", "false", "ParodMB", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      336,      336,    12000,       14,        5, "Boolean", "false", "ParodDL", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      337,      337,    12000,       15,        5, "Boolean", "false", "ParodL", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      338,      338,    12000,       16,        5, "Boolean", "false", "ParodML", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      339,      339,    12000,       17,        5, "Boolean", "false", "ParodPlaque", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      340,      340,    12000,       18,        5, "Boolean", "false", "ParodBleeding", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      341,      341,    12000,       19,        5, "Boolean", "false", "ParodRet", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      342,      342,    12000,       20,        5, "Boolean", "false", "ParodMob", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      343,      343,    12000,       21,        5, "Boolean", "false", "ParodInv", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      344,      344,    12000,       22,        5, "Boolean", "false", "ParodAdvInv", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      345,      345,    12000,       23,        5, "Boolean", "false", "ParodPLIGI", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      346,      346,    12000,       24,        5, "Boolean", "false", "ParodVoxit", 71, CCountryNo, 32767, 0, 0);

            // The numeric periodontal options continue at codes 25 to 27 as Int32 text: 0, 4 and
            // 1.
            SettingDataTabel.AddSettingRow(      347,      347,    12000,       25,        5, "Int32", "0", "ParodScalestart", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      348,      348,    12000,       26,        5, "Int32", "4", "ParodRegisterSurface", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      349,      349,    12000,       27,        5, "Int32", "1", "ParodRegisterMethod", 71, CCountryNo, 32767, 0, 0);
            // ToOle on a system colour stores an OLE value that refers to the system colour entry
            // rather than fixed RGB, so the chart follows the Windows theme wherever the value is
            // read back.
            SettingDataTabel.AddSettingRow(      350,      350,    12000,       28,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ScrollBar).ToString(), "ParodNumbersChartBackColour", 71, CCountryNo, 32767, 0, 0);
            // ToOle packs a plain colour as 0x00BBGGRR, so White is stored as "16777215" and Black
            // (line 384) as "0".
            SettingDataTabel.AddSettingRow(      351,      351,    12000,       29,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString(), "ParodNumbersChartBackColourCells", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      352,      352,    12000,       30,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString(), "ParodNumbersChartTextColour", 71, CCountryNo, 32767, 0, 0);
            // The three colour trios share one layout. Codes 28, 31 and 34 hold the ScrollBar
            // background, codes 29, 32 and 35 White cells, and codes 30, 33 and 36 Black text. All
            // are typed String although the text is the number ToOle returns, computed when this
            // method runs.
            SettingDataTabel.AddSettingRow(      353,      353,    12000,       31,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ScrollBar).ToString(), "ParodBarChartBackColour", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      354,      354,    12000,       32,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString(), "ParodBarChartBackColourCells", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      355,      355,    12000,       33,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString(), "ParodBarChartTextColour", 71, CCountryNo, 32767, 0, 0);
            // Codes 34 to 36 repeat the same three colours for the tooth history view. Changing
            // the default palette means editing all three trios.
            SettingDataTabel.AddSettingRow(      356,      356,    12000,       34,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.SystemColors.ScrollBar).ToString(), "ParodToothHistoryBackColour", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      357,      357,    12000,       35,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.White).ToString(), "ParodToothHistoryBackColourCells", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      358,      358,    12000,       36,        5, "String", System.Drawing.ColorTranslator.ToOle(System.Drawing.Color.Black).ToString(), "ParodToothHistoryTextColour", 71, CCountryNo, 32767, 0, 0);

            // Code 37 starts empty. Group 12000 continues at code 38 with key 373, then at code 65
            // with key 571.
            SettingDataTabel.AddSettingRow(      359,      359,    12000,       37,        5, "String", "", "ParodVisDialog", 71, CCountryNo, 32767, 0, 0);

            // Codes 12 to 15 of group 11000 are four Boolean switches, all "false".
            SettingDataTabel.AddSettingRow(      360,      360,    11000,       12,        5, "Boolean", "false", "TeknikerPasFDato", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      361,      361,    11000,       13,        5, "Boolean", "false", "TeknikerCustomerSSN", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      362,      362,    11000,       14,        5, "Boolean", "false", "TeknikerPasNavn", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      363,      363,    11000,       15,        5, "Boolean", "false", "TeknikerPasFTel", 71, CCountryNo, 32767, 0, 0);

            // Codes 16 to 24 of group 11000 are mostly templates, paths and transfer-file names.
            // Every text row starts empty, and the Int32 rows at codes 18 and 21 start at "2" and
            // "0".
            SettingDataTabel.AddSettingRow(      364,      364,    11000,       16,        5, "String", "", "EnvironmentCompanyTemplate", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      365,      365,    11000,       17,        5, "String", "", "EnvironmentCardTemplate", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      366,      366,    11000,       18,        5, "Int32", "2", "EnvironmentSeekField", 71, CCountryNo, 32767, 0, 0);
            // Key 367 passes 21 as the fifth argument, like the other path rows, while its
            // neighbours pass 5.
            SettingDataTabel.AddSettingRow(      367,      367,    11000,       19,       21, "String", "", "EnvironmentDenToolPath", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      368,      368,    11000,       20,        5, "String", "", "EnvironmentCTaktPath", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      369,      369,    11000,       21,        5, "Int32", "0", "CAT LastSequenceNumber", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      370,      370,    11000,       22,        5, "String", "", "DOFTransferFile", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      371,      371,    11000,       23,        5, "String", "", "danmarkTransferFile", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      372,      372,    11000,       24,        5, "String", "", "SETVRTransferFile", 71, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      373,      373,    12000,       38,        5, "String", "", "ParodSettings.ParodPreDefShow", 71, CCountryNo, 32767, 0, 0);
            // The periodontal chart's settings the program reads that no row gave (ParodSettings 65-73): the next free IDs, their codes of group 12000.
            SettingDataTabel.AddSettingRow(      571,      571,    12000,       65,        5, "Int32", "4", "opParodType", 71, CCountryNo, 32767, 0, 0);
            // In this run, keys 571 to 579, the code is the key minus 506, so key 572 is code 66.
            // Code 65 at key 571 is the only Int32 row of the run, with the default "4".
            SettingDataTabel.AddSettingRow(      572,      572,    12000,       66,        5, "Boolean", "false", "DoInv", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      573,      573,    12000,       67,        5, "Boolean", "false", "KeyboardFilter", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      574,      574,    12000,       68,        5, "Boolean", "false", "ShowSpeech", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      575,      575,    12000,       69,        5, "Boolean", "false", "opShowTextOptions", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      576,      576,    12000,       70,        5, "Boolean", "false", "opParodLikePlot", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      577,      577,    12000,       71,        5, "Boolean", "false", "opBleedingLetter", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      578,      578,    12000,       72,        5, "Boolean", "false", "opAcceptBleedingOnFourthAction", 71, CCountryNo, 32767, 0, 0);
            // Code 73 is the only String row of this run and starts empty.
            SettingDataTabel.AddSettingRow(      579,      579,    12000,       73,        5, "String", "", "eToothNumberingSystem", 71, CCountryNo, 32767, 0, 0);

            // Code 4 of group 9005 sits apart from codes 0 to 3 and passes 32767 where they pass
            // 4.
            SettingDataTabel.AddSettingRow(      374,      374,     9005,        4,        1, "String", "", "GalbemexLinkSettings.Window", 71, CCountryNo, 32767, 0, 0);
            // Groups 8003 to 8005 pass version 60 although they sit among version-71 rows. Their
            // default is the text "0" rather than null, as in groups 8001 and 8002.
            SettingDataTabel.AddSettingRow(      375,      375,     8003,        1,       10, "String", "0", "Bookingmodellist", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      376,      376,     8004,        1,       10, "String", "0", "InternetBookingmodellist", 60, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      377,      377,     8005,        1,       10, "String", "0", "Preblocklist", 60, CCountryNo, 32767, 0, 0);

            // Keys 378 and 379 pair a switch (off) with a limit of 5 failed logins. Keys 380 and
            // 381 pair a switch (off) with a minimum of 1 day between password changes.
            SettingDataTabel.AddSettingRow(      378,      378,     9000,       22,        1, "Boolean", "false", "Use max amount of failed logins.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      379,      379,     9000,       23,        1, "Int32", "5", "Max amount of failed logins.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      380,      380,     9000,       24,        1, "Boolean", "false", "Use shortest amount of days before you can change your password again.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      381,      381,     9000,       25,        1, "Int32", "1", "Shortest amount of days before you can change your password again.", 71, CCountryNo, 32767, 0, 0);
            // Key 382 is a switch with no number partner, and it defaults off.
            SettingDataTabel.AddSettingRow(      382,      382,     9000,       26,        1, "Boolean", "false", "Use PKI login.", 71, CCountryNo, 32767, 0, 0);

            // Group 7050 holds two String rows at codes 1 and 2 with fifth argument 21, both
            // empty.
            SettingDataTabel.AddSettingRow(      383,      383,     7050,        1,       21, "String", "", "XRayLinkCustom", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      384,      384,     7050,        2,       21, "String", "", "XRayLinkIP", 71, CCountryNo, 32767, 0, 0);

            // Code 27 of group 9000 is a last-sent ID counter starting at "0", like the last-ID
            // counters in groups 200 and 1500.
            SettingDataTabel.AddSettingRow(      385,      385,     9000,       27,        1, "Int32", "0", "Last journalID that was sent to SKAPA", 71, CCountryNo, 32767, 0, 0);

            // Each character seems to stand for one grid column. "111111" has 6 characters and the
            // StatusSok default on the next line has 15, so changing a grid's column count means
            // changing this string length to match.
            SettingDataTabel.AddSettingRow(      386,      386,     9000,       28,        5, "String", "111111",      "What columns to show in the remittance list.", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      387,      387,     9000,       29,        5, "String", "111111111111111",   "What columns to show in the StatusSok grid.", 71, CCountryNo, 32767, 0, 0);

            // The DateTime default is fixed text in "yyyy-MM-dd HH:mm" form, so it does not change
            // with the culture of the machine that builds the table. Only its time part differs
            // from key 405's default.
            SettingDataTabel.AddSettingRow(      388,      388,     9000,       30,        1, "DateTime", "2000-01-01 02:00",       "Next time to run automatic Agresso Export", 71, CCountryNo, 32767, 0, 0);

            // This default has 26 characters and the frmAppointments string at 434 has 19. Each
            // must keep the length its grid expects.
            SettingDataTabel.AddSettingRow(      389,      389,     9000,       31,        5, "String", "11110100111010111110001111", "What columns to show in the frmEconomicScedularStatistics grid.", 71, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      390,      390,     9000,       32,        5, "String", "1111111111111111111", "What columns to show in the grid in frmAppointments.", 71, CCountryNo, 32767, 0, 0);

            // Group 13000 starts at code 0 and runs to code 8 on keys 391 to 399, so the code is
            // the key minus 391. Every Boolean row here is written with a capital letter.
            SettingDataTabel.AddSettingRow(      391,      391,    13000,        0,        5, "Boolean", "True", "Check recall settings", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      392,      392,    13000,        1,        5, "Boolean", "True", "Recall card always", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      393,      393,    13000,        2,        5, "Boolean", "False", "SMS always", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      394,      394,    13000,        3,        5, "Boolean", "False", "Email always", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      395,      395,    13000,        4,        5, "Boolean", "False", "SMS 2 delivery failed", 71, CCountryNo, 32767, 0, 0);
            // Of the delivery-failed switches, only code 5 defaults to "True".
            SettingDataTabel.AddSettingRow(      396,      396,    13000,        5,        5, "Boolean", "True", "SMS 3 delivery failed", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      397,      397,    13000,        6,        5, "Boolean", "False", "Email 2 delivery failed", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      398,      398,    13000,        7,        5, "Boolean", "False", "Email 3 delivery failed", 71, CCountryNo, 32767, 0, 0);
            // The all-zero GUID text is the default template key for recall communication.
            SettingDataTabel.AddSettingRow(      399,      399,    13000,        8,        5, "String", "00000000-0000-0000-0000-000000000000", "Selected communication template", 71, CCountryNo, 32767, 0, 0);

            // Key 400 has no row. Group 9000 continues at code 33 with key 401.
            SettingDataTabel.AddSettingRow(      401,      401,     9000,       33,        1, "Boolean", "False", "Show patientno and SSN in X-ray settings for Sidexis", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      402,      402,     9000,       34,        1, "Boolean", "False", "Use customerno when full SSN is missing in connection to Sidexis", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      403,      403,     9000,       35,        1, "Boolean", "False", "Indicates if there are pending changes for employee info update in FM after new licence file installation", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      404,      404,     9000,       36,        1, "Boolean", "False", "Use local computer settings when remote controlling", 71, CCountryNo, 32767, 0, 0);

            // Code 37 holds a second scheduled-export time, again as fixed-format text: 23:30 on
            // the same date as key 388.
            SettingDataTabel.AddSettingRow(      405,      405,     9000,       37,        1, "DateTime", "2000-01-01 23:30",       "Next time to run automatic Eco Export (SIE, Bellaren)", 71, CCountryNo, 32767, 0, 0);

            //SnomedStat
            SettingDataTabel.AddSettingRow(      406,      406,     9007,        0,        1, "Boolean", "False", "Use SnomedStat", 71, CCountryNo, 4, 0, 0);
            // Group 9007 follows the shape of groups 9005 and 9006 at codes 0 to 3, but its code 0
            // is a Boolean switch ahead of the address, user and password rows. Each of its rows
            // passes 4 in the eleventh position.
            SettingDataTabel.AddSettingRow(      407,      407,     9007,        1,        1, "String", "", "Server URL til Snomed", 71, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      408,      408,     9007,        2,        1, "String", "", "Brukernavn til Snomed", 71, CCountryNo, 4, 0, 0);
            SettingDataTabel.AddSettingRow(      409,      409,     9007,        3,        1, "String", "", "Passord til Snomed", 71, CCountryNo, 4, 0, 0);

            // Key 410 is code 11 of group 1000 and passes 4 in the eleventh position, where codes
            // 1 to 10 pass 32767.
            SettingDataTabel.AddSettingRow(      410,      410,     1000,       11,        1, "Boolean", "True", "Uppdate accounts to ihht in Norway", 71, CCountryNo, 4, 0, 0);

            // Codes 12 and 13 of group 1000 return to 32767 in the eleventh position and default
            // to "False".
            SettingDataTabel.AddSettingRow(      411,      411,     1000,       12,        1, "Boolean", "False", "Only dev: Skip update of business and employees tables from license file after login when database is anonymized.", 71, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      412,      412,     1000,       13,        1, "Boolean", "False", "Disable customer change in Elderix.", 71, CCountryNo, 32767, 0, 0);

            //FM - Auto reading OCR files in the background
            SettingDataTabel.AddSettingRow(      413,      413,    11000,       25,       21, "Boolean", "False", "Enable auto reading OCR files in the background.", 71, CCountryNo, 32767, 0, 0);
            // The interval is an Int32 count of hours, "4", and the switch at key 413 defaults to
            // "False". Both rows pass 21 as the fifth argument.
            SettingDataTabel.AddSettingRow(      414,      414,    11000,       26,       21, "Int32", "4", "Auto reading interval in hours", 71, CCountryNo, 32767, 0, 0);
            // DateTime.ToString() with no format uses the current culture, so the stored text
            // depends on the machine that builds this table, unlike the fixed "yyyy-MM-dd HH:mm"
            // literals at 430 and 451.
            SettingDataTabel.AddSettingRow(      415,      415,    11000,       27,       21, "DateTime", new DateTime(1900, 1, 1, 8, 0, 0).ToString(), "Auto reading start time", 71, CCountryNo, 32767, 0, 0);

            //Customer instructions Elderix url server for desktop icon       
            SettingDataTabel.AddSettingRow(      416,      416,     1000,       14,        1, "String", "", "Elderix server url for Chrome desktop icon", 71, CCountryNo, 32767, 0, 0);

            //Optin startup date
            SettingDataTabel.AddSettingRow(      417,      417,    9000,       39,       13, "DateTime", null, "Optin startup date", 71, CCountryNo, 32767, 0, 0);

            //Automatic invoicing - If invoice date should be used instead of due date
            SettingDataTabel.AddSettingRow(      418,      418,    9000,       40,       13, "Boolean", null, "If invoice date should be used instead of due date", 71, CCountryNo, 32767, 0, 0);

            //Bellaren Update accounts no
            SettingDataTabel.AddSettingRow(      419,      419,    1000,       15,       13, "Boolean", "True", "Update accounts to Bellaren in Sweden and Norway", 71, CCountryNo, 32767, 0, 0);

            //Only add missing accounts for Norway without delete of existing accounts
            SettingDataTabel.AddSettingRow(      420,      420,    1000,       16,        1, "Boolean", "True", "Add missing accounts for Norway without delete of existing accounts", 71, CCountryNo, 4, 0, 0);

            //Prints
            SettingDataTabel.AddSettingRow(      421,      421,     7009,       01,       21, "String", "", "Printer name", 71, CCountryNo, 32767, 0, 0);
            // Profile 7009 follows the same eleven-row layout but with 71 in the ninth position
            // instead of 60.
            SettingDataTabel.AddSettingRow(      422,      422,     7009,       02,       21, "Int16", "1", "Copies", 71, CCountryNo, 32767, 0, 0);
            // Profile 7009's keys 421 to 431 put code n at key 420 + n, so code 10 is key 430. The
            // 56 + 11n rule of profiles 7000 to 7008 would have given key 155 for this profile's
            // first row.
            SettingDataTabel.AddSettingRow(      423,      423,     7009,       03,       21, "Boolean", "false", "Landscape", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      424,      424,     7009,       04,       21, "Int32", "0", "Top margin", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      425,      425,     7009,       05,       21, "Int32", "0", "Bottom margin", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      426,      426,     7009,       06,       21, "Int32", "0", "Left margin", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      427,      427,     7009,       07,       21, "Int32", "0", "Right margin", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      428,      428,     7009,       08,       21, "Int32", "4", "Papersize", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      429,      429,     7009,       09,       21, "Int32", "1", "Papersource", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      430,      430,     7009,       10,       21, "Int16", "2", "Printdialog", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      431,      431,     7009,       11,       21, "Int16", "0", "TinyFormat", 71, CCountryNo, 32767, 0, 0);

            //Sectra Pacs accession number each Client Name
            SettingDataTabel.AddSettingRow(      432,      432,    14000,       01,        1, "String", "", "Sectra Pacs accession number prefix", 71, CCountryNo, 32767, 0, 0);
            // All three accession-number rows are typed String, the start number and the counter
            // included. Their text is not tied to a numeric type here.
            SettingDataTabel.AddSettingRow(      433,      433,    14000,       02,        1, "String", "", "Sectra Pacs accession number start number", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      434,      434,    14000,       03,        1, "String", "", "Sectra Pacs used accession number counter", 71, CCountryNo, 32767, 0, 0);

            //FM - Save xml files for invoice export, ocr reading to disk
            SettingDataTabel.AddSettingRow(      435,      435,     1000,       17,        1, "Boolean", "False", "Only dev/test: Save xml files for invoice export, ocr reading to disk", 71, CCountryNo, 32767, 0, 0);

            // Key 436 takes code 48 of group 3000.
            SettingDataTabel.AddSettingRow(      436,      436,     3000,       48,        5, "Boolean", "false", "Display clinic name in booking", 71, CCountryNo, 32767, 0, 0);

            // Rows 437 and 438 are flag strings of length 3 and 7. Row 438 has one character per
            // named option, G1 to G5 and T1 to T2.
            SettingDataTabel.AddSettingRow(      437,      437,     9000,       45,        5, "String", "110", "What is checked in frmPaymentView", 71, CCountryNo, 32767, 0, 0);

            SettingDataTabel.AddSettingRow(      438,      438,     9000,       46,        1, "String", "0000000", "What is checked in Dental Record Settings (G1-5, T1-2)", 71, CCountryNo, 32767, 0, 0);

            // Group 15000 has one row, a path that starts empty.
            SettingDataTabel.AddSettingRow(      439,      439,    15000,        1,        1, "String", "", "Path to PmBridge.dll for new computers", 71, CCountryNo, 32767, 0, 0);

            // 055's appointment book (PlannerSettings.AutomaticAssignEmployeeResource): the next free row and code of group 3000.
            SettingDataTabel.AddSettingRow(      440,      440,     3000,       63,        5, "Boolean", "false", "Automatically assign the employee of a resource to a new booking", 71, CCountryNo, 32767, 0, 0);
            // Codes 63 to 65 of group 3000 sit on keys 440 to 442, while codes 49 to 62 are placed
            // on keys 557 to 570 below. The order of the calls has no bearing on the codes.
            SettingDataTabel.AddSettingRow(      441,      441,     3000,       64,        5, "Boolean", "false", "Book a waiting-list entry on its own employee and clinic", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      442,      442,     3000,       65,        5, "Boolean", "false", "Activate the provider with the patient activated from a booking", 71, CCountryNo, 32767, 0, 0);
            // The planner settings the program reads that no row gave (PlannerSettings 49-62): the next free IDs, their codes of group 3000.
            SettingDataTabel.AddSettingRow(      557,      557,     3000,       49,        5, "Boolean", "false", "Book by provider only (booking search)", 71, CCountryNo, 32767, 0, 0);
            // In this run the code is the key minus 508: key 557 is code 49 and key 570 is code
            // 62.
            SettingDataTabel.AddSettingRow(      558,      558,     3000,       50,        5, "Boolean", "false", "Do not shade other clinics' working hours in the planner", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      559,      559,     3000,       51,        5, "Boolean", "false", "The planner is a group planner", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      560,      560,     3000,       52,        5, "Boolean", "false", "Booking category by the working hours' responsible", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      561,      561,     3000,       53,        5, "Boolean", "false", "Check the working period when booking", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      562,      562,     3000,       54,        5, "Int32", "0", "Other dentist's free time in the booking search", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      563,      563,     3000,       55,        5, "Int32", "0", "Start of the day window searched when moving a booking (minutes)", 71, CCountryNo, 32767, 0, 0);
            // The end of the search window is 1440 minutes, which is 24 × 60, a whole day. With
            // the start at key 563 set to 0, the default window covers the entire day.
            SettingDataTabel.AddSettingRow(      564,      564,     3000,       56,        5, "Int32", "1440", "End of the day window searched when moving a booking (minutes)", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      565,      565,     3000,       57,        5, "Boolean", "false", "Use the working hours' clinic for bookings and preblocks", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      566,      566,     3000,       58,        5, "Boolean", "false", "Booking form shows its left panel", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      567,      567,     3000,       59,        5, "Boolean", "false", "Booking form brings the treatments to the front", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      568,      568,     3000,       60,        5, "Boolean", "false", "Free-time search selects the planner's resources' employees", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      569,      569,     3000,       61,        5, "Boolean", "false", "Preset the booking's employee from the working hours", 71, CCountryNo, 32767, 0, 0);
            SettingDataTabel.AddSettingRow(      570,      570,     3000,       62,        5, "Boolean", "false", "Delete other employees' bookings without a warning", 71, CCountryNo, 32767, 0, 0);

            // The table is handed back unsaved, so the caller decides how and when these defaults
            // are stored.
            return SettingDataTabel;
        }
          

    }
}
