// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): calculated DataFields ("=expression"). Only the forms
// the reports use are understood: field names, string and number literals, + (text or sum), == and !=, ?:, parentheses,
// and calls of methods without arguments (Name.ToString(), Start.ToShortDateString()).
using System;
using System.Globalization;

namespace DataDynamics.ActiveReports
{
    internal sealed class Expression
    {
        private readonly string _s;
        private readonly FieldCollection _fields;
        private int _p;

        private Expression(string s, FieldCollection fields) { _s = s; _fields = fields; }

        public static object Evaluate(string expression, FieldCollection fields)
        {
            var e = new Expression(expression.TrimEnd(' ', ';'), fields);
            return e.Conditional();
        }

        private object Conditional()
        {
            object c = Equality();
            if (Take("?"))
            {
                object a = Conditional();
                Expect(":");
                object b = Conditional();
                return Truth(c) ? a : b;
            }
            return c;
        }

        private object Equality()
        {
            object a = Additive();
            while (true)
            {
                if (Take("==")) a = Equal(a, Additive());
                else if (Take("!=")) a = !Equal(a, Additive());
                else return a;
            }
        }

        private object Additive()
        {
            object a = Postfix();
            while (true)
            {
                if (Take("+")) a = Add(a, Postfix());
                else if (Take("-")) a = Convert.ToDouble(Value(a), CultureInfo.InvariantCulture) - Convert.ToDouble(Value(Postfix()), CultureInfo.InvariantCulture);
                else return a;
            }
        }

        private object Postfix()
        {
            object v = Primary();
            while (Take("."))
            {
                string name = Identifier();
                Expect("(");
                Expect(")");
                object target = Value(v);
                if (target == null) return null;
                var m = target.GetType().GetMethod(name, Type.EmptyTypes);
                if (m == null) throw new InvalidOperationException("Unknown method " + name + " in " + _s);
                v = m.Invoke(target, null);
            }
            return v;
        }

        private object Primary()
        {
            Skip();
            if (Take("(")) { object v = Conditional(); Expect(")"); return v; }
            if (_p < _s.Length && (_s[_p] == '"' || _s[_p] == '\''))
            {
                char q = _s[_p++];
                int start = _p;
                while (_p < _s.Length && _s[_p] != q) _p++;
                string lit = _s.Substring(start, _p - start);
                _p++;
                return lit;
            }
            if (_p < _s.Length && char.IsDigit(_s[_p]))
            {
                int start = _p;
                while (_p < _s.Length && (char.IsDigit(_s[_p]) || _s[_p] == '.')) _p++;
                return double.Parse(_s.Substring(start, _p - start), CultureInfo.InvariantCulture);
            }
            string id = Identifier();
            if (id == "true") return true;
            if (id == "false") return false;
            if (id == "null") return null;
            return _fields.Contains(id) ? _fields[id].Value : null;
        }

        private string Identifier()
        {
            Skip();
            int start = _p;
            while (_p < _s.Length && (char.IsLetterOrDigit(_s[_p]) || _s[_p] == '_')) _p++;
            if (start == _p) throw new FormatException("Cannot read expression: " + _s);
            return _s.Substring(start, _p - start);
        }

        private bool Take(string token)
        {
            Skip();
            if (string.CompareOrdinal(_s, _p, token, 0, token.Length) != 0) return false;
            _p += token.Length;
            return true;
        }

        private void Expect(string token) { if (!Take(token)) throw new FormatException("Expected " + token + " in " + _s); }

        private void Skip() { while (_p < _s.Length && char.IsWhiteSpace(_s[_p])) _p++; }

        private static object Value(object v) { return v is DBNull ? null : v; }

        private static bool Truth(object v) { v = Value(v); return v is bool b ? b : v != null; }

        private static bool Equal(object a, object b)
        {
            a = Value(a); b = Value(b);
            if (a == null || b == null) return a == null && b == null;
            if (a is string || b is string) return string.Equals(Convert.ToString(a, CultureInfo.InvariantCulture), Convert.ToString(b, CultureInfo.InvariantCulture), StringComparison.Ordinal);
            return a.Equals(b) || (IsNumber(a) && IsNumber(b) && Convert.ToDouble(a) == Convert.ToDouble(b));
        }

        private static object Add(object a, object b)
        {
            a = Value(a); b = Value(b);
            if (IsNumber(a) && IsNumber(b)) return Convert.ToDouble(a) + Convert.ToDouble(b);
            return Convert.ToString(a, CultureInfo.CurrentCulture) + Convert.ToString(b, CultureInfo.CurrentCulture);
        }

        private static bool IsNumber(object v)
        {
            return v is byte || v is short || v is int || v is long || v is float || v is double || v is decimal;
        }
    }
}
