// Replacement for Dommel.DommelMapper (package not served): CRUD extension methods on IDbConnection that build
// SQL from the resolvers and run it through Dapper. Members are the ones the callers use.
using System;
using System.Collections;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Linq.Expressions;
using System.Reflection;
using System.Text;
using Dapper;

namespace Dommel
{
    public static class DommelMapper
    {
        /// <summary>
        /// This starts empty, so every connection gets the SQL Server builder unless AddSqlBuilder
        /// has registered its type name; Dommel itself comes with builders already registered for
        /// several providers, such as SQLite, PostgreSQL and MySQL connections.
        /// </summary>
        private static readonly ConcurrentDictionary<string, ISqlBuilder> SqlBuilders = new ConcurrentDictionary<string, ISqlBuilder>(StringComparer.OrdinalIgnoreCase);
        private static readonly ISqlBuilder DefaultSqlBuilder = new SqlServerSqlBuilder();

        public static void AddSqlBuilder(Type connectionType, ISqlBuilder builder) => SqlBuilders[connectionType.Name] = builder;

        public static void SetKeyPropertyResolver(IKeyPropertyResolver resolver) { Resolvers.KeyPropertyResolver = resolver; Resolvers.ClearCaches(); }
        public static void SetPropertyResolver(IPropertyResolver resolver) { Resolvers.PropertyResolver = resolver; Resolvers.ClearCaches(); }
        public static void SetTableNameResolver(ITableNameResolver resolver) { Resolvers.TableNameResolver = resolver; }
        public static void SetColumnNameResolver(IColumnNameResolver resolver) { Resolvers.ColumnNameResolver = resolver; }

        public static ISqlBuilder GetSqlBuilder(IDbConnection connection) =>
            SqlBuilders.TryGetValue(connection.GetType().Name, out var builder) ? builder : DefaultSqlBuilder;

        private static string KeyWhere(Type type, ISqlBuilder sql, string alias = null)
        {
            var keys = Resolvers.KeyProperties(type);
            return string.Join(" and ", keys.Select(k => $"{(alias == null ? "" : alias + ".")}{Resolvers.Column(k.Property, sql)} = {sql.PrefixParameter(k.Property.Name)}"));
        }

        private static DynamicParameters KeyParameters(Type type, object id)
        {
            var keys = Resolvers.KeyProperties(type);
            var parameters = new DynamicParameters();
            if (keys.Length == 1)
            {
                parameters.Add(keys[0].Property.Name, id);
            }
            else
            {
                foreach (var key in keys)
                {
                    parameters.Add(key.Property.Name, key.Property.GetValue(id));
                }
            }
            return parameters;
        }

        private static string SelectList(Type type, ISqlBuilder sql, string alias = null) =>
            string.Join(", ", Resolvers.Properties(type).Select(p =>
            {
                var column = Resolvers.Column(p.Property, sql);
                var name = sql.QuoteIdentifier(p.Property.Name);
                return (alias == null ? "" : alias + ".") + column + (column == name ? "" : " as " + name);
            }));

        public static T Get<T>(this IDbConnection connection, object id, IDbTransaction transaction = null) where T : class
        {
            var sql = GetSqlBuilder(connection);
            var query = $"select {SelectList(typeof(T), sql)} from {Resolvers.Table(typeof(T), sql)} where {KeyWhere(typeof(T), sql)}";
            return connection.QueryFirstOrDefault<T>(query, KeyParameters(typeof(T), id), transaction);
        }

        public static IEnumerable<T> GetAll<T>(this IDbConnection connection, IDbTransaction transaction = null, bool buffered = true) where T : class
        {
            var sql = GetSqlBuilder(connection);
            return connection.Query<T>($"select {SelectList(typeof(T), sql)} from {Resolvers.Table(typeof(T), sql)}", null, transaction, buffered);
        }

        public static IEnumerable<T> Select<T>(this IDbConnection connection, Expression<Func<T, bool>> predicate, IDbTransaction transaction = null, bool buffered = true)
        {
            var sql = GetSqlBuilder(connection);
            var parameters = new DynamicParameters();
            var where = new PredicateTranslator(sql, parameters).Translate(predicate.Body);
            return connection.Query<T>($"select {SelectList(typeof(T), sql)} from {Resolvers.Table(typeof(T), sql)} where {where}", parameters, transaction, buffered);
        }

        public static T FirstOrDefault<T>(this IDbConnection connection, Expression<Func<T, bool>> predicate, IDbTransaction transaction = null) where T : class =>
            connection.Select(predicate, transaction).FirstOrDefault();

