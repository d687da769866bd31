/*
 * Pairs any object with a long name. ToString returns that name, so a list control shows the name
 * while Value carries the object.
 */
namespace OPUS.UI.General
{
	public class CboObjectItemOpus
	{
		private object	_value;
		private string	_longName;

		public CboObjectItemOpus(string longName, object objValue)
		{
			_value=objValue;
			_longName=longName;
		}

		public object Value 
		{
			get 
			{ 
				return _value;
			}
		}
		public string LongName 
		{
			get 
			{ 
				return _longName;
			}
		}

		public override string ToString()
		{
			return LongName;
		}
	}
}
