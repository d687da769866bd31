// Stands in for ADODB.Command, Parameters and Parameter (Microsoft ActiveX Data Objects, COM): the command
// text with ADO's positional "?" markers and its parameters run as an ADO.NET DbCommand on the connection.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.SqlClient;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;

namespace ADODB
{
    public class Command
    {
        private readonly Parameters _parameters = new Parameters();

        public Connection ActiveConnection { get; set; }
        public string CommandText { get; set; } = "";
        public CommandTypeEnum CommandType { get; set; } = CommandTypeEnum.adCmdUnknown;
        public int CommandTimeout { get; set; } = 30;
        public bool Prepared { get; set; }
        public bool NamedParameters { get; set; }
        public string Name { get; set; } = "";
        /// <summary>
        /// This stub always reports closed. ADO's Command.State can also report adStateExecuting
        /// while an asynchronous execution is running.
        /// </summary>
        public int State { get { return (int)ObjectStateEnum.adStateClosed; } }
        public Parameters Parameters { get { return _parameters; } }

        public Parameter CreateParameter(string Name = "", DataTypeEnum Type = DataTypeEnum.adEmpty, ParameterDirectionEnum Direction = ParameterDirectionEnum.adParamInput, int Size = 0, object Value = null)
        {
            Parameter p = new Parameter { Name = Name ?? "", Type = Type, Direction = Direction, Size = Size };
            if (Value != null && !(Value is Missing)) p.Value = Value;
            return p;
        }

        /// <summary>
        /// The Options argument is ignored here. ADO uses it for the command type and for execution
        /// flags such as adAsyncExecute or adExecuteNoRecords. Prepared likewise has no effect on
        /// how the command runs in this stub.
        /// </summary>
        public Recordset Execute([Optional] out object RecordsAffected, [Optional] ref object Parameters, int Options = -1)
        {
            if (ActiveConnection == null)
                throw AdoError.Create(ErrorValueEnum.adErrInvalidArgument, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
            if (Parameters is Array)
            {
                Array values = (Array)Parameters;
                for (int i = 0; i < values.Length && i < _parameters.Count; i++) _parameters[i].Value = values.GetValue(i);
            }
            using (DbCommand cmd = CreateDbCommand(ActiveConnection))
            {
                Recordset rs = ActiveConnection.ExecuteCommand(cmd, out RecordsAffected);
                CopyOutputs(cmd);
                return rs;
            }
        }

        internal DbCommand CreateDbCommand(Connection conn)
        {
            DbCommand cmd = conn.CreateCommand(CommandText, CommandType, _parameters, NamedParameters);
            cmd.CommandTimeout = CommandTimeout;
            return cmd;
        }

        private void CopyOutputs(DbCommand cmd)
        {
            for (int i = 0; i < _parameters.Count && i < cmd.Parameters.Count; i++)
            {
                Parameter p = _parameters[i];
                if (p.Direction != ParameterDirectionEnum.adParamInput && p.Direction != ParameterDirectionEnum.adParamUnknown)
                    p.Value = cmd.Parameters[i].Value;
            }
        }
    }

    public class CommandClass : Command { }

    [DefaultMember("Value")]
    public class Parameter
    {
        public string Name { get; set; } = "";
        public DataTypeEnum Type { get; set; } = DataTypeEnum.adEmpty;
        public ParameterDirectionEnum Direction { get; set; } = ParameterDirectionEnum.adParamInput;
        public int Size { get; set; }
        public object Value { get; set; } = DBNull.Value;

        internal void Fill(DbParameter dp)
        {
            switch (Direction)
            {
                case ParameterDirectionEnum.adParamOutput: dp.Direction = ParameterDirection.Output; break;
                case ParameterDirectionEnum.adParamInputOutput: dp.Direction = ParameterDirection.InputOutput; break;
                case ParameterDirectionEnum.adParamReturnValue: dp.Direction = ParameterDirection.ReturnValue; break;
                default: dp.Direction = ParameterDirection.Input; break;
            }
            SqlParameter sp = dp as SqlParameter;
            if (Type != DataTypeEnum.adEmpty)
            {
                if (sp != null) sp.SqlDbType = SqlTypeOf(Type);
                else dp.DbType = DbTypeOf(Type);
            }
            if (Size != 0) dp.Size = Size;
            dp.Value = ToClr(Value, Type);
        }

