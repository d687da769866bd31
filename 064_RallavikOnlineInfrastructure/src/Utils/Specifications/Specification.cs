using System;
using System.Linq.Expressions;

namespace Rallavik.Online.Infrastructure.Utils.Specifications
{
    /// <summary>
    /// A rule over T given as a predicate expression; derived classes define the predicate once, and
    /// And/Or specifications combine the expressions of two others.
    /// </summary>
    public abstract class Specification<T>
    {
        private Expression<Func<T, bool>> _predicate;
        private Func<T, bool> _compiled;

        protected abstract Expression<Func<T, bool>> DefinePredicate();

        public Expression<Func<T, bool>> Predicate => _predicate ??= DefinePredicate();

        public bool IsSatisfied(T candidate) => (_compiled ??= Predicate.Compile())(candidate);
    }

    internal static class Assert
    {
        public static void ArgumentIsNotNull(object argument, string message)
        {
            if (argument == null)
            {
                throw new ArgumentNullException(message);
            }
        }
    }
}
