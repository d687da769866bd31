/*
 * Table entity base that adds string properties for an error message and stack trace.
 */
using Microsoft.WindowsAzure.Storage.Table;

namespace Rallavik.Online.Infrastructure.Azure.TableStorage.Repositories
{
    public abstract class TableEntityBase : TableEntity
    {
        public string ErrorMsg { get; set; }
        public string ErrorStackTrace { get; set; }
    }
}
