/*
 * Turns database rows into small entity objects (Room, Team, User) and builds SQL text fragments
 * from search-condition and sort descriptions. A Condition can render itself with an @parameter
 * placeholder whose value the caller binds under the name from Parametername. Passed through
 * SQLStringBuilder, which forwards every call to SQLStringBuilderSQL, the same Condition is
 * instead rendered with its value written inline as a quoted or numeric literal. OrderBy terms
 * become "alias.Field ASC/DESC" fragments. The entity classes copy their row's columns into fields
 * once, when the row is passed to the constructor. TreatmentLocation and ProviderRole keep stored
 * byte codes inside a fixed range and convert them to and from zero-based list indexes by
 * subtracting or adding 1.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Globalization;
using System.Security.Authentication;
using System.DirectoryServices.ActiveDirectory;
using System.DirectoryServices;

using log4net.Config;
using log4net;

namespace OPUS.Data.Main
{
    /// <summary>
    /// Snapshot of one room row. The DataRow constructor copies the columns into fields once, so
    /// later edits to the row are not seen, and the setters change only this object.
    /// </summary>
    public class Room
    {
        /// <summary>
        /// Read by the NullTo helpers. It stays null when the parameterless constructor is used,
        /// and the helpers then return 0 or an empty string.
        /// </summary>
        DataRow _drRoom;

        int _roomID;
        string _roomName = "";
        int _office_ID = 0;
        string _description = "";

        public Room()
        {
        }

        public Room(DataRow drRoom)
        {
            IniRoom(drRoom);
        }

        /// <summary>
        /// Reads RoomID, RoomName, Office_ID and Description. These helpers have no try/catch,
        /// unlike User's, so a column the row's table lacks makes the DataRow indexer throw to the
        /// caller.
        /// </summary>
        void IniRoom(DataRow drRoom)
        {
            _drRoom = drRoom;

            _roomID = NullToInt("RoomID");
            _roomName = NullToString("RoomName");
            _office_ID = NullToInt("Office_ID");
            _description = NullToString("Description");
        }

        /// <summary>
        /// A null row and DBNull both give 0. Any other value goes through Convert.ToInt32, so a
        /// non-numeric string throws FormatException to the caller.
        /// </summary>
        int NullToInt(string column)
        {
            if (_drRoom == null)
                return 0;

            if (_drRoom[column] == DBNull.Value)
                return 0;

            return Convert.ToInt32(_drRoom[column]);
        }

        /// <summary>
        /// A null row and DBNull both give an empty string, so RoomName and Description are never
        /// null right after loading from a row.
        /// </summary>
        string NullToString(string column)
        {
            if (_drRoom == null)
                return "";

            if (_drRoom[column] == DBNull.Value)
                return "";

            return _drRoom[column].ToString();
        }
        public int RoomID         { get { return _roomID; }     set { _roomID = value; } }
        public string RoomName   { get { return _roomName; }     set { _roomName = value; } }
        public string Description { get { return _description; } set { _description = value; } }
        public int Office_ID { get { return _office_ID; } set { _office_ID = value; } }

    }

    #region SQL Functions
    #region enumerator
    public enum CondOperandType 
    { NotEqual, Equal, LIKE, IsNotNull }

    public enum CondFunctionType 
    { None, Left, Right, Year, Month, Day, RemoveWhiteSpace }

    public enum CondCompareType 
    { Text, Number, Date };

    #endregion

    /// <summary>
    /// One WHERE predicate: a column, optionally qualified by TableAlias; a comparison operator; an
    /// optional SQL function wrapped around the column; and a data type that decides how an inline
    /// value is quoted. It renders itself with a parameter placeholder, or SQLStringBuilderSQL
    /// renders it with a literal.
    /// </summary>
    [Serializable]
    public class Condition
    {
        private String _field;
        private String _value;
        private String _table;
        private String _tableAlias;
        private Int16 _group;
        private CondOperandType _operator;
        private CondFunctionType _function;
        private CondCompareType _dataType;
        private Int16 _functionLen;

        public bool SearchGurdian { get; set; }

        /// <summary>
        /// Field to search in
        /// </summary>
        public String Field
        {
            get { return this._field; }
            set { this._field = value; }
        }

        /// <summary>
        /// Value to search from
        /// </summary>
        public String Value
        {
            get { return this._value; }
            set { this._value = value; }
        }

        /// <summary>
        /// Table to search in
        /// </summary>
        public String Table
        {
            get { return this._table; }
            set { this._table = value; }
        }

        public String TableAlias
        {
            get { return this._tableAlias; }
            set { this._tableAlias = value; }
        }

        public Int16 Group
        {
            get { return this._group; }
            set { this._group = value; }
        }

        /// <summary>
        /// Written as the length argument of the LEFT and RIGHT expressions. The setter is private,
        /// and both constructors leave it at 0.
        /// </summary>
        public Int16 FunctionLen
        {
            get { return this._functionLen; }
            private set { this._functionLen = value; }
        }

        /// <summary>
        /// Type of Operator: Supported: CondOperandType.Equal, CondOperandType.NotEqual, CondOperandType.LIKE, CondOperandType.IsNotNull
        /// </summary>
        public CondOperandType Operator
        {
            get { return this._operator; }
            set { this._operator = value; }
        }

        public CondFunctionType Function
        {
            get { return this._function; }
            set { this._function = value; }
        }

        public CondCompareType DataType
        {
            get { return this._dataType; }
            set { this._dataType = value; }
        }

        /// <summary>
        /// With these defaults an unset condition renders as an ISNULL(column, '') = comparison,
        /// and an inline value is treated as a number.
        /// </summary>
        public Condition()
        {
            this._field = "";
            this._group = 0;
            this._table = "";
            this._tableAlias = "";
            this._value = "";
            this._functionLen = 0;
            this._dataType = CondCompareType.Number;
            this._function = CondFunctionType.None;
            this._operator = CondOperandType.Equal;
        }

        /// <summary>
        /// Chains to the parameterless constructor first, so Function and FunctionLen keep their
        /// defaults (None and 0). Only the listed members are overwritten here.
        /// </summary>
        public Condition(string field, CondCompareType dataType, Int16 group, CondOperandType operand, String table, String tableAlias, String val)
            : this()
        {

            this._field = field;
            this._dataType = dataType;
            this._group = group;
            this._operator = operand;
            this._table = table;
            this._tableAlias = tableAlias;
            this._value = val;
        }

        public string GetParametrizedCondition()
        {
            if (this._operator == CondOperandType.IsNotNull)
            {
                // The dot is added only when an alias is set, so an empty alias leaves the bare
                // column name.
                string tablealias = TableAlias != "" ? TableAlias + "." : "";
                return String.Format("{0}{1} {2}", tablealias, Field, this.Operand());

            }
            else
            {
                return String.Format("{0} {1} {2}", EvaluatedExpression(), Operand(), Parametername());
            }
        }
        public string Parametername()
        {
            String function = "";
            switch (this._function)
            {
                case CondFunctionType.Year:
                    function = "Y";
                    break;
                case CondFunctionType.Month:
                    function = "M";
                    break;
                case CondFunctionType.Day:
                    function = "D";
                    break;
            }
            return String.Format("@{0}{1}{2}", TableAlias, Field, function);
        }

        /// <summary>
        /// Wraps the column in the chosen function and pads it with a space on each side. The
        /// plain, LEFT and RIGHT forms use ISNULL(column, ''), so a NULL column compares as an
        /// empty string. YEAR, MONTH and DAY take the column as it is. The text matches
        /// SQLStringBuilderSQL.GetFunction.
        /// </summary>
        private string EvaluatedExpression()
        {
            string talias = "";

            if (TableAlias != "")
                talias = TableAlias + ".";

            switch (this._function)
            {
                case CondFunctionType.Left:
                    return " LEFT(ISNULL(" + talias + this.Field + ", ''), " + this.FunctionLen.ToString() + ") ";

                case CondFunctionType.Right:
                    return " RIGHT(ISNULL(" + talias + this.Field + ", ''), " + this.FunctionLen.ToString() + ") ";

                case CondFunctionType.Year:
                    return " YEAR(" + talias + this.Field + ") ";

                case CondFunctionType.Month:
                    return " MONTH(" + talias + this.Field + ") ";

                case CondFunctionType.Day:
                    return " DAY(" + talias + this.Field + ") ";

                default:
                    return " ISNULL(" + talias + this.Field + ", '') ";
             }
        }


        /// <summary>
        /// Equal and any unlisted value fall through to "=".
        /// </summary>
        public string Operand()
        {
            switch (this._operator)
            {
                case CondOperandType.LIKE:
                    return "LIKE";
                case CondOperandType.NotEqual:
                    return "<>";
                case CondOperandType.IsNotNull:
                    return "IS NOT NULL";
                default:
                    return "=";
            }
        }

    }

    /// <summary>
    /// Typed list of Condition objects built on CollectionBase. Each typed method only passes
    /// through to the underlying list, so items keep the order in which they were added or
    /// inserted.
    /// </summary>
    public class Conditions : System.Collections.CollectionBase
    {
        public Conditions() : base() { }

        /// <summary>
        /// Add a condition to the list
        /// </summary>
        /// <param name="value">Condition</param>
        /// <returns>Condition index in the list</returns>
        public int Add(Condition value)
        {
            return this.List.Add(value);
        }

        /// <summary>
        /// Add a condition list to the list
        /// </summary>
        /// <param name="value">Condition</param>
        public void Add(Condition[] value)
        {
            // Adds the items in array order. A null array throws when the foreach enumerates it.
            foreach (Condition item in value)
            {
                this.List.Add(item);
            }
        }

        /// <summary>
        /// retrieve condition index in the list
        /// </summary>
        /// <param name="value">Condition to find in the list to find its index</param>
        /// <returns>Condition index in the list</returns>
        public int IndexOf(Condition value)
        {
            return this.List.IndexOf(value);
        }

        public void Insert(int index, Condition value)
        {
            this.List.Insert(index, value);
        }

        public void Remove(Condition value)
        {
            this.List.Remove(value);
        }

        public bool Contains(Condition value)
        {
            // If value is not of type Condition, this will return false.
            return (this.List.Contains(value));
        }

        public Condition this[int index]
        {
            get { return ((Condition)this.List[index]); }
            set { this.List[index] = value; }
        }

        /// <summary>
        /// Retrieve an array of conditions
        /// </summary>
        /// <returns>conditions in a Condition array</returns>
        public Condition[] InnerList()
        {
            // ArrayList.ToArray builds a new array on each call. The Condition objects in it are
            // the same references held by the list, so editing one also changes the collection's
            // item.
            return ((Condition[])base.InnerList.ToArray(typeof(Condition)));
        }
    }

    /// <summary>
    /// One ORDER BY term: a column, an optional alias qualifier and a direction. The default
    /// direction is None, which renders the column with no ASC or DESC.
    /// </summary>
    public class OrderBy
    {
        private String _field;
        private OrderByType _sort;
        private String _table;
        private String _tableAlias;

        /// <summary>
        /// Field to order on
        /// </summary>
        public String Field
        {
            get { return this._field; }
            set { this._field = value; }
        }

        /// <summary>
        /// Type of order: Supported OrderByType.Asc, OrderByType.Desc, OrderByType.None
        /// </summary>
        public OrderByType Sort
        {
            get { return this._sort; }
            set { this._sort = value; }
        }

        /// <summary>
        /// Table to order on
        /// </summary>
        public String Table
        {
            get { return this._table; }
            set { this._table = value; }
        }

        public String TableAlias
        {
            get { return this._tableAlias; }
            set { this._tableAlias = value; }
        }

        public OrderBy()
        {
            this._field = "";
            this._sort = OrderByType.None;
            this._table = "";
            this._tableAlias = "";
        }

        public OrderBy(string field, OrderByType sort, string table, string tableAlias) : this()
        {
            this._field = field;
            this._sort = sort;
            this._table = table;
            this._tableAlias = tableAlias;
        }
    }

    /// <summary>
    /// Typed list of OrderBy terms with the same shape as Conditions. Items keep their insertion
    /// order.
    /// </summary>
    public class OrderByCol : System.Collections.CollectionBase
    {
        public OrderByCol() : base() { }

        /// <summary>
        /// Add an orderBy condition to the list
        /// </summary>
        /// <param name="value">OrderBy condition</param>
        /// <returns>index of the orderBy condition in the list</returns>
        public int Add(OrderBy value)
        {
            return this.List.Add(value);
        }

        /// <summary>
        /// Add an orderBy condition list to the list
        /// </summary>
        /// <param name="value">OrderBy condition list</param>
        public void Add(OrderBy[] value)
        {
            // Each item is added in array order. A null array throws when enumerated.
            foreach (OrderBy item in value)

                this.List.Add(item);
        }

        /// <summary>
        /// retrieve index of an orderBy condition in the list
        /// </summary>
        /// <param name="value">OrderBy condition you want to find its index in the list</param>
        /// <returns>the index of the orderBy condition in the list</returns>
        public int IndexOf(OrderBy value)
        {
            return this.List.IndexOf(value);
        }

        public void Insert(int index, OrderBy value)
        {

            this.List.Insert(index, value);
        }

        public void Remove(OrderBy value)
        {
            this.List.Remove(value);
        }

        public bool Contains(OrderBy value)
        {
            // If value is not of type OrderBy, this will return false.
            return (this.List.Contains(value));
        }

        public OrderBy this[int index]
        {
            get { return ((OrderBy)this.List[index]); }
            set { this.List[index] = value; }
        }

        /// <summary>
        /// retrieve all items in the list as an array of orderBy conditions
        /// </summary>
        /// <returns>OrderBy conditions in an orderBy[].</returns>
        public OrderBy[] InnerList()
        {
            // Returns a new array on each call, holding the same OrderBy references as the list.
            return ((OrderBy[])base.InnerList.ToArray(typeof(OrderBy)));
        }
    }

    #region SQL builder functions
    /// <summary>
    /// Static facade whose methods all forward their argument unchanged to the SQLStringBuilderSQL
    /// method of the same name. The instance constructor holds no state.
    /// </summary>
    public class SQLStringBuilder
    {
        public SQLStringBuilder()
        {
        }

        public static string GetOrderByString(OrderBy order)
        {
            return SQLStringBuilderSQL.GetOrderByString(order);
        }
        public static string GetOrderByCommand(OrderBy order)
        {
            return SQLStringBuilderSQL.GetOrderByCommand(order);
        }

        public static string GetConditionString(Condition cond)
        {
            return SQLStringBuilderSQL.GetConditionString(cond);
        }

        public static string GetFunction(Condition cond)
        {
            return SQLStringBuilderSQL.GetFunction(cond);
        }

        public static string GetOperand(Condition cond)
        {
            return SQLStringBuilderSQL.GetOperand(cond);
        }

        public static string GetQuotation(Condition cond)
        {
            return SQLStringBuilderSQL.GetQuotation(cond);
        }
    }

    /// <summary>
    /// Renders Condition and OrderBy objects as SQL text, writing condition values inline as
    /// literals instead of as parameters.
    /// </summary>
    public class SQLStringBuilderSQL
    {
        public SQLStringBuilderSQL(){ }

        /// <summary>
        /// E.g. alias "r", Field "RoomName", Desc gives "r.RoomName DESC". With Sort None the
        /// result keeps a trailing space: "r.RoomName ".
        /// </summary>
        public static string GetOrderByString(OrderBy order)
        {
            String table = "";

            if (order.TableAlias != "")
                table = order.TableAlias + ".";

            return table + order.Field + " " + GetOrderByCommand(order);
        }

        public static string GetOrderByCommand(OrderBy order)
        {
            // The initial value is replaced in every branch. None and unknown values give an empty
            // string.
            String s = " ";//LOWEST DEFAULT

            switch (order.Sort)
            {
                case OrderByType.Asc :
                    s ="ASC";
                    break;
                case OrderByType.Desc :
                    s = "DESC";
                    break;
                case OrderByType.None:
                default:
                    s = "";
                    break;
            }

            return s;
        }

        public static string GetConditionString(Condition cond)
        {
            // IsNotNull has no value to inline, so it reuses the Condition's own rendering, which
            // yields alias.Field IS NOT NULL.
            if (cond.Operator == CondOperandType.IsNotNull)
                return cond.GetParametrizedCondition();
            // E.g. no alias, Field "RoomName", LIKE, Value "O'Brien%" gives " ISNULL(RoomName, '')
            // LIKE 'O''Brien%'". The padding from GetFunction doubles the spaces.
            return GetFunction(cond) + " " + GetOperand(cond) + " " + GetQuotation(cond);
        }

        public static string GetFunction(Condition cond)
        {
            string s =" ";
            string talias = "";

            if(cond.TableAlias != "" )
                talias = cond.TableAlias + ".";
            // Produces the same expressions as Condition.EvaluatedExpression, so parametrized and
            // literal renderings compare the same column text.
            switch (cond.Function)
            {
                case CondFunctionType.Left :
                    s = " LEFT(ISNULL(" + talias + cond.Field + ", ''), " + cond.FunctionLen.ToString() + ") ";
                    break;
                case CondFunctionType.Right :
                    s = " RIGHT(ISNULL(" + talias + cond.Field + ", ''), " + cond.FunctionLen.ToString() + ") ";
                    break;
                case CondFunctionType.Year :
                    s = " YEAR(" + talias + cond.Field + ") ";
                    break;
                case CondFunctionType.Month :
                    s = " MONTH(" + talias + cond.Field + ") ";
                    break;
                case CondFunctionType.Day :
                    s = " DAY(" + talias + cond.Field + ") ";
                    break;
                case CondFunctionType.None :
                default:
                    // With no function, a NULL column becomes an empty string before comparison,
                    // so = '' also matches NULL rows.
                    s = " ISNULL(" + talias + cond.Field + ", '') ";
                    break;
            }

            return s;
        }

        public static string GetOperand(Condition cond)
        {
            string s = " ";//default

            // IsNotNull returns "IS NOT NULL", the same as Condition.Operand.
            switch (cond.Operator)
            {
                case CondOperandType.LIKE :
                    s = "LIKE";
                    break;
                case CondOperandType.IsNotNull:
                    s = "IS NOT NULL";
                    break;
                case CondOperandType.NotEqual:
                    s = "<>";
                    break;
                case CondOperandType.Equal :
                default:
                    s = "=";
                    break;
            }

            return s;
        }

        /// <summary>
        /// LIKE values are always quoted, whatever DataType says. Equal, NotEqual and any other
        /// operator quote Text and Date values and pass Number values through NumberLiteral.
        /// GetConditionString never reaches here for IsNotNull.
        /// </summary>
        public static string GetQuotation(Condition cond)
        {
            string s = " "; //lowest default

            switch (cond.Operator)
            {
                case CondOperandType.LIKE:
                    s = Quote(cond.Value);
                    break;
                case CondOperandType.Equal:
                case CondOperandType.NotEqual:
                default:
                    switch (cond.DataType)
                    {
                        case Data.Main.CondCompareType.Date:
                        case Data.Main.CondCompareType.Text:
                            s = Quote(cond.Value);
                            break;
                        case Data.Main.CondCompareType.Number:
                        default:
                            // A Number value that does not parse is still emitted, but quoted, so
                            // the SQL text stays well-formed.
                            s = NumberLiteral(cond.Value);
                            break;
                    }
                    break;
            }

            return s;
        }

        private static string Quote(string value)
        {
            // Doubles each single quote and wraps the text in quotes, so O'Brien becomes
            // 'O''Brien'. A null value becomes ''.
            return "'" + (value ?? "").Replace("'", "''") + "'";
        }

        /// <summary>
        /// Emits the value bare only if decimal.TryParse accepts it under the invariant culture
        /// with NumberStyles.Float (surrounding spaces, a leading sign, a dot as decimal point, an
        /// exponent). The trimmed original text is returned, so " 3.5 " gives 3.5. "1,000" and
        /// "abc" fail and come back quoted as '1,000' and 'abc'.
        /// </summary>
        private static string NumberLiteral(string value)
        {
            decimal number;
            if (value != null && decimal.TryParse(value, NumberStyles.Float, CultureInfo.InvariantCulture, out number))
                return value.Trim();
            return Quote(value);
        }
    }
    #endregion
    #endregion  
  
    /// <summary>
    /// Team row snapshot with the same pattern as Room, reading TeamID and TeamName once.
    /// Conversion errors and missing columns propagate to the caller.
    /// </summary>
    public class Team
    {          
        DataRow _drTeam;

        int _teamID;

        string _teamName = "";

        public Team()
        {
        }

        public Team(DataRow drTeam)
        {
            IniTeam(drTeam);
        }

        void IniTeam(DataRow drTeam)
        {
            _drTeam = drTeam;

            _teamID = NullToInt("TeamID"); ;
            _teamName = NullToString("TeamName");
        }

        /// <summary>
        /// A null row and DBNull give 0. Any other value goes through Convert.ToInt32 and may
        /// throw.
        /// </summary>
        int NullToInt(string column)
        {
            if (_drTeam == null)
                return 0;

            if (_drTeam[column] == DBNull.Value)
                return 0;

            return Convert.ToInt32(_drTeam[column]);
        }

        /// <summary>
        /// A null row and DBNull give an empty string, so TeamName is not null right after loading.
        /// </summary>
        string NullToString(string column)
        {
            if (_drTeam == null)
                return "";

            if (_drTeam[column] == DBNull.Value)
                return "";

            return _drTeam[column].ToString();
        }
        public int TeamID
        {
            get { return _teamID; }
            set { _teamID = value; }
        }
        public string TeamName
        {
            get { return _teamName; }
            set { _teamName = value; }
        }
    }

    /// <summary>
    /// Where a visit takes place. <see cref="Read"/> falls back to 1 (<see cref="ClinicAddress"/>)
    /// for unknown or missing stored values.
    /// </summary>
    public static class TreatmentLocation
    {
        public const byte ClinicAddress = 1;
        public const byte OtherAddress = 2;
        public const byte MobileOperations = 3;

        /// <summary>
        /// Convert.ToByte accepts numbers and numeric strings, so "2" gives 2 (OtherAddress). "abc"
        /// (FormatException), 300 (OverflowException) and a value with no byte conversion
        /// (InvalidCastException) all give ClinicAddress.
        /// </summary>
        public static byte Read(object storedValue)
        {
            if (storedValue == null || storedValue == DBNull.Value)
                return ClinicAddress;

            byte b;
            try
            {
                b = Convert.ToByte(storedValue);
            }
            catch (InvalidCastException)
            {
                return ClinicAddress;
            }
            catch (FormatException)
            {
                return ClinicAddress;
            }
            catch (OverflowException)
            {
                return ClinicAddress;
            }

            // Catches values that convert but are not known codes, such as 0 or 4.
            if (b < ClinicAddress || b > MobileOperations)
                return ClinicAddress;
            return b;
        }

        public static int ToSelectedIndex(object location)
        {
            // Read keeps the value within 1..3, so the index is 0, 1 or 2.
            return Read(location) - 1;
        }

        public static byte FromSelectedIndex(int selectedIndex)
        {
            // E.g. index 2 gives 3 (MobileOperations), while -1 or 3 give ClinicAddress instead of
            // an error.
            if (selectedIndex < 0 || selectedIndex > 2)
                return ClinicAddress;
            return (byte)(selectedIndex + 1);
        }
    }

    /// <summary>
    /// User row snapshot. Unlike in Room and Team, each helper catches any exception, including a
    /// missing column from the DataRow indexer or a failed conversion. The helper writes the
    /// exception to Trace and falls back to a default, so a row lacking some of these columns still
    /// builds a User.
    /// </summary>
    public class User
    {
        DataRow _drUser;
        int _userID;
        string _userName = "";
        string _fullName = "";
        string _shortName = "";
        string _personalIdentityNumber = "";
        string _description = "";
        /// <summary>
        /// DateTime.MaxValue is what is kept when RegDeletedDate is NULL, absent or not
        /// convertible.
        /// </summary>
        DateTime _regDeletedDate = DateTime.MaxValue;
        int _employee_ID = 0;
        bool _anonymizedTimebook = false;
        bool _eprescriptionAssistant = false;
        bool _eprescriptionPrescriber = false;
        /// <summary>
        /// Unlike the other strings, this field starts as null, so a User from the parameterless
        /// constructor has a null SfmGuid. Loading from a row gives an empty string when the column
        /// is NULL or absent.
        /// </summary>
        string _sfmGuid;
        bool _sfmAssistant = false;
        bool _sfmAdmin = false;

        public User()
        {
        }

        public User(DataRow drUser)
        {
            IniUser(drUser);
        }

        /// <summary>
        /// The row is stored first because every helper reads _drUser.
        /// </summary>
        void IniUser(DataRow drUser)
        {
            _drUser = drUser;

            _userID = NullToInt("UserID");
            _userName = NullToString("UserName");
            _fullName = NullToString("FullName");
            _shortName = NullToString("ShortName");
            _description = NullToString("Description");
            _regDeletedDate = NullToDateTime("RegDeletedDate");

            _employee_ID = NullToInt("Employee_ID");
            _personalIdentityNumber = NullToString("PersonalIdentityNumber");
            _anonymizedTimebook = NullToBool("AnonymizedTimebook");
            _eprescriptionAssistant = NullToBool("EprescriptionAssistant");
            _eprescriptionPrescriber = NullToBool("EprescriptionPrescriber");
            _sfmGuid = NullToString("SfmGuid");
            _sfmAssistant = NullToBool("SfmAssistant");
            _sfmAdmin = NullToBool("SfmAdmin");
        }

        int NullToInt(string column)
        {
            int _nullto = 0;
            try
            {
                // The null-row and DBNull checks come before the conversion, so those cases never
                // reach the catch and return 0 without any trace output.
                if (_drUser != null && _drUser[column] != DBNull.Value)
                {
                    _nullto = Convert.ToInt32(_drUser[column]);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex);
                _nullto = 0;
            }
            return _nullto;
        }

        bool NullToBool(string column)
        {
            bool _nullto = false;
            try
            {
                if (_drUser != null && _drUser[column] != DBNull.Value)
                {
                    // Convert.ToBoolean accepts bool and numeric values (non-zero is true) and the
                    // strings "True" and "False". A string such as "1" throws FormatException,
                    // which is caught, and the result is false.
                    _nullto = Convert.ToBoolean(_drUser[column]);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex);
                _nullto = false;
            }
            return _nullto;
        }

        string NullToString(string column)
        {
            string _nullto = "";
            try
            {
                if (_drUser != null && _drUser[column] != DBNull.Value)
                {
                    _nullto = _drUser[column].ToString();
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex);
                _nullto = "";
            }
            return _nullto;
        }

        DateTime NullToDateTime(string column)
        {
            DateTime _nulldate = DateTime.MaxValue;
            try
            {
                if (_drUser != null && _drUser[column] != DBNull.Value)
                {
                    // A value Convert.ToDateTime cannot handle lands in the catch and also yields
                    // DateTime.MaxValue.
                    _nulldate = Convert.ToDateTime(_drUser[column]);
                }
            }
            catch (Exception ex)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + ex);
                _nulldate = DateTime.MaxValue;
            }
            return _nulldate;
        }
        public int UserID
        {
            get { return _userID; }
            set { _userID = value; }
        }
        public string UserName
        {
            get { return _userName; }
            set { _userName = value; }
        }
        public string PersonalIdentityNumber
        {
            get { return _personalIdentityNumber; }
            set { _personalIdentityNumber = value; }
        }
        public string FullName
        {
            get { return _fullName; }
            set { _fullName = value; }
        }
        /// <summary>
        /// Name and ShortName read and write the same field, so setting one changes the other.
        /// </summary>
        public string Name
        {
            get { return _shortName; }
            set { _shortName = value; }
        }
        public string ShortName
        {
            get { return _shortName; }
            set { _shortName = value; }
        }
        public int Employee_ID
        {
            get { return _employee_ID; }
            set { _employee_ID = value; }
        }
        public bool AnonymizedTimebook
        {
            get { return _anonymizedTimebook; }
            set { _anonymizedTimebook = value; }
        }
        public bool EprescriptionAssistant
        {
            get { return _eprescriptionAssistant; }
            set { _eprescriptionAssistant = value; }
        }
        public bool EprescriptionPrescriber
        {
            get { return _eprescriptionPrescriber; }
            set { _eprescriptionPrescriber = value; }
        }
        public string SfmGuid
        {
            get { return _sfmGuid; }
            set { _sfmGuid = value; }
        }
        public bool SfmAssistant
        {
            get { return _sfmAssistant; }
            set { _sfmAssistant = value; }
        }
        public bool SfmAdmin
        {
            get { return _sfmAdmin; }
            set { _sfmAdmin = value; }
        }
        public bool IsFMUser
        {
            // True when either the e-prescription assistant flag or the prescriber flag is set.
            get { return _eprescriptionAssistant == true || _eprescriptionPrescriber == true; }
        }
    }

    /// <summary>
    /// Stored encoding of an employee's provider role. The stored values start at 1,
    /// while the combobox index starts at 0; see <see cref="FromSelectedIndex"/>
    /// and <see cref="ToSelectedIndex"/>.
    /// </summary>
    public static class ProviderRole
    {
        /// <summary>Tandläkare (dentist).</summary>
        public const byte Dentist = 1;
        /// <summary>Tandhygienist (dental hygienist).</summary>
        public const byte DentalHygienist = 2;
        /// <summary>Specialisttandläkare (specialist dentist).</summary>
        public const byte Specialist = 3;
        /// <summary>Any other employee type.</summary>
        public const byte Other = 4;

        /// <summary>
        /// Derives the provider role from <see cref="OPUS.Main.EmployeeType"/>.
        /// Employee types without a mapping give <see cref="Other"/>.
        /// </summary>
        public static byte FromEmployeeType(OPUS.Main.EmployeeType employeeType)
        {
            switch (employeeType)
            {
                case OPUS.Main.EmployeeType.Dentist:
                    return Dentist;
                case OPUS.Main.EmployeeType.DentalHygienist:
                    return DentalHygienist;
                case OPUS.Main.EmployeeType.Specialist:
                // Ortodontic is grouped with Specialist, so two employee types map to 3.
                case OPUS.Main.EmployeeType.Ortodontic:
                    return Specialist;
                default:
                    return Other;
            }
        }

        /// <summary>
        /// Reads a stored value back from the database, falling back to
        /// <see cref="Dentist"/> for any NULL, non-numeric or out-of-range value.
        /// </summary>
        public static byte Read(object storedValue)
        {
            if (storedValue == null || storedValue == DBNull.Value)
                return Dentist;

            byte b;
            try
            {
                // E.g. 3 or "3" gives Specialist. 0 and 5 convert, but the range check below turns
                // them into Dentist.
                b = Convert.ToByte(storedValue);
            }
            catch (InvalidCastException)
            {
                return Dentist;
            }
            catch (FormatException)
            {
                return Dentist;
            }
            catch (OverflowException)
            {
                return Dentist;
            }

            if (b < Dentist || b > Other)
                return Dentist;
            return b;
        }

        /// <summary>Zero-based combobox index for a stored ProviderRole value.</summary>
        public static int ToSelectedIndex(object role)
        {
            // Read keeps the value within 1..4, so the index is 0..3.
            return Read(role) - 1;
        }

        /// <summary>Inverse of <see cref="ToSelectedIndex"/>: combobox index -> stored value.</summary>
        public static byte FromSelectedIndex(int selectedIndex)
        {
            // E.g. index 3 gives 4 (Other), while -1 or 4 give Dentist instead of an error.
            if (selectedIndex < 0 || selectedIndex > 3)
                return Dentist;
            return (byte)(selectedIndex + 1);
        }
    }
}
