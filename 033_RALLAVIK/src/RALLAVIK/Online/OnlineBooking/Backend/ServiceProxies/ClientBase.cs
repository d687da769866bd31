/*
 * Wraps calls made through the proxy base so that transport failures surface as the application's
 * own exceptions. Both Execute overloads run the delegate and send communication exceptions
 * through HandleCommunicationException. Plain web exceptions are written to the console and then
 * rethrown.
 */
using System;
using System.Net;
using System.ServiceModel;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;


namespace Rallavik.Online.OnlineBooking.Backend.ServiceProxies
{
	public abstract class ClientBase<T> : ServiceProxyBase<T>
		where T : class
	{
		protected ILog Logger;

		protected ClientBase(Uri pServiceUri) : base(pServiceUri) { }
		protected ClientBase(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken) { }

		protected void Execute(Action action)
		{
			try
			{
				action();
			}
			catch (CommunicationException commException)
			{
				throw HandleCommunicationException(commException);
			}
			catch (WebException webEx)
			{
				var response = webEx.Response;
				Console.WriteLine("ProtoException: " + response?.ToString());
				// A WebException raised directly, not wrapped in a CommunicationException, is
				// rethrown with a bare throw, so its stack trace is kept.
				throw;
			}
		}

		protected TParam Execute<TParam>(Func<TParam> action)
		{
			try
			{
				return action();
			}
			catch (CommunicationException commException)
			{
				throw HandleCommunicationException(commException);
			}
			catch (WebException webEx)
			{
				var response = webEx.Response;
				Console.WriteLine("ProtoException: " + response?.ToString());
				throw;
			}
		}

		/// <summary>
		/// When the inner exception is a WebException, this method throws by itself. Status 409
		/// becomes ConflictException, and any other HTTP status becomes CoreException carrying the
		/// status description. A WebException with no HTTP response becomes CoreException carrying
		/// its message. Only the remaining cases are logged, and the original exception is returned
		/// for the caller to throw.
		/// </summary>
		private Exception HandleCommunicationException(CommunicationException commException)
		{
			if (commException.InnerException != null)
			{
				if (commException.InnerException is WebException webEx)
				{
					if (webEx.Response is HttpWebResponse httpResponse)
					{
						if (httpResponse.StatusCode == HttpStatusCode.Conflict)
						{
							throw new ConflictException(httpResponse.StatusDescription);
						}
						else
						{
							throw new CoreException(httpResponse.StatusDescription, webEx);
						}
					}
					else
					{
						throw new CoreException(webEx.Message, webEx);
					}
				}
			}
			Logger.Error("Could not retrieve account data.", commException, "HandleCommunicationException");
			return commException;
		}
	}
}
