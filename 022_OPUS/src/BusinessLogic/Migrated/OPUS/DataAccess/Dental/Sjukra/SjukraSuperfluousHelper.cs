/*
 * Works out, per patient and per jaw quadrant, how many journal entries with Kode 29860 have
 * already been invoiced, and turns that count into a suffix letter for further such entries.
 * GetInvoicedExtractedSuperfluousTeeth loads the starting counts from the Journal table. The
 * caller then passes the same object to GetSuffix for each treatment row, which reads and then
 * raises the count for that row's quadrant, taken from the first digit of the tooth number.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Dental.Sjukra
{
    /// <summary>
    /// Four counters, one per quadrant, each starting at 0. Because this is a class, increments
    /// made by GetSuffix are seen through every reference the caller holds.
    /// </summary>
    public class InvoicedExtractedSuperfluousTeeth
    {
        public short Quadrant1;
        public short Quadrant2;
        public short Quadrant3;
        public short Quadrant4;
    }

    public class SjukraSuperfluousHelper
    {
        private readonly string _connectionString;

        public SjukraSuperfluousHelper(string connectionString)
        {
            if (connectionString == null)
            {
                throw new ArgumentNullException("connectionString");
            }
            
            _connectionString = connectionString;
        }

        /// <summary>
        /// Only rows with Fakturert = 1 for the given patient are read, and the patient id is
        /// passed as a SQL parameter. SqlDataAdapter.Fill opens the closed connection and closes it
        /// again. Rows whose tooth number starts with a digit other than 1–4 are not counted.
        /// </summary>
        public InvoicedExtractedSuperfluousTeeth GetInvoicedExtractedSuperfluousTeeth(int patientId)
        {
            //Select all Journal items with Kode = 29860 that have been invoiced
            string cmdString = "SELECT Tann FROM Journal WHERE Kode = " + (short)29860 + " AND Fakturert = 1 AND PID = @PatientID";
            
            DataTable prevInvoicedItems = new DataTable();

            using (SqlConnection con = new SqlConnection(_connectionString))
            {
                SqlParameter[] parameters = new[]
                    {
                        new SqlParameter("@PatientID", patientId),
                    };

                using (SqlCommand cmd = new SqlCommand { CommandText = cmdString, Connection = con })
                {
                    cmd.Parameters.AddRange(parameters);
                    using (SqlDataAdapter sda = new SqlDataAdapter(cmd))
                    {
                        sda.Fill(prevInvoicedItems);
                    }
                }
            }

            InvoicedExtractedSuperfluousTeeth prevExtracted = new InvoicedExtractedSuperfluousTeeth();

            foreach (DataRow row in prevInvoicedItems.Rows)
            {
                int quadrant = GetQuadrant(Convert.ToString(row["Tann"]));
                switch (quadrant)
                {
                    case 1:
                        prevExtracted.Quadrant1 ++;
                        break;
                    case 2:
                        prevExtracted.Quadrant2++;
                        break;
                    case 3:
                        prevExtracted.Quadrant3++;
                        break;
                    case 4:
                        prevExtracted.Quadrant4++;
                        break;
                }
            }

            return prevExtracted;
        }

        /// <summary>
        /// Returns "" for any row whose Kode is not 29860. Otherwise it returns "x" for the first
        /// entry in the quadrant, "y" for the second and "z" for the third and later, counting
        /// previously invoiced ones. Example: with Quadrant2 at 1 and ToothNumber "25" it returns
        /// "y" and Quadrant2 becomes 2, so a following "27" gets "z". Kode must hold a boxed short,
        /// since unboxing any other type throws.
        /// </summary>
        public string GetSuffix(DataRow treatmentRow, ref InvoicedExtractedSuperfluousTeeth previouslyExtracted)
        {
            if ((short) treatmentRow["Kode"] != 29860)
            {
                return "";
            }

            int quadrant = GetQuadrant(Convert.ToString(treatmentRow["ToothNumber"]));
            int numberExtractedThisQuadrant = 0;

            switch (quadrant)
            {
                case 1:
                    numberExtractedThisQuadrant = previouslyExtracted.Quadrant1;
                    previouslyExtracted.Quadrant1++;
                    break;
                case 2:
                    numberExtractedThisQuadrant = previouslyExtracted.Quadrant2;
                    previouslyExtracted.Quadrant2++;
                    break;
                case 3:
                    numberExtractedThisQuadrant = previouslyExtracted.Quadrant3;
                    previouslyExtracted.Quadrant3++;
                    break;
                // Any quadrant other than 1–3, including digits outside 1–4, is counted under
                // Quadrant4 here, unlike in GetInvoicedExtractedSuperfluousTeeth.
                default:
                    numberExtractedThisQuadrant = previouslyExtracted.Quadrant4;
                    previouslyExtracted.Quadrant4++;
                    break;
            }

            switch (numberExtractedThisQuadrant)
            {
                case 0:
                    numberExtractedThisQuadrant++;
                    return "x";
                case 1:
                    numberExtractedThisQuadrant++;
                    return "y";
                default:
                    numberExtractedThisQuadrant++;
                    return "z";
            }
        }

        /// <summary>
        /// Reads only the first character, e.g. "36" gives 3. An empty string or a non-digit first
        /// character throws.
        /// </summary>
        private int GetQuadrant(string tooth)
        {
            return Convert.ToInt32(tooth.Substring(0, 1));
        }
    }
}
