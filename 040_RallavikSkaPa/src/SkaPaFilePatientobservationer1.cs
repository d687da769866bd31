/*
 * Asks each Patientobservationer1 row, in list order, to write itself to the same path. A row that
 * fails does not stop the later ones; the result is false if any row returned false, and an empty
 * list yields true.
 */
using System.Collections.Generic;


namespace Rallavik.SkaPa
{
    public class SkaPaFilePatientobservationer1 
    {
        public List<SkaPaFileRowPatientobservationer1> Rows { get; set; }

        public SkaPaFilePatientobservationer1()
        {
            Rows = new List<SkaPaFileRowPatientobservationer1>();
        }

        public bool WriteToFile(string filePath)
        {
            var returnValue = true;

            foreach(var row in Rows)
            {
                if(!row.WriteRowToFile(filePath))
                {
                    returnValue = false;
                }
            }

            return returnValue;
        }
    }
}
