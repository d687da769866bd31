/*
 * QueryJson runs a query whose rows are strings, joins them and deserializes the text with
 * Json.NET into T. GenerateSqlDeclareStatements turns an object's public properties into SQL
 * Server DECLARE lines, choosing each SQL type with GetSqlType and each literal with
 * FormatSqlValue, and echoes every line to the console.
 */
using System;
using Dapper;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection.Emit;
using Newtonsoft.Json;
using Rallavik.Online.Infrastructure.Extensions;

namespace Rallavik.Online.Infrastructure.ORM.Dapper;

public static class DapperExtensions
{
    public static T QueryJson<T>(this IDbConnection cnn, string sql, object param = null, IDbTransaction transaction = null, bool buffered = true, int? commandTimeout = null, CommandType? commandType = null)
        where T : class, new()
    {
        // ToList reads every row up front, so the row count is known before joining.
        var result = cnn.Query<string>(sql, param, transaction, buffered, commandTimeout, commandType).ToList();
        if (result.Count == 0)
        {
            return GenericExtensions.GetDefault<T>();
        }

        // Rows are joined in order with no separator, so JSON text spread over several rows is
        // rebuilt as one text.
        var json = result.Count == 1 ? result[0] : string.Join("", result);
        return JsonConvert.DeserializeObject<T>(json);
    }

    public static string GenerateSqlDeclareStatements(object parameters)
    {
        // Select is lazy: properties are converted and printed only when string.Join below
        // enumerates them, which is also where a NotSupportedException surfaces.
        IEnumerable<string> statements = parameters.GetType().GetProperties().Select(prop =>
        {
            var propName = prop.Name;
            var propType = prop.PropertyType;
            var sqlType = GetSqlType(propType);
            var formatedSqlValue = FormatSqlValue(prop.GetValue(parameters), propType);

            // For example an int property Id holding 5 gives DECLARE @Id INT = 5;.
            var statement = $"DECLARE @{propName} {sqlType} = {formatedSqlValue};";

            Console.WriteLine(statement);

            return statement;
        });

        return string.Join("\n", statements);
    }

    private static string GetSqlType(Type type)
    {
        if (type == typeof(int))
        {
            return "INT";
        }

        if (type == typeof(string))
        {
            return "NVARCHAR(MAX)";
        }

        if (type == typeof(DateTime))
        {
            return "DATETIME2(0)";
        }

        if (type == typeof(Guid))
        {
            return "UNIQUEIDENTIFIER";
        }

        if (type == typeof(bool))
        {
            return "BIT";
        }

        if (type.IsGenericType && type.GetGenericTypeDefinition() == typeof(Nullable<>))
        {
            // Nullable types map like their underlying type, so int? gives INT.
            return GetSqlType(Nullable.GetUnderlyingType(type));
        }

        throw new NotSupportedException("Mapping for type " + type.Name + " is not supported.");
    }

    private static string FormatSqlValue(object value, Type type)
    {
        type = Nullable.GetUnderlyingType(type) ?? type;

        // Single quotes are doubled, so O'Neil becomes 'O''Neil'. This branch runs before the null
        // check, so a null string, DateTime? or Guid? gives '' rather than NULL; DateTime text
        // comes from Convert.ToString in the current culture.
        if (type == typeof(string) || type == typeof(DateTime) || type == typeof(Guid))
        {
            return $"'{Convert.ToString(value).Replace("'", "''")}'";
        }

        if (type == typeof(bool) && value != null)
        {
            return ((bool)value) ? "1" : "0";
        }

        if (value == null)
        {
            return "NULL";
        }

        return value.ToString();
    }
}
