/*
 * Supplies the local system clock through IDateTimeProvider by reading DateTime.Now on each
 * access.
 */
using System;

namespace Rallavik.Service
{
    public class DefaultDateTimeProvider : IDateTimeProvider
    {
        #region IDateTimeProvider Members

        public DateTime Now
        {
            get { return DateTime.Now; }
        }

        #endregion
    }
}
