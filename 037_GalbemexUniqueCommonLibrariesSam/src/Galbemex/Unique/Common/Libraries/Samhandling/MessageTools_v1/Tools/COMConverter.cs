/*
 * Converts values between plain CLR types (bool, double, DateTime and their nullable forms) and
 * generic slots that the caller fixes when closing the class. Each slot must be either the
 * matching CLR type or string. Every method tests the slot type at run time with typeof and casts
 * through object, since C# will not cast a type parameter straight to a concrete type. Each type
 * has one method per direction, in a plain and a nullable form, and an unsupported slot type makes
 * a method throw InvalidCastException. String forms are written with ToString and read with Parse,
 * so the thread's current culture shapes both.
 */
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Tools
{
    /// <summary>
    /// The six parameters carry no constraints, so a wrong choice is caught only when a method runs
    /// and throws InvalidCastException.
    /// </summary>
    public class COMConverter<BOOL, BOOLNULL, DOUBLE, DOUBLENULL, DATETIME, DATETIMENULL>
    {
        #region BOOL

        /// <summary>
        /// For the string slot, bool.ToString yields "True" or "False".
        /// </summary>
        public BOOL convertBOOL(bool obj)
        {
            if (typeof(BOOL) == typeof(bool))
                return (BOOL)(object)obj;

            if (typeof(BOOL) == typeof(string))
                return (BOOL)(object)obj.ToString();

            throw new InvalidCastException();
        }

        public bool convertBOOL(BOOL obj)
        {
            if (typeof(BOOL) == typeof(bool))
                return (bool)(object)obj;

            if (typeof(BOOL) == typeof(string))
            {
                // A null string reads as false instead of throwing. Any other text must satisfy
                // bool.Parse, or a FormatException escapes.
                if ((String)(object)obj == null)
                    return false;

                return bool.Parse((String)(object)obj);
            }

            throw new InvalidCastException();
        }

        public BOOLNULL convertBOOLNULL(bool? obj)
        {
            // A missing value maps to default(BOOLNULL), which is null for both supported slot
            // types. This happens before the slot type is checked, so an unsupported type with
            // null input does not throw.
            if (!obj.HasValue)
                return default(BOOLNULL);

            if (typeof(BOOLNULL) == typeof(bool?))
                return (BOOLNULL)(object)obj;

            if (typeof(BOOLNULL) == typeof(string))
                return (BOOLNULL)(object)obj.Value.ToString();

            throw new InvalidCastException();
        }

        public bool? convertBOOLNULL(BOOLNULL obj)
        {
            // For a bool? slot this is a HasValue test. A null string also stops here, so only
            // non-null text reaches bool.Parse, where an empty string throws FormatException.
            if (obj == null)
                return null;

            if (typeof(BOOLNULL) == typeof(bool?))
                return (bool?)(object)obj;

            if (typeof(BOOLNULL) == typeof(string))
                return new bool?(bool.Parse((String)(object)obj));

            throw new InvalidCastException();
        }

        #endregion BOOL

        #region DOUBLE

        public DOUBLE convertDOUBLE(double obj)
        {
            if (typeof(DOUBLE) == typeof(double))
                return (DOUBLE)(object)obj;

            // double.ToString uses the current culture, so the text parses back in
            // convertDOUBLE(DOUBLE) only under the same culture.
            if (typeof(DOUBLE) == typeof(string))
                return (DOUBLE)(object)obj.ToString();

            throw new InvalidCastException();
        }

        public double convertDOUBLE(DOUBLE obj)
        {
            if (typeof(DOUBLE) == typeof(double))
                return (double)(object)obj;

            if (typeof(DOUBLE) == typeof(string))
            {
                // A null string reads as 0. Otherwise double.Parse applies the current culture's
                // decimal separator, so "1,5" and "1.5" are read differently depending on it.
                if ((String)(object)obj == null)
                    return 0;

                return double.Parse((String)(object)obj);
            }

            throw new InvalidCastException();
        }

        public DOUBLENULL convertDOUBLENULL(double? obj)
        {
            if (!obj.HasValue)
                return default(DOUBLENULL);

            if (typeof(DOUBLENULL) == typeof(double?))
                return (DOUBLENULL)(object)obj;

            if (typeof(DOUBLENULL) == typeof(string))
                return (DOUBLENULL)(object)obj.Value.ToString();

            throw new InvalidCastException();
        }

        public double? convertDOUBLENULL(DOUBLENULL obj)
        {
            if (obj == null)
                return null;

            if (typeof(DOUBLENULL) == typeof(double?))
                return (double?)(object)obj;

            if (typeof(DOUBLENULL) == typeof(string))
                return new double?(double.Parse((String)(object)obj));

            throw new InvalidCastException();
        }

        #endregion DOUBLE

        #region DATETIME 

        public DATETIME convertDATETIME(System.DateTime obj)
        {
            if (typeof(DATETIME) == typeof(System.DateTime))
                return (DATETIME)(object)obj;

            // Fractional seconds and Kind are not written, so a round trip through the string slot
            // drops them.
            if (typeof(DATETIME) == typeof(string))
                return (DATETIME)(object)obj.ToString("yyyy-MM-ddTHH:mm:ss");

            throw new InvalidCastException();
        }

        public DateTime convertDATETIME(DATETIME obj)
        {
            if (typeof(DATETIME) == typeof(DateTime))
                return (DateTime)(object)obj;

            if (typeof(DATETIME) == typeof(string))
            {
                // A null string gives default(DateTime), the minimum DateTime value, instead of
                // throwing.
                if ((String)(object)obj == null)
                    return default(DateTime);
                return DateTime.Parse((String)(object)obj);
            }

            throw new InvalidCastException();
        }

        public DATETIMENULL convertDATETIMENULL(DateTime? obj)
        {
            if (!obj.HasValue)
                return default(DATETIMENULL);

            if (typeof(DATETIMENULL) == typeof(DateTime?))
                return (DATETIMENULL)(object)obj;

            if (typeof(DATETIMENULL) == typeof(string))
                return (DATETIMENULL)(object)obj.Value.ToString("yyyy-MM-ddTHH:mm:ss");

            throw new InvalidCastException();
        }

        public DateTime? convertDATETIMENULL(DATETIMENULL obj)
        {
            if (obj == null)
                return null;

            if (typeof(DATETIMENULL) == typeof(DateTime?))
                return (DateTime?)(object)obj;

            // Text that DateTime.Parse cannot read throws FormatException rather than yielding
            // null. Only a null string maps to null.
            if (typeof(DATETIMENULL) == typeof(string))
                return new DateTime?(DateTime.Parse((String)(object)obj));

            throw new InvalidCastException();
        }

        #endregion DATETIME
    }
}
