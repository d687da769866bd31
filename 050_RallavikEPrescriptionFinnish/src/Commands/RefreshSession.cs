namespace Rallavik.EPrescription.Finnish.Commands
{
	/// <summary>
	/// Keeps a session alive; an error reply means the session is no longer active.
	/// </summary>
	public class RefreshSession : BaseHandler<SessionIdRequest, EmptyResponse>
	{
		public RefreshSession() : base("/Session/Refresh") { }
	}
}
