/*
 * Context for a poller: one object-typed result getter, plus the patient row, credentials, user id
 * and herId.
 */
using System.Data;

namespace OPUS.BusinessLogic.Interfaces
{
  public interface IPoller
  {
    object GetResult();
    DataRow PatientContext { get; }
    string User { get; }
    string Password { get; }
    int UserID { get; }
    string HerId { get; }
  }
}
