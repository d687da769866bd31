/*
 * Wraps one row of a settings DataTable and turns its text SettingValue column into a typed value.
 * Metadata such as the code, group, type, data type and default is read from columns when they
 * exist, with fixed fallbacks when they don't. Reading Value converts the stored text, or the
 * default when the text is DBNull, by the SettingDataType name through SetDataTypeOnObject.
 * Writing Value checks the type, sets Modified on a change and writes the text back through
 * DBValue, while GroupSetting holds these objects by SettingCode and clears their flags.
 */
using System;
using System.Data;
using System.Data.OleDb;
using OPUS.Main;

namespace OPUS.General
{
  public class Setting
  {
    private DataRow _dataRow;
    private bool _modified;
    private GroupSetting _parent;

    #region constructors
    /// <summary>
    /// A Setting needs a row; this private constructor throws if it is ever reached.
    /// </summary>
    private Setting() 
    {
      throw new NotSupportedException();
    }
    public Setting(DataRow dataRow)
    {
      Initialize(dataRow);
    }
    /// <summary>
    /// Runs Initialize first so the SettingValue column exists, then sets Value, which enforces the
    /// type of the current value and marks the setting Modified when value differs from it.
    /// </summary>
    public Setting(DataRow dataRow, object value)
    {
      Initialize(dataRow);
      this.Value = value;
    }
    /// <summary>
    /// Throws ArgumentNullException for a null row. A missing SettingValue column is added as
    /// string to the row's whole table, so every row in it gains the column holding DBNull, which
    /// the Value getter reads as a call to use the default.
    /// </summary>
    private void Initialize(DataRow dataRow) 
    {
      if (dataRow != null)
      {
        _dataRow = dataRow;
        if (!_dataRow.Table.Columns.Contains("SettingValue"))
        {
          _dataRow.Table.Columns.Add("SettingValue", Type.GetType("System.String"));
        }
        if (Value == System.DBNull.Value)
        {
          Value = DefaultValue;
        }
      }
      else
      {
        throw new ArgumentNullException();
      }
    }
    #endregion constructors

    #region properties
    /// <summary>
    /// Set by GroupSetting.Add; nothing in this class reads it.
    /// </summary>
    public GroupSetting Parent
    {
      set {_parent = value; }
      get {return _parent;}
    }

    public bool Modified
    {
      set { _modified = value; }
      get {return _modified;}
    }
    #endregion properties

