/*
 * Orders user rows for sorting, putting null rows first, then comparing by full name, with
 * username and then user ID breaking ties.
 */
using System;
using System.Collections.Generic;

namespace OPUS.Data.Main
{
	public class UserRowComparer: IComparer<UserDS.UserRow>
	{
		public int Compare(UserDS.UserRow x, UserDS.UserRow y)
		{
			int answer = 0;

			if (x == null && y == null)
			{
				return 0;
			}

			if (x == null && y != null)
			{
				return -1;
			}

			if (x != null && y == null)
			{
				return 1;
			}

			// String CompareTo uses the current culture, so the order of names can change with the
			// culture setting.
			answer = x.FullName.CompareTo(y.FullName);

			if (answer == 0)
			{
				answer = x.Username.CompareTo(y.Username);

				if (answer == 0)
				{
					answer = x.UserID.CompareTo(y.UserID);
				}
			}

			return answer;
		}
	}
}
