/*
 * Identifies a tooth by Name and View and can carry a linked ITooth. The == operator and
 * Equals(ToothIdentifier) match on Name alone, while the nested EqualityComparer also requires the
 * same View, so hashed collections using it keep different views of one tooth apart.
 */
using OPUS.BusinessLogic.Enums.Journal;
using OPUS.BusinessLogic.Interfaces.Journal;
using System;
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities.Journal
{
    public class ToothIdentifier : IEquatable<ToothIdentifier>
    {
        private ITooth _tooth;

        /// <summary>
        /// View defaults to ALL_VIEWS when none is given.
        /// </summary>
        public ToothIdentifier(string name)
        {
            this.Name = name;
            this.View = ToothViewsEnum.ALL_VIEWS;
        }

        public ToothIdentifier(string name, ToothViewsEnum view)
        {
            this.Name = name;
            this.View = view;
        }

        /// <summary>
        /// Equal only when Name and View both match, so two instances with the same Name but
        /// different views differ here even though == calls them equal.
        /// </summary>
        public class EqualityComparer : IEqualityComparer<ToothIdentifier>
        {
            #region IEqualityComparer<ToothIdentifier> Members

            public bool Equals(ToothIdentifier x, ToothIdentifier y)
            {
                return x.Name == y.Name && x.View == y.View;
            }

            public int GetHashCode(ToothIdentifier obj)
            {
                // Both arguments and their Name must be non-null; adding the two hashes wraps
                // silently on overflow in the default unchecked context.
                return obj.Name.GetHashCode() + obj.View.GetHashCode();
            }

            #endregion
        }

        #region Properties

        public string Name { get; set; }

        public ToothViewsEnum View { get; set; }

        /// <summary>
        /// Not used by any equality check.
        /// </summary>
        public ITooth Tooth
        {
            get { return _tooth; }
            set { _tooth = value; }
        }

        #endregion Properties

        public override string ToString()
        {
            return Name;
        }

        /// <summary>
        /// Equal references, including two nulls, give true; exactly one null gives false;
        /// otherwise only Name decides.
        /// </summary>
        public static bool operator ==(ToothIdentifier a, ToothIdentifier b)
        {
            if (ReferenceEquals(a, b))
            {
                return true;
            }

            // The object casts keep this check from calling the operator recursively.
            if (((object)a == null) || ((object)b == null))
            {
                return false;
            }

            return AreEqual(a, b);
        }

        public static bool operator !=(ToothIdentifier a, ToothIdentifier b)
        {
            return !(a == b);
        }

        public override bool Equals(object obj)
        {
            return base.Equals(obj);
        }

        public override int GetHashCode()
        {
            return base.GetHashCode();
        }

        #region IEquatable<ToothIdentifier> Members

        public bool Equals(ToothIdentifier other)
        {
            return AreEqual(this, other);
        }

        #endregion

        /// <summary>
        /// View and Tooth are ignored here.
        /// </summary>
        private static bool AreEqual(ToothIdentifier a, ToothIdentifier b)
        {
            return a.Name == b.Name;
        }
    }
}
