/*
 * Asks each Patientkoder3 row, in list order, to write itself to the same path. A failing row does
 * not stop the rest; the result is false if any row returned false, and an empty list yields true.
 */
using System.Collections.Generic;

namespace Rallavik.SkaPa
{
    public class SkaPaFilePatientkoder3
    {
        public List<SkaPaFileRowPatientkoder3> Rows { get; set; }

        public SkaPaFilePatientkoder3()
        {
            Rows = new List<SkaPaFileRowPatientkoder3>();
        }

        public bool WriteToFile(string filePath)
        {
            var returnValue = true;

            foreach (var row in Rows)
            {
                if (!row.WriteRowToFile(filePath))
                {
                    returnValue = false;
                }
            }

            return returnValue;
        }
    }
}
