/*
 * Holds the rows of one export file and writes them in list order to the same path, returning
 * false if any row failed while still writing the rows after it.
 */
using System.Collections.Generic;

namespace Rallavik.SkaPa
{
    public class SkaPaFileAnnstallda2
    {
        public List<SkaPaFileRowAnnstallda2> Rows { get; set; }

        public SkaPaFileAnnstallda2()
        {
            Rows = new List<SkaPaFileRowAnnstallda2>();
        }

        public bool WriteToFile(string filePath)
        {
            var retVal = true;
            foreach (var r in Rows)
            {
                if (!r.WriteRowToFile(filePath))
                {
                    retVal = false;
                }
            }

            return retVal;
        }
    }
}
