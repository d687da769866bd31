namespace OPUS.OtherCompanies.EventArg.OpenView
{
    using System;

    using OPUS.BusinessLogic.Controllers;
    using OPUS.BusinessLogic.Manager;

    /// <summary>
    /// Has no fields; raising the event alone opens the new employee view.
    /// </summary>
    public class OpenALVENIANewEmployeeEventArgs : EventArgs
    {
    }
}
