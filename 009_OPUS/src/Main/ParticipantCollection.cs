/*
 * A typed list over CollectionBase that holds OpusMessengerObject entries and casts them back on
 * read. Add returns the new index, and Contains and Remove match items using the underlying list's
 * equality check.
 */
namespace OPUS.Main 
{
	using System;
	using System.Collections;
	using OPUS.Data.Main;
			
	public class ParticipantCollection : CollectionBase
	{
				
		public OpusMessengerObject this[int index] 
		{
			get { return ((OpusMessengerObject) List[index]); }
			set { List[index] = value; }
		}
				
		public int Add(OpusMessengerObject opusMessengerObject) 
		{
			return List.Add(opusMessengerObject);
		}

		public void Insert(int index, OpusMessengerObject opusMessengerObject)
		{
			List.Insert(index,opusMessengerObject);
		}

		public bool Contains(OpusMessengerObject opusMessengerObject) 
		{
			return List.Contains(opusMessengerObject);
		}

		public void Remove(OpusMessengerObject opusMessengerObject)
		{
			List.Remove(opusMessengerObject);
		}

	}
}
