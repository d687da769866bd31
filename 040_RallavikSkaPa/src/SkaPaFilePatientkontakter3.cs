/*
 * Asks each Patientkontakter3 row, in list order, to write itself to the same path. A failing row
 * does not stop the rest; the result is false if any row returned false, and an empty list yields
 * true.
 */
using System.Collections.Generic;

namespace Rallavik.SkaPa
{
    public class SkaPaFilePatientkontakter3
    {
        public List<SkaPaFileRowPatientkontakter3> Rows { get; set; }

        public SkaPaFilePatientkontakter3()
        {
            Rows = new List<SkaPaFileRowPatientkontakter3>();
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
