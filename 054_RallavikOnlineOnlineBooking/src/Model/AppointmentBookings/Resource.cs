/*
 * A bookable resource identified by an id on one date, with an editable name and description. The
 * id and date are set by the constructor and have no public setter.
 */
using Rallavik.Online.Infrastructure.Utils.Date;
using System;

namespace Rallavik.Online.OnlineBooking.Model.AppointmentBookings
{
    public class Resource
    {
        public Resource(int id, DateTime date)
        {
            Id = id;
            Date = date;
        }

        public virtual int Id { get; private set; }

        public virtual DateTime Date { get; }

        public virtual string Name { get; set; }

        public virtual string Description { get; set; }
    }
}
