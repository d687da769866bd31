/*
 * Carries the one OpusMessengerObject for a messenger event. A handler can replace it after
 * construction.
 */
namespace OPUS.Main
{
	using System;
	using OPUS.Data.Main;

	public class MessageArgs : System.EventArgs
	{
		#region Class Variables
		protected OpusMessengerObject _opusMessengerObject;
		#endregion

		#region Constructor
		public MessageArgs(OpusMessengerObject opusMessengerObject)
		{
			this.OpusMessengerObject = opusMessengerObject;
		}
		#endregion
		#region Public Class Properties
		public OpusMessengerObject OpusMessengerObject
		{
			set { _opusMessengerObject = value; }
			get { return _opusMessengerObject; }
		}
		#endregion

	}
}
