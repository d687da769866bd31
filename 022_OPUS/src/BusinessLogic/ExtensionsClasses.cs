/*
 * Extension helpers for building an SQL parameter list, finding a grid's binding manager, parsing
 * enum names, mapping null to DBNull.Value and packing a version into a short. None of them keeps
 * any state.
 */
using System;
using System.Collections.Generic;
using System.Data.SqlClient;
using System.Windows.Forms;

namespace OPUS.BusinessLogic
{
    public static class ExtensionsClass
    {
        public static List<SqlParameter> AsList(this SqlParameter p)
        {
            var paramList = new List<SqlParameter>();
            paramList.Add(p);
            return paramList;
        }

        public static BindingManagerBase GetBindingManager(this DataGridView dg)
        {
            // Looks the manager up by the grid's own DataSource and DataMember, so it is the one
            // that tracks the grid's current row.
            return dg.BindingContext[dg.DataSource, dg.DataMember];
        }

		public static T ParseEnum<T>(this string s)
		{
			try
			{
				return ((T)Enum.Parse(typeof(T), s));
			}
			catch (Exception ex)
			{
				// A failure of any kind, including a null string or an unknown name, is rethrown
				// with the text and the enum type in the message and the original error as the
				// inner exception.
				throw new Exception("Unable to parse string: " + s + " to enum: " + typeof(T).Name, ex);
			}
		}


        public static object NotNull(this object o)
        {
            if (o == null)
                return DBNull.Value;
            return o;
        }        

        /// <summary>
        /// Joins the digit strings of Major and Minor, so 3.12 gives "312" and then 312.
        /// Convert.ToInt16 throws OverflowException above 32767.
        /// </summary>
        public static short MajorAndMinor(this Version ver)
        {
            return Convert.ToInt16(ver.Major.ToString() + ver.Minor.ToString());
        }
    }

    public class Delegates
    {
        public Delegates()
        {
            
        }
        public delegate void GuidDelegate(System.Collections.Generic.List<OPUS.BusinessLogic.Structs.MacroTreatmentData> td);
    }
}
