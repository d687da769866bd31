/*
 * Response subtype carrying notifications. NotificationList starts empty so callers can add to it
 * directly.
 */
using System.Collections.Generic;

namespace OPUS.BusinessLogic.Entities.Eprescription
{
    public class ReadNotificationResponse : Response
    {
        public List<Notification> NotificationList;

        public ReadNotificationResponse()
        {
            NotificationList = new List<Notification>();
        }
    }

}
