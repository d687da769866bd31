/*
 * Joins two Expression<Func<T,bool>> predicates with && or || into one lambda that keeps a single
 * parameter. A visitor replaces the second predicate's parameter with the first's, so the merged
 * tree does not invoke the second lambda.
 */
using System;
using System.Collections.Generic;
using System.Linq.Expressions;

namespace Rallavik.Online.Infrastructure.Extensions {
    public static class PredicateBuilder {
        // https://stackoverflow.com/a/22569106
        public static Expression<Func<T, bool>> AndAlso<T>(
            this Expression<Func<T, bool>> expr1,
            Expression<Func<T, bool>> expr2)
        {
            var param = expr1.Parameters[0];
            var visitor = new SubstExpressionVisitor();
            // Without this mapping, the merged body would still use expr2's own parameter, which
            // the new lambda does not declare, and compiling it would fail.
            visitor.subst[expr2.Parameters[0]] = param;

            var body = Expression.AndAlso(expr1.Body, visitor.Visit(expr2.Body));
            return Expression.Lambda<Func<T, bool>>(body, param);
        }

        public static Expression<Func<T, bool>> OrElse<T>(
            this Expression<Func<T, bool>> expr1,
            Expression<Func<T, bool>> expr2)
        {
            var param = expr1.Parameters[0];
            var visitor = new SubstExpressionVisitor();
            visitor.subst[expr2.Parameters[0]] = param;

            var body = Expression.OrElse(expr1.Body, visitor.Visit(expr2.Body));
            return Expression.Lambda<Func<T, bool>>(body, param);
        }
    }

    // SubstExpressionVisitor
    class SubstExpressionVisitor : ExpressionVisitor
    {
        public Dictionary<Expression, Expression> subst = new Dictionary<Expression, Expression>();

        /// <summary>
        /// Only parameters registered in subst are swapped; the base visitor handles every other
        /// node.
        /// </summary>
        protected override Expression VisitParameter(ParameterExpression node)
        {
            if (subst.TryGetValue(node, out var newValue)) {
                return newValue;
            }
            return node;
        }
    }
}
