/*
 * Supplies a specification whose predicate ignores its input and returns the flag given at
 * construction, usable as a constant true or false operand.
 */
using System;
using System.Linq.Expressions;

namespace Rallavik.Online.Infrastructure.Utils.Specifications
{
    public class NullSpecification<T> : Specification<T>
    {
        private readonly bool _satisfies;

        public NullSpecification(bool satisfies)
        {
            _satisfies = satisfies;
        }

        protected override Expression<Func<T, bool>> DefinePredicate()
        {
            return expression => _satisfies;
        }
    }
}
