/*
 * Declares the booking contract: reading a booking by id or by patient, listing PatientBooking
 * entries between two dates, marking a patient as arrived at a clinic, and creating, cancelling
 * and rescheduling a booking. Every call that changes a booking returns the resulting Booking, and
 * the two by-patient lookups share one signature shape with a BookingSelectionModeEnum filter.
 */
using BELSAVEL.DesktopApplication;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Extensions;
using Rallavik.Online.Infrastructure.Utils.Date;
using Rallavik.Online.Infrastructure.Utils;
using Rallavik.Online.OnlineBooking.Backend.Crypto;
using Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories;
using Rallavik.Online.OnlineBooking.Backend.Dapper;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Entities;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Helpers;
using Rallavik.Online.OnlineBooking.Model.AppointmentBookings;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Validation;
using System.Collections.Generic;
using System.Collections;
using System.Data;
using System.Globalization;
using System.Linq;
using System.Reflection.Emit;
using System.Text;
using System.Threading;
using System.Transactions;
using System;
using log4net;

namespace Rallavik.Online.OnlineBooking.Backend.Business
{
    /// <summary>
    /// The BookingController members the services call.
    /// </summary>
    public interface IBookingController
    {
        Booking CancelBooking(int bookingID, int patientID, PersonalIdentification cancellerIdentity, FlexibilitySettings flexibilitySettings);
        Booking GetBookingByID(int bookingId);
        Booking[] GetBookingByPatient(OnlineBooking.Model.Patient patient, BookingSelectionModeEnum selectionMode);
        Booking[] GetBookingByPatientNO(OnlineBooking.Model.Patient patient, BookingSelectionModeEnum selectionMode);
        void MarkPatientAsArrived(PersonalIdentification personalNumber, int clinicId);
        IEnumerable<PatientBooking> GetPatientsActiveBookings(DateTime fromDate, DateTime toDate);
        /// <summary>
        /// Callers that pass only a time slot, a patient and secureLogin get an empty message and
        /// false for isNorway and createCustomerNumber.
        /// </summary>
        Booking CreateBooking(TimeSlot timeSlot, OnlineBooking.Model.Patient patient, bool secureLogin, string message = "", bool isNorway = false, bool createCustomerNumber = false);
        /// <summary>
        /// Unless the caller gives them, message is empty, registerInJournal and allowAllReschedule
        /// are false and hoursBeforeCurrentLimit is 0; C# fixes these defaults at each call site,
        /// so changing them here reaches callers only when they are recompiled.
        /// </summary>
        Booking ModifyBooking(int bookingID, TimeSlot newTimeSlot, PersonalIdentification rescheduledBy, string message = "", bool registerInJournal = false, int hoursBeforeCurrentLimit = 0, bool allowAllReschedule = false);
    }
}
