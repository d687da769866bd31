/*
 * Attribute carrying one Implemented flag, set by its constructor and changeable afterwards
 * through the property.
 */
using System;

namespace OPUS.BusinessLogic.Attributes
{
	public class PTMethodAttribute : System.Attribute 
	{
		protected bool _implemented;
		public PTMethodAttribute(bool implemented)
		{
			_implemented = implemented;
		}
		public bool Implemented
		{
			get{ return _implemented; }
			set{ _implemented = value; }
		}
	}
}
