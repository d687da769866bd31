/*
 * Declares a factory whose one method returns a database connection.
 */
using System.Data;

namespace Rallavik.Online.Infrastructure.Resilience
{
    public interface IDbConnectionFactory
    {
        IDbConnection CreateConnection();
    }
}
