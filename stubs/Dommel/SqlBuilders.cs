// Replacement for Dommel's SQL builders (package not served): the dialect pieces the CRUD statements are made of.
using System;

namespace Dommel
{
    public interface ISqlBuilder
    {
        string BuildInsert(Type type, string tableName, string[] columnNames, string[] paramNames);
        string PrefixParameter(string paramName);
        string QuoteIdentifier(string identifier);
    }

    public class SqlServerSqlBuilder : ISqlBuilder
    {
        public virtual string BuildInsert(Type type, string tableName, string[] columnNames, string[] paramNames) =>
            $"set nocount on insert into {tableName} ({string.Join(", ", columnNames)}) values ({string.Join(", ", paramNames)}); select scope_identity()";

        public virtual string PrefixParameter(string paramName) => "@" + paramName;

        public virtual string QuoteIdentifier(string identifier) => identifier.StartsWith("[") ? identifier : "[" + identifier + "]";
    }
}
