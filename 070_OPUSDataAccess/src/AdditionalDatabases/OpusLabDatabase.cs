/*
 * Creates a database from the OpusLab header script and two table scripts.
 */
namespace OPUS.DataAccess.AdditionalDatabases
{
    public class OpusLabDatabase : DatabaseBase
    {
        public OpusLabDatabase() : base("\\CreateDatabaseOpusLab.txt", "\\createopuslab"){ }
    }
}
