/*
 * Maps the rows of a query result table into KelaInvoicedRow objects. Database nulls become null
 * or zero defaults, and the tooth surface text is built from the five Fl flag columns.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.BusinessLogic.Adapters;

namespace OPUS.BusinessLogic.Validation
{
    public static class KelaInvoicedRowAdapter
    {
        public static IList<KelaInvoicedRow> GtalsaNixRows(DataTable data)
        {
            return data.Rows.Cast<DataRow>().Select(row => GtalsaNixRow(row)).ToList();
        }

        private static KelaInvoicedRow GtalsaNixRow(DataRow row)
        {
            int? toothNumber = new int?();

            // The unbox needs the column to hold a 16-bit integer; any other stored type throws
            // InvalidCastException.
            if( !IsDbNull( row[ "ToothNumber" ] ) )
                toothNumber = (Int16)row[ "ToothNumber" ];

            string text = IsDbNull( row[ "RowText" ] ) ? null : row[ "RowText" ].ToString();

            // A missing fee becomes 0, which the validators' fee checks treat as nothing to
            // validate.
            double kelaFee = IsDbNull(row["KelaFee"]) ? 0 : (double)row["KelaFee"];

            double fee = IsDbNull( row["FeeAmount"]) ? 0 : (double)row["FeeAmount"];

            int examinationInterval = IsDbNull( row["ExaminationInterval"] ) ? 0 : (short)row["ExaminationInterval"];

            string surface = null;
            // DataTable column lookup falls back to a case-insensitive match, so "toothNumber"
            // reaches the same column as ToothNumber. The Fl flags are read only when a tooth
            // exists, and they must then be non-null booleans.
            if( !IsDbNull( row[ "toothNumber" ] ) )
            {
                surface = ToothSurfaceAdapter.GetToothSurfaceISO3950( ( short ) row[ "toothNumber" ] , ( bool )row[ "Fl1" ] , ( bool )row[ "Fl2" ] , ( bool )row[ "Fl3" ] , ( bool )row[ "Fl4" ] , ( bool )row[ "Fl5" ] , 0 );
            }

            // Id, RegisteredDate and PartOfReversal are cast directly, so a database null in any
            // of them throws.
            int rowId = (int)row["Id"];

            string treatmentCode = row["TreatmentCode"].ToString();

            DateTime registeredDate = (DateTime)row["RegisteredDate"];

            DateTime? treatedDate =new DateTime?();

            if( !IsDbNull( row[ "TreatmentDate" ] ) )
                treatedDate =( DateTime?)( DateTime )row["TreatmentDate"];
            

            bool hasBeenReversed = (bool)row["PartOfReversal"];

            return new KelaInvoicedRow( rowId , treatmentCode , registeredDate , toothNumber , surface , text , kelaFee , fee ,treatedDate , hasBeenReversed , examinationInterval );
        }

        private static bool IsDbNull(object expression)
        {
            return expression == DBNull.Value;
        }
    }
}
