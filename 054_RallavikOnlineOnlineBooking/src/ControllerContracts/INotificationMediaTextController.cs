/*
 * Declares a single Parse operation that takes an EmailText, a Booking and a Patient and returns
 * an EmailText.
 */
using Rallavik.Online.OnlineBooking.Model;
using System.ComponentModel.DataAnnotations;
using System.Security.Policy;

namespace Rallavik.Online.OnlineBooking.ControllerContracts
{
    public interface INotificationMediaTextController
    {
        EmailText Parse(EmailText emailTexts, Booking booking, Patient patient);
    }
}