    /// <summary>
    /// The casts in these properties unbox, so each column must hold exactly the type cast to:
    /// Int32 for SettingId and SettingGroupCode, Byte for SettingCode and SettingType. Another type
    /// or DBNull throws InvalidCastException.
    /// </summary>
    public int SettingId
    {
      get 
      {
        int returnValue = 0;
        if (_dataRow.Table.Columns.Contains("SettingId"))  
        {
          returnValue = (int) _dataRow["SettingId"];
        }
        else 
        {
          returnValue = 0;
		    }
		    return returnValue;
      }
    }
    public int GroupCode
    {
      get 
      {
        int returnValue = 0;
        if (_dataRow.Table.Columns.Contains("SettingGroupCode"))  
        {
          returnValue = (int) _dataRow["SettingGroupCode"];
        }
        else 
        {
          returnValue = 0;
		    }
		    return returnValue;
      }
    }
    /// <summary>
    /// GroupSetting.Add widens this byte to int as the hashtable key, so codes run from 0 to 255.
    /// </summary>
    public byte SettingCode
    {
      get 
      {
        byte returnValue = 0;
        if (_dataRow.Table.Columns.Contains("SettingCode")) 
        {
          returnValue = (byte) _dataRow["SettingCode"];
        }
        else 
        {
          returnValue = 0;
		    }
		    return returnValue;
      }
    }
    /// <summary>
    /// Without a SettingType column the setting counts as a User setting; with one, the byte is
    /// cast straight to the enum.
    /// </summary>
    public SettingType SettingType
    {
      get 
			{
				SettingType returnValue = SettingType.None;
				if (_dataRow.Table.Columns.Contains("SettingType")) 
				{
					returnValue = (SettingType) (byte) _dataRow["SettingType"]; 
				}
				else 
				{
					returnValue = SettingType.User;
				}
				return returnValue;
			}
    }
    public string Description
    {
      get 
        {
          if (_dataRow.Table.Columns.Contains("Description")) 
          {
            return (string) _dataRow["Description"];
          }
          return "";
        }
    }
    /// <summary>
    /// Null when the table has no DefaultValue column, DBNull when the column holds DBNull, and
    /// otherwise the text converted by Datatype.
    /// </summary>
    public object DefaultValue
    {
      get
      {
        object returnValue = null;
        if (_dataRow.Table.Columns.Contains("DefaultValue"))
        {
          returnValue = SetDataTypeOnObject( _dataRow["DefaultValue"], Datatype);
        }
        else 
        {
          returnValue = null;
		    }
		    return returnValue;
      }
    }
    /// <summary>
    /// Without a SettingDataType column every value is treated as String.
    /// </summary>
    public string Datatype
    {
      get 
      {
        string returnValue = "";
        if (_dataRow.Table.Columns.Contains("SettingDataType"))
        {
          returnValue = (string) _dataRow["SettingDataType"];
        }
        else 
        {
          returnValue = "String";
		    }
		    return returnValue;
      }
    }
    /// <summary>
    /// Example: Datatype Int32 with SettingValue "15" gives a boxed int 15. With SettingValue
    /// DBNull the result is DefaultValue, so Value is DBNull only when both are DBNull, and null
    /// only when the default column is missing.
    /// </summary>
    public object Value
    {
      get 
      {   // Value in database
        object returnValue = null;

        object objCurrentValue = _dataRow["SettingValue"];
        if (objCurrentValue != System.DBNull.Value)
        {
          returnValue = SetDataTypeOnObject(objCurrentValue, Datatype);
        }
        else
        {
          returnValue = DefaultValue;
        }
        
        return returnValue;
      }
      // The new value must have exactly the runtime type of the current one, so an Int32 setting
      // rejects a long 15L or a short. A null current value, from a row with no stored text and no
      // DefaultValue column, makes every assignment throw.
      set 
      { 
        object _value = Value;
        if (_value != null)
        {
          if ((_value != System.DBNull.Value) && (_value.GetType() != value.GetType()))
          {
            throw new Exception(string.Format("Wrong datatype for value {0}. Datatype is {1}, should be {2}.", value, value.GetType(), Value.GetType()));
          }
          
          // Modified only turns true here, and AcceptChanges on the parent group clears it.
          // Assigning an equal value leaves the flag as it was but still rewrites the text.
          if (_value.Equals(value) == false) 
          {
            // value is modified so that data will be saved
            _modified = true;
          }
          // Example: new byte[] {10, 255} is written as "0AFF", which ToByteArray reads back as
          // the same two bytes.
          if (_value != System.DBNull.Value)
          {
            // Stored through ToString, so the text must parse back with the same Convert call. A
            // DateTime or a Double round-trips only within the current culture, and a byte[] value
            // is stored as hex.
            this.DBValue = (value is byte[]) ? BitConverter.ToString((byte[]) value).Replace("-", "") : value.ToString();
          }
          else
          {
            this.DBValue = System.DBNull.Value;
          }
        }
        else 
        {
          throw new Exception("Note! Did you forget to call _dt.AddSettingRow() in OpusDBPredef.cs?");
        }

      }
    }
    /// <summary>
    /// Write-only: null becomes DBNull, and any other object goes into SettingValue as given. As an
    /// ordinary DataRow edit between BeginEdit and EndEdit, it marks the row changed for a later
    /// update.
    /// </summary>
    public object DBValue
    {
      set { 
        object _dbValue = null;
        if (value != null) 
        {
          _dbValue = value;
        }
        else 
        {
          _dbValue = System.DBNull.Value;
        }
        _dataRow.BeginEdit();
        _dataRow["SettingValue"] = _dbValue;
        _dataRow.EndEdit();
      }
    }
    /// <summary>
    /// Looks only at the stored text: true when SettingValue is DBNull, even if a default makes
    /// Value non-null.
    /// </summary>
    public bool IsValueEmpty
    {
      get 
      { 
        bool returnValue = (_dataRow["SettingValue"] != System.DBNull.Value) ? false : true;
        return returnValue;
      }
    }