        // ADO converts a parameter's value to the parameter's type with the regional settings (a date given as text, ...).
        internal static object ToClr(object value, DataTypeEnum type)
        {
            if (value == null || value is Missing || value is DBNull) return DBNull.Value;
            if (value is Field) value = ((Field)value).Value;
            if (value is DBNull) return value;
            CultureInfo ci = CultureInfo.CurrentCulture;
            try
            {
                switch (type)
                {
                    case DataTypeEnum.adInteger: return Convert.ToInt32(value, ci);
                    case DataTypeEnum.adSmallInt: return Convert.ToInt16(value, ci);
                    case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: return Convert.ToByte(value, ci);
                    case DataTypeEnum.adBigInt: return Convert.ToInt64(value, ci);
                    case DataTypeEnum.adDouble: return Convert.ToDouble(value, ci);
                    case DataTypeEnum.adSingle: return Convert.ToSingle(value, ci);
                    case DataTypeEnum.adCurrency: case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric:
                        return Convert.ToDecimal(value, ci);
                    case DataTypeEnum.adBoolean:
                        if (value is string && double.TryParse((string)value, NumberStyles.Any, ci, out double d)) return d != 0;
                        return Convert.ToBoolean(value, ci);
                    case DataTypeEnum.adDate: case DataTypeEnum.adDBDate: case DataTypeEnum.adDBTimeStamp: case DataTypeEnum.adDBTime:
                        return value is double ? DateTime.FromOADate((double)value) : Convert.ToDateTime(value, ci);
                    case DataTypeEnum.adGUID:
                        return value is Guid ? value : new Guid(Convert.ToString(value, ci));
                    case DataTypeEnum.adChar: case DataTypeEnum.adVarChar: case DataTypeEnum.adLongVarChar:
                    case DataTypeEnum.adWChar: case DataTypeEnum.adVarWChar: case DataTypeEnum.adLongVarWChar: case DataTypeEnum.adBSTR:
                        return value is bool ? ((bool)value ? "True" : "False") : Convert.ToString(value, ci);
                    default: return value;
                }
            }
            catch (Exception ex) when (ex is FormatException || ex is InvalidCastException || ex is OverflowException)
            {
                throw new COMException("Application uses a value of the wrong type for the current operation.", unchecked((int)0x800A0D5D));
            }
        }

        private static SqlDbType SqlTypeOf(DataTypeEnum t)
        {
            switch (t)
            {
                case DataTypeEnum.adInteger: return SqlDbType.Int;
                case DataTypeEnum.adSmallInt: return SqlDbType.SmallInt;
                case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: return SqlDbType.TinyInt;
                case DataTypeEnum.adBigInt: return SqlDbType.BigInt;
                case DataTypeEnum.adDouble: return SqlDbType.Float;
                case DataTypeEnum.adSingle: return SqlDbType.Real;
                case DataTypeEnum.adCurrency: return SqlDbType.Money;
                case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: return SqlDbType.Decimal;
                case DataTypeEnum.adBoolean: return SqlDbType.Bit;
                case DataTypeEnum.adDate: case DataTypeEnum.adDBTimeStamp: return SqlDbType.DateTime;
                case DataTypeEnum.adDBDate: return SqlDbType.Date;
                case DataTypeEnum.adDBTime: return SqlDbType.Time;
                case DataTypeEnum.adGUID: return SqlDbType.UniqueIdentifier;
                case DataTypeEnum.adChar: return SqlDbType.Char;
                case DataTypeEnum.adVarChar: return SqlDbType.VarChar;
                case DataTypeEnum.adLongVarChar: return SqlDbType.Text;
                case DataTypeEnum.adWChar: return SqlDbType.NChar;
                case DataTypeEnum.adVarWChar: case DataTypeEnum.adBSTR: return SqlDbType.NVarChar;
                case DataTypeEnum.adLongVarWChar: return SqlDbType.NText;
                case DataTypeEnum.adBinary: return SqlDbType.Binary;
                case DataTypeEnum.adVarBinary: return SqlDbType.VarBinary;
                case DataTypeEnum.adLongVarBinary: return SqlDbType.Image;
                default: return SqlDbType.Variant;
            }
        }

        private static DbType DbTypeOf(DataTypeEnum t)
        {
            switch (t)
            {
                case DataTypeEnum.adInteger: return DbType.Int32;
                case DataTypeEnum.adSmallInt: return DbType.Int16;
                case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: return DbType.Byte;
                case DataTypeEnum.adBigInt: return DbType.Int64;
                case DataTypeEnum.adDouble: return DbType.Double;
                case DataTypeEnum.adSingle: return DbType.Single;
                case DataTypeEnum.adCurrency: return DbType.Currency;
                case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: return DbType.Decimal;
                case DataTypeEnum.adBoolean: return DbType.Boolean;
                case DataTypeEnum.adDate: case DataTypeEnum.adDBTimeStamp: return DbType.DateTime;
                case DataTypeEnum.adDBDate: return DbType.Date;
                case DataTypeEnum.adDBTime: return DbType.Time;
                case DataTypeEnum.adGUID: return DbType.Guid;
                case DataTypeEnum.adChar: case DataTypeEnum.adVarChar: case DataTypeEnum.adLongVarChar: return DbType.AnsiString;
                case DataTypeEnum.adBinary: case DataTypeEnum.adVarBinary: case DataTypeEnum.adLongVarBinary: return DbType.Binary;
                default: return DbType.String;
            }
        }
    }

    public class Parameters : IEnumerable
    {
        private readonly List<Parameter> _list = new List<Parameter>();

        public int Count { get { return _list.Count; } }

        public Parameter this[object Index]
        {
            get
            {
                if (Index is string)
                {
                    string n = ((string)Index).TrimStart('@');
                    foreach (Parameter p in _list)
                        if (string.Equals(p.Name.TrimStart('@'), n, StringComparison.OrdinalIgnoreCase)) return p;
                    throw AdoError.Create(ErrorValueEnum.adErrItemNotFound, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
                }
                return _list[Convert.ToInt32(Index)];
            }
        }

        public void Append(object Object) { _list.Add((Parameter)Object); }

        public void Delete(object Index) { _list.Remove(this[Index]); }

        /// <summary>
        /// This stub does nothing. In ADO, Refresh asks the provider for the parameters of a stored
        /// procedure or parameterized query and fills the collection with them.
        /// </summary>
        public void Refresh() { }

        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }
}
