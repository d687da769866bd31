/*
 * A value type for an hour and minute pair, used for display, comparisons and the five-step row
 * index. TimeConverter lets designers and property grids edit it as "hh:mm" text and serialize it
 * through the (int, int) constructor.
 */
using System;
using System.ComponentModel;
using System.Reflection;
using System.Drawing.Design;
using System.Globalization;
using System.ComponentModel.Design.Serialization;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// Summary description for Time.
	/// </summary>
	[Serializable(),TypeConverter(typeof(TimeConverter))]
	public struct Time:IComparable
	{
		public Time(int hour, int minutes)
		{
			// TimeSpan carries surplus minutes into hours and days, and the hour is capped at 24.
			// For example, Time(1,90) becomes 02:30, and Time(0,1500), which is 25 hours, becomes
			// 24:00. The property setters skip this step.
			TimeSpan span=new TimeSpan(hour,minutes,0);
			_minutes=span.Minutes;
			_hour=span.Hours+span.Days*24;
			if(_hour>24)
				_hour=24;

		}
		public override string ToString()
		{
			return (String.Format("{0}:{1}",_hour.ToString("0#"),_minutes.ToString("0#")));
		}

		#region Local members
		private int _hour;
		private int _minutes;
		#endregion
	
		#region Get/Set
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content),Browsable(true),NotifyParentProperty(true)]
		public int Minutes
		{
			get{return(_minutes);}
			set{_minutes=value;}
		}
		[DesignerSerializationVisibility(DesignerSerializationVisibility.Content),Browsable(true),NotifyParentProperty(true)]
		public int Hours
		{
			get{return(_hour);}
			set{_hour=value;}
		}
		
		[Browsable(false)]
		public int FiveMinutesRow
		{
			// A one-based index in steps of five minutes. For example, 08:17 gives 96+3+1 = 100.
			get{return(_hour*12+(_minutes/5)+1);}
		}
		
		[Browsable(false)]
		public int ToMinutes
		{
			// Total minutes since midnight, used by the comparison operators; 02:30 gives 150.
			get{return (_hour*60)+_minutes;}
		}
		#endregion

		#region Compare methods
		public int CompareTo(object obj) 
		{
			if (obj is Time)
			{
				Time other = (Time) obj;
				// Orders by the zero-padded "hh:mm" text rather than by ToMinutes, unlike the
				// operators below.
				return this.ToString().CompareTo (other.ToString());
			}
			throw new ArgumentException("object is not a Time");
		}
		
		public static bool operator >(Time a, Time b)
		{
			if (a.ToMinutes > b.ToMinutes)
				return true;
			else
				return false;
		}

		public static bool operator <(Time a, Time b)
		{
			if (a.ToMinutes < b.ToMinutes)
				return true;
			else
				return false;
		}
		public static bool operator >=(Time a, Time b)
		{
			if (a.ToMinutes >= b.ToMinutes)
				return true;
			else
				return false;
		}
		public static bool operator <=(Time a, Time b)
		{
			if (a.ToMinutes <= b.ToMinutes)
				return true;
			else
				return false;
		}
		#endregion
	}

	internal class TimeConverter : TypeConverter 
	{
		public override bool CanConvertFrom(ITypeDescriptorContext context, Type sourceType) 
		{
			if (sourceType == typeof(string)) 
				return true;

			if(sourceType == typeof(Time))
				return true;
			
			return base.CanConvertFrom(context, sourceType);
		}

		public override object ConvertFrom(ITypeDescriptorContext context, CultureInfo culture, object value) 
		{
			
			try
			{
				if (value is string) 
				{
					// Text like "8:5" becomes Time(8,5). If the text has no colon or is not a
					// number, the catch returns 00:00 instead of throwing.
					string[] v = ((string) value).Split(new char[] {':'});
					return (new Time(Int32.Parse(v[0]), Int32.Parse(v[1])));
				}
				else
				{
					string[] v = value.ToString().Split(new char[] {':'});
					return (new Time(Int32.Parse(v[0]), Int32.Parse(v[1])));

				}
			}
			catch(Exception)
			{
				return (new Time(0,0));
			}
		}

		public override bool CanConvertTo(ITypeDescriptorContext context, Type destinationType) 
		{
			if (destinationType == typeof(InstanceDescriptor)) 
			{
				return true;
			}
			if (destinationType == typeof(string)) 
			{
				return true;
			}
			
			if(destinationType == typeof(Time))
				return true;
			
			return base.CanConvertTo(context, destinationType);
		}

		public override object ConvertTo(ITypeDescriptorContext context, CultureInfo culture, object value, Type destinationType) 
		{
			if (destinationType == typeof(string)) 
			{
				// Writes both parts zero-padded, so 8:5 is written as "08:05".
				return ((Time)value).Hours.ToString("0#") + ":" + ((Time)value).Minutes.ToString("0#");
			}
			
			if(destinationType == typeof(Time))
				return value;
			
			if (destinationType == typeof(InstanceDescriptor) && value is Time) 
			{
				
				Time point = (Time)value;
				// The designer serializes a Time as a call to the (int, int) constructor with its
				// hours and minutes.
				ConstructorInfo ctor = typeof(Time).GetConstructor(new Type[] {typeof(int), typeof(int)});
				
				if (ctor != null) 
					return new InstanceDescriptor(ctor, new object[] {point.Hours, point.Minutes});
			}
			
			if (destinationType == typeof(InstanceDescriptor) && value is string) 
			{
				string[] v = ((string) value).Split(new char[] {':'});
				Time point=new Time(Int32.Parse(v[0]),Int32.Parse(v[1]));
				ConstructorInfo ctor = typeof(Time).GetConstructor(new Type[] {typeof(int), typeof(int)});
				
				if (ctor != null) 
					return new InstanceDescriptor(ctor, new object[] {point.Hours, point.Minutes});
			}
			
			return base.ConvertTo(context, culture, value, destinationType);
		}

	}
}
