/*
 * Declares one operation that records a payment of a given amount against a Booking.
 */
using BELSAVEL.DesktopApplication;
using OptionPayTransfer = Rallavik.Online.OnlineBooking.Model.Invoices.Transfer;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Model.Invoices;
using Rallavik.Online.OnlineBooking.Model.Journal;
using Rallavik.Online.OnlineBooking.Model;
using System.Data.SqlClient;
using System.Linq;
using System;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The PaymentController members the services call.
    /// </summary>
    public interface IPaymentController
    {
        /// <summary>
        /// The amount is a double, so it carries binary floating-point rounding, unlike a decimal;
        /// the call returns void, so a failure reaches the caller only as an exception.
        /// </summary>
        void CreatePayment(Booking booking, double amount);
    }
}
