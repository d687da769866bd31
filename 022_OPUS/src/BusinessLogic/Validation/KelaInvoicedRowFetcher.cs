/*
 * Loads the journal rows with the given ids from SQL Server in one query and hands the filled
 * DataTable to KelaInvoicedRowAdapter for conversion. A row counts as part of a reversal when it
 * appears on either side of a JrRestored link.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Data.SqlClient;

namespace OPUS.BusinessLogic.Validation
{
    public class KelaInvoicedRowFetcher
    {
        private readonly string _connectionString;

        public KelaInvoicedRowFetcher()
        {
            // Read once, when the fetcher is constructed, so a later change to the login
            // connection string is not seen by this instance.
            _connectionString = OPUS.BusinessLogic.Facade.Connection.LoginInfo.ConnectionString;
        }

        public IList<KelaInvoicedRow> GtalsaNixRows( IEnumerable<int> journalIds )
        {
            // An empty id list would produce an IN clause with nothing inside, which SQL Server
            // rejects, so the method fails early instead.
            if( !journalIds.Any() )
                throw new InvalidOperationException( "KelaInvoicedRowFetcher: Make sure to pass at least one journal row to get data from" );

            // Ids are joined as integers, so 4, 7 and 9 give IN( 4,7,9 ). Each COALESCE turns a
            // missing join into 0, the cast turns any non-zero id into bit 1, and the bitwise OR
            // is 1 if either join matched.
            string query = string.Format( @"SELECT Id , 
       Tann AS ToothNumber , 
       Tekst AS RowText , 
       TakstIDText AS TreatmentCode , 
       Dato AS RegisteredDate , 
       FkHon AS KelaFee , 
       Hon AS FeeAmount , 
       BehDato As TreatmentDate , 
       ExaminationInterval As ExaminationInterval , 
       FL1 , 
       FL2 , 
       Fl3 , 
       Fl4 , 
       Fl5, 
       CAST( COALESCE( reversal.JrOrg_ID , 0 )AS bit )|CAST( COALESCE( reversed.JrRestored_ID , 0 )AS bit )AS PartOfReversal
FROM Journal
     LEFT JOIN JrRestored reversal ON reversal.JrRestored_ID = Journal.id
     LEFT JOIN JrRestored reversed ON reversed.JrOrg_ID = Journal.id
WHERE id IN( {0} ) 
" , string.Join( "," , journalIds ) );


            using(SqlConnection connection = new SqlConnection( _connectionString ) )
            using( var command = new SqlCommand() )
            {
                command.CommandText = query;
                command.Connection = connection;

                connection.Open();

                var adapter = new SqlDataAdapter();
                adapter.SelectCommand = command;

                var data = new DataTable();
                adapter.Fill( data );

                return KelaInvoicedRowAdapter.GtalsaNixRows( data );
            }
        }
    }
}
