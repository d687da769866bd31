// Replacement for DbExtensions.SqlBuilder (package not served): builds SQL text piece by piece.
// Only the members the callers use: the constructor taking the first piece, _() appending a piece, ToString().
using System.Text;

namespace DbExtensions
{
    public class SqlBuilder
    {
        private readonly StringBuilder _buffer = new StringBuilder();

        public SqlBuilder()
        {
        }

        public SqlBuilder(string sql)
        {
            _(sql);
        }

        /// <summary>Appends the text as a new line of the statement.</summary>
        public SqlBuilder _(string text)
        {
            if (_buffer.Length > 0 && !string.IsNullOrEmpty(text))
            {
                _buffer.AppendLine();
            }
            _buffer.Append(text);
            return this;
        }

        public override string ToString() => _buffer.ToString();
    }
}
