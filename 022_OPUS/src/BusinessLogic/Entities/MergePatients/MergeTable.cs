/*
 * Describes each table that takes part in merging patient records: its name, patient-id column,
 * translated name and optional column names for reports and updates. The tables are gathered in a
 * collection keyed by table name. That collection is exposed through a static property that stays
 * null until something assigns it.
 */
using System;
using System.Collections.ObjectModel;

namespace OPUS.BusinessLogic.Entities.MergePatients
{
    public class MergeTable
    {
        public const string AS_JOURNAL_GROUP = "AsJournalGroup";
        public const string SMS_GROUP = "SMS";

        public string TableName { get; }
        public string PIDColumnName { get; }

        public string PrimaryKeyColumnName { get; set; } = "ID";
        public string TableNameTranslated { get;  }
        public bool HasStatus { get; }
        public string[] Conditions { get; }

        public bool MutedForReport
        {
            // Ordinal, case-sensitive match against the group constant; a null translated name
            // gives false.
            get { return AS_JOURNAL_GROUP.Equals(TableNameTranslated); }
        }

        public string DateColumnName { get; set; }
        public string ToothColumnName { get; set; }
        public string TextColumnName { get; set; }
        public string AmountColumnName { get; set; }

        public string ExtraSetClause { get; set; }


        public MergeTable(string tableName, string pidColumnName, string tableNameTranslated, bool hasStatus = false, params string[] conditions)
        {
            TableName = tableName;
            PIDColumnName = pidColumnName;
            TableNameTranslated = tableNameTranslated;
            HasStatus = hasStatus;
            Conditions = conditions;
        }
    }

    public class MergeTableCollection : KeyedCollection<string, MergeTable>
    {
        /// <summary>
        /// Keys by TableName, so adding a second table with the same name throws.
        /// </summary>
        protected override string GetKeyForItem(MergeTable item)
        {
            return item.TableName;
        }

    }

    public static class MergeTables
    {
        public static MergeTableCollection All { get; set; }
    }
}
