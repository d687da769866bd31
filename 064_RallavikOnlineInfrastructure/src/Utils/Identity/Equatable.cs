/*
 * Gives reference types a shared equality base: subclasses supply Equals(T) and GetHashCode, and
 * the object override and the == and != operators route to them.
 */
using System;

namespace Rallavik.Online.Infrastructure.Utils.Identity
{
    /// <summary>
    /// Base class for objects with identity.
    /// </summary>
    /// <typeparam name="T">Type parameter</typeparam>
    public abstract class Equatable<T> : IEquatable<T> where T : class, IEquatable<T>
    {
        public abstract bool Equals(T other);

        public abstract override int GetHashCode();

        public override bool Equals(object obj)
        {
            if (obj == null) return false;
            if (ReferenceEquals(this, obj)) return true;
            // Objects of another type are unequal before the typed Equals runs, so subclasses only
            // ever receive a T.
            if (!(obj is T)) return false;
            return Equals((T)obj);
        }

        public static bool operator ==(Equatable<T> first, Equatable<T> second)
        {
            // With either side null, object.Equals returns true only when both are null.
            if (((object)first == null) || ((object)second == null))
                return Equals(first, second);

            return first.Equals(second);
        }

        public static bool operator !=(Equatable<T> first, Equatable<T> second)
        {
            return !(first == second);
        }
    }
}
