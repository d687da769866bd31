/*
 * Combines two specifications into one whose predicate holds when either does, and the right side
 * is evaluated only if the left fails. Equality and hashing depend on both sides in their order,
 * so Or(a, b) and Or(b, a) are not equal.
 */
using System;
using System.Linq.Expressions;
using Rallavik.i18n;

namespace Rallavik.Online.Infrastructure.Utils.Specifications
{
    public class OrSpecification<T> : Specification<T>, IEquatable<OrSpecification<T>>
    {
        private readonly Specification<T> _leftSide;
        private readonly Specification<T> _rightSide;

        public OrSpecification(Specification<T> leftSide, Specification<T> rightSide)
        {
            Assert.ArgumentIsNotNull(leftSide, Resource.LeftSideSpecificationException);
            Assert.ArgumentIsNotNull(rightSide, Resource.RightSideSpecificationException);
            _leftSide = leftSide;
            _rightSide = rightSide;
        }

        public bool Equals(OrSpecification<T> other)
        {
            if (other == null) return false;
            // Each side is matched through the == operator of Specification<T>.
            return _leftSide == other._leftSide && _rightSide == other._rightSide;
        }

        protected override Expression<Func<T, bool>> DefinePredicate()
        {
            // The left predicate's parameters are passed to an invocation of the right predicate,
            // so one lambda parameter feeds both operands of OrElse. The right body alone would
            // still refer to its own parameter, which the new lambda does not declare.
            var secondPredicateBody = Expression.Invoke(_rightSide.Predicate, _leftSide.Predicate.Parameters);
            return Expression.Lambda<Func<T, bool>>(
                Expression.OrElse(_leftSide.Predicate.Body, secondPredicateBody), _leftSide.Predicate.Parameters);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as OrSpecification<T>);
        }

        public override int GetHashCode()
        {
            return Identity.HashCodeProvider.GetHashCode(_leftSide, _rightSide);
        }

        public static bool operator ==(OrSpecification<T> x, OrSpecification<T> y)
        {
            // Identical references, including two nulls, are equal, and a single null is not.
            if (ReferenceEquals(x, y)) return true;
            if (((object)x == null) || ((object)y == null))
                return false;

            return x.Equals(y);
        }

        public static bool operator !=(OrSpecification<T> x, OrSpecification<T> y)
        {
            return !(x == y);
        }
    }
}