        public static object Insert<T>(this IDbConnection connection, T entity, IDbTransaction transaction = null) where T : class
        {
            var sql = GetSqlBuilder(connection);
            var columns = Resolvers.Properties(typeof(T)).Where(p => !p.IsGenerated).ToArray();
            var query = sql.BuildInsert(typeof(T), Resolvers.Table(typeof(T), sql),
                columns.Select(p => Resolvers.Column(p.Property, sql)).ToArray(),
                columns.Select(p => sql.PrefixParameter(p.Property.Name)).ToArray());
            return connection.ExecuteScalar(query, entity, transaction);
        }

        public static bool Update<T>(this IDbConnection connection, T entity, IDbTransaction transaction = null)
        {
            var sql = GetSqlBuilder(connection);
            var keys = Resolvers.KeyProperties(typeof(T)).Select(k => k.Property).ToArray();
            var columns = Resolvers.Properties(typeof(T)).Where(p => !p.IsGenerated && !keys.Contains(p.Property))
                .Select(p => $"{Resolvers.Column(p.Property, sql)} = {sql.PrefixParameter(p.Property.Name)}");
            var query = $"update {Resolvers.Table(typeof(T), sql)} set {string.Join(", ", columns)} where {KeyWhere(typeof(T), sql)}";
            return connection.Execute(query, entity, transaction) > 0;
        }

        public static bool Delete<T>(this IDbConnection connection, T entity, IDbTransaction transaction = null)
        {
            var sql = GetSqlBuilder(connection);
            var query = $"delete from {Resolvers.Table(typeof(T), sql)} where {KeyWhere(typeof(T), sql)}";
            return connection.Execute(query, entity, transaction) > 0;
        }

        // Multi-mapped gets: TReturn's table joined to each related type by the foreign key "<Type>Id" on the first type.
        public static TReturn Get<T1, T2, TReturn>(this IDbConnection connection, object id, Func<T1, T2, TReturn> map, IDbTransaction transaction = null) where TReturn : class =>
            MultiMap<TReturn>(connection, id, new[] { typeof(T1), typeof(T2) }, (sql, p) => connection.Query(sql, map, p, transaction, splitOn: SplitOn(typeof(T2))), transaction);

        public static TReturn Get<T1, T2, T3, TReturn>(this IDbConnection connection, object id, Func<T1, T2, T3, TReturn> map, IDbTransaction transaction = null) where TReturn : class =>
            MultiMap<TReturn>(connection, id, new[] { typeof(T1), typeof(T2), typeof(T3) }, (sql, p) => connection.Query(sql, map, p, transaction, splitOn: SplitOn(typeof(T2), typeof(T3))), transaction);

        public static TReturn Get<T1, T2, T3, T4, TReturn>(this IDbConnection connection, object id, Func<T1, T2, T3, T4, TReturn> map, IDbTransaction transaction = null) where TReturn : class =>
            MultiMap<TReturn>(connection, id, new[] { typeof(T1), typeof(T2), typeof(T3), typeof(T4) }, (sql, p) => connection.Query(sql, map, p, transaction, splitOn: SplitOn(typeof(T2), typeof(T3), typeof(T4))), transaction);

        private static string SplitOn(params Type[] types) => string.Join(",", types.Select(t => Resolvers.KeyProperties(t)[0].Property.Name));

        private static TReturn MultiMap<TReturn>(IDbConnection connection, object id, Type[] types, Func<string, DynamicParameters, IEnumerable<TReturn>> run, IDbTransaction transaction)
        {
            var sql = GetSqlBuilder(connection);
            var root = types[0];
            var text = new StringBuilder($"select {string.Join(", ", types.Select((t, i) => SelectList(t, sql, "t" + i)))} from {Resolvers.Table(root, sql)} t0");
            for (var i = 1; i < types.Length; i++)
            {
                var foreignKey = root.GetProperty(types[i].Name + "Id") ?? throw new InvalidOperationException($"Could not find the foreign key from '{root.Name}' to '{types[i].Name}'.");
                text.Append($" left join {Resolvers.Table(types[i], sql)} t{i} on t0.{Resolvers.Column(foreignKey, sql)} = t{i}.{Resolvers.Column(Resolvers.KeyProperties(types[i])[0].Property, sql)}");
            }
            text.Append(" where " + KeyWhere(root, sql, "t0"));
            return run(text.ToString(), KeyParameters(root, id)).FirstOrDefault();
        }

        /// <summary>Turns a predicate over an entity into a SQL condition with parameters.</summary>
        private sealed class PredicateTranslator
        {
            private readonly ISqlBuilder _sql;
            private readonly DynamicParameters _parameters;
            private int _index;

            public PredicateTranslator(ISqlBuilder sql, DynamicParameters parameters)
            {
                _sql = sql;
                _parameters = parameters;
            }

