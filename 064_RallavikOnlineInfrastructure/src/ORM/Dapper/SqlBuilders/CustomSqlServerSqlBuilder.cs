/*
 * Builds a SQL Server insert whose OUTPUT clause returns the key columns, so keys generated by the
 * database come back as a result row.
 */
using System;
using System.Linq;
using Dommel;

namespace Rallavik.Online.Infrastructure.ORM.Dapper.SqlBuilders;

public class CustomSqlServerSqlBuilder : SqlServerSqlBuilder
{
    public override string BuildInsert(Type type, string tableName, string[] columnNames, string[] paramNames)
    {
        var keyProperties = Resolvers.KeyProperties(type).Select(x => Resolvers.Column(x.Property, this)).ToArray();
        // Keys Id and Code give output inserted.Id, inserted.Code; with no key properties every
        // inserted column is returned.
        var primaryKeyNames = keyProperties.Length switch
        {
            0 => "output inserted.*",
            1 => $"output inserted.{keyProperties[0]}",
            _ => $"output inserted.{string.Join(", inserted.", keyProperties)}"
        };

        return @$"
set nocount on
insert into {tableName} 
({string.Join(", ", columnNames)})
{primaryKeyNames}
values 
({string.Join(", ", paramNames)})";
    }
}