    public string ValueToString()
		{
			string returnValue = "";
			object obj = Value;
			if (obj != null)
			{
				returnValue = System.Convert.ToString(obj);
			}
      return returnValue;
		}
    /// <summary>
    /// A byte[] Value is returned as it is; anything else is read as hex text, so "0AFF" gives {10,
    /// 255}.
    /// </summary>
    public byte[] ValueToByte()
    {
      byte[] returnValue = null;
      object obj = Value;
      if (obj != null)
      {
        returnValue = (obj is byte[]) ? (byte[]) obj : ToByteArray(obj.ToString());
      }
      return returnValue;
    }
    /// <summary>
    /// A null Value, which occurs only without a DefaultValue column, gives false rather than
    /// throwing; the Int16, Int32 and Int64 variants give 0 the same way.
    /// </summary>
    public bool ValueToBool()
		{
			bool returnValue = false;
			object obj = Value;
			if (obj != null)
			{
				returnValue = System.Convert.ToBoolean(obj);
			}
      return returnValue;
		}
    public Int16 ValueToInt16()
		{
			Int16 returnValue = 0;
			object obj = Value;
			if (obj != null)
			{
				returnValue = System.Convert.ToInt16(obj);
			}
      return returnValue;
		}
    public Int32 ValueToInt32()
		{
			Int32 returnValue = 0;
			object obj = Value;
			if (obj != null)
			{
				returnValue = System.Convert.ToInt32(obj);
			}
      return returnValue;
		}
    public Int64 ValueToInt64() {
      Int64 returnValue = 0;
      object obj = Value;
      if (obj != null) {
        returnValue = System.Convert.ToInt64(obj);
      }
      return returnValue;
    }

    /// <summary>
    /// Turns each pair of hex digits into a byte. For "ABC" the array has size 1 and the pass at
    /// index 2 runs Substring past the end, throwing ArgumentOutOfRangeException; a pair that is
    /// not hex throws FormatException.
    /// </summary>
    public byte[] ToByteArray(String HexString) 
    {
      // Create a Byte Array with the right size
      int byteArraySize = HexString.Length;
      Byte[] b = new Byte[byteArraySize / 2];
 
      // Now convert from HEX to BIN and store in the byte array
      for (int i = 0; i < byteArraySize; i += 2) 
         b[i/2] = Byte.Parse(HexString.Substring(i, 2), 
            System.Globalization.NumberStyles.HexNumber);
 
      return b;
    }

    #region helper func
    /// <summary>
    /// DBNull passes through unchanged. Any other value is converted according to the exact text of
    /// datatype, and text matching none of the cases, even one differing only in letter case,
    /// throws ArgumentOutOfRangeException. Byte[] expects hex text as written by the Value setter.
    /// </summary>
    private object SetDataTypeOnObject(object objValue, string datatype)
    {
      object returnValue = null;

      if (objValue != System.DBNull.Value)
      {
        switch (datatype) 
        {
          case "Boolean":
            returnValue = System.Convert.ToBoolean(objValue);
            break;
          case "Byte":
            returnValue = System.Convert.ToByte(objValue);
            break;
          case "Byte[]":
            returnValue = ToByteArray(objValue.ToString());
            break;
          case "Char":
            returnValue = System.Convert.ToChar(objValue);
            break;
          case "DateTime":
            returnValue = System.Convert.ToDateTime(objValue);
            break;
          case "Decimal":
            returnValue = System.Convert.ToDecimal(objValue);
            break;
          case "Double":
            returnValue = System.Convert.ToDouble(objValue);
            break;
          case "Int16":
            returnValue = System.Convert.ToInt16(objValue);
            break;
          case "Int32":
            returnValue = System.Convert.ToInt32(objValue);
            break;
          case "Int64":
            returnValue = System.Convert.ToInt64(objValue);
            break;
          case "SByte":
            returnValue = System.Convert.ToSByte(objValue);
            break;
          case "Singel":
            returnValue = System.Convert.ToSingle(objValue);
            break;
          case "String":
            returnValue = System.Convert.ToString(objValue);
            break;
          case "UInt16":
            returnValue = System.Convert.ToUInt16(objValue);
            break;
          case "UInt32":
            returnValue = System.Convert.ToUInt32(objValue);
            break;
          case "UInt64":
            returnValue = System.Convert.ToUInt64(objValue);
            break;
          default:
            throw new ArgumentOutOfRangeException("datatype", datatype, "The datatype does not exist in System.TypeCode");
        }
      }
      else
      {
        returnValue = DBNull.Value;
      }

      return returnValue;
    }

    #endregion helper func
  }
}