            public string Translate(Expression e)
            {
                switch (e.NodeType)
                {
                    case ExpressionType.AndAlso: return Binary((BinaryExpression)e, "and");
                    case ExpressionType.OrElse: return Binary((BinaryExpression)e, "or");
                    case ExpressionType.Not: return $"not ({Translate(((UnaryExpression)e).Operand)})";
                    case ExpressionType.Equal:
                    case ExpressionType.NotEqual:
                    case ExpressionType.LessThan:
                    case ExpressionType.LessThanOrEqual:
                    case ExpressionType.GreaterThan:
                    case ExpressionType.GreaterThanOrEqual:
                        return Comparison((BinaryExpression)e);
                    case ExpressionType.MemberAccess when IsColumn(e):
                        return $"{Column(e)} = 1";
                    case ExpressionType.Call:
                        return Call((MethodCallExpression)e);
                    case ExpressionType.Constant when e.Type == typeof(bool):
                        return (bool)((ConstantExpression)e).Value ? "1 = 1" : "1 = 0";
                }
                if (e.Type == typeof(bool) && !IsColumn(e))
                {
                    return (bool)Evaluate(e) ? "1 = 1" : "1 = 0";
                }
                throw new NotSupportedException($"The expression '{e}' is not supported.");
            }

            private string Binary(BinaryExpression e, string op) => $"({Translate(e.Left)} {op} {Translate(e.Right)})";

            private string Comparison(BinaryExpression e)
            {
                var left = e.Left;
                var right = e.Right;
                if (!IsColumn(left) && IsColumn(right))
                {
                    (left, right) = (right, left);
                    e = Expression.MakeBinary(Mirror(e.NodeType), left, right);
                }
                var value = Evaluate(right);
                if (value == null)
                {
                    if (e.NodeType == ExpressionType.Equal) return $"{Column(left)} is null";
                    if (e.NodeType == ExpressionType.NotEqual) return $"{Column(left)} is not null";
                }
                var op = e.NodeType switch
                {
                    ExpressionType.Equal => "=",
                    ExpressionType.NotEqual => "<>",
                    ExpressionType.LessThan => "<",
                    ExpressionType.LessThanOrEqual => "<=",
                    ExpressionType.GreaterThan => ">",
                    _ => ">="
                };
                return $"{Column(left)} {op} {Parameter(value)}";
            }

            private static ExpressionType Mirror(ExpressionType t) => t switch
            {
                ExpressionType.LessThan => ExpressionType.GreaterThan,
                ExpressionType.LessThanOrEqual => ExpressionType.GreaterThanOrEqual,
                ExpressionType.GreaterThan => ExpressionType.LessThan,
                ExpressionType.GreaterThanOrEqual => ExpressionType.LessThanOrEqual,
                _ => t
            };

            private string Call(MethodCallExpression call)
            {
                if (call.Method.Name == "Contains")
                {
                    // list.Contains(x.Col) or Enumerable.Contains(list, x.Col): "col in @p"
                    var source = call.Object ?? call.Arguments[0];
                    var item = call.Object == null ? call.Arguments[1] : call.Arguments[0];
                    if (IsColumn(item) && !IsColumn(source))
                    {
                        var values = ((IEnumerable)Evaluate(source) ?? new object[0]).Cast<object>().ToList();
                        return values.Count == 0 ? "1 = 0" : $"{Column(item)} in {Parameter(values)}";
                    }
                    if (call.Object != null && call.Object.Type == typeof(string) && IsColumn(call.Object))
                    {
                        return $"{Column(call.Object)} like {Parameter("%" + Evaluate(call.Arguments[0]) + "%")}";
                    }
                }
                if (call.Object != null && call.Object.Type == typeof(string) && IsColumn(call.Object))
                {
                    if (call.Method.Name == "StartsWith") return $"{Column(call.Object)} like {Parameter(Evaluate(call.Arguments[0]) + "%")}";
                    if (call.Method.Name == "EndsWith") return $"{Column(call.Object)} like {Parameter("%" + Evaluate(call.Arguments[0]))}";
                }
                throw new NotSupportedException($"The method call '{call}' is not supported.");
            }

            private static Expression StripConvert(Expression e) => e.NodeType == ExpressionType.Convert ? ((UnaryExpression)e).Operand : e;

            private static bool IsColumn(Expression e) =>
                StripConvert(e) is MemberExpression m && m.Expression != null && m.Expression.NodeType == ExpressionType.Parameter;

            private string Column(Expression e) => Resolvers.Column((PropertyInfo)((MemberExpression)StripConvert(e)).Member, _sql);

            private string Parameter(object value)
            {
                var name = "p" + _index++;
                _parameters.Add(name, value);
                return _sql.PrefixParameter(name);
            }

            private static object Evaluate(Expression e) =>
                e is ConstantExpression c ? c.Value : Expression.Lambda(Expression.Convert(e, typeof(object))).Compile().DynamicInvoke();
        }
    }
}
