/*
 * Pairs a SQL statement with its optional parameters for SqlExecutor2. When no parameters are
 * given, Parameters stays null and no parameters are added to the command.
 */
using System.Collections.Generic;
using System.Data.SqlClient;

namespace Rallavik.Backup
{
  public class SqlQuery
  {
    public SqlQuery(string query, IEnumerable<SqlParameter> parameters = null)
    {
      Query = query;
      Parameters = parameters;
    }

    public string Query { get; private set; }
    public IEnumerable<SqlParameter> Parameters { get; private set; }
  }
}
