/*
 * Carries no data of its own; only the argument type identifies the event.
 */
namespace OPUS.OtherCompanies.EventArg.OpenView
{
    using System;

    using OPUS.BusinessLogic.Controllers;

    public class OpenALVENIANewEmployeeEventArgs : EventArgs
    {
    }
}
