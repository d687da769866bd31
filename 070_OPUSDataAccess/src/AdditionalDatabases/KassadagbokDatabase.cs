/*
 * Creates a database from the Kassa header script and two table scripts.
 */
namespace OPUS.DataAccess.AdditionalDatabases
{
    public class KassadagbokDatabase : DatabaseBase
    {
        public KassadagbokDatabase() : base("\\CreateKassaDatabase.txt", "\\CreateKassaTables") { }
    }
}
