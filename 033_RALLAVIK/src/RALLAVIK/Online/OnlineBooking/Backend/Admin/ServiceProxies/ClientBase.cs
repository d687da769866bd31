/*
 * Wraps service-proxy calls so that communication failures reach callers as the infrastructure's
 * own exception types. Execute runs the delegate. A CommunicationException is mapped by
 * HandleCommunicationException, and a WebException has its response written to the console before
 * being rethrown with its stack intact. The mapping looks for an inner WebException: an HTTP 409
 * response becomes ConflictException, any other response becomes CoreException with the status
 * description, and a WebException without a response becomes CoreException with its message.
 */
using System;
using System.Data.SqlClient;
using System.Net;
using System.ServiceModel;
using Rallavik.Online.Infrastructure.Exceptions;
using Rallavik.Online.Infrastructure.Logging;
using Rallavik.Online.Infrastructure.Proxies;

namespace Rallavik.Online.OnlineBooking.Backend.Admin.ServiceProxies
{
    public abstract class ClientBase<T> : ServiceProxyBase<T> where T : class
    {
        /// <summary>
        /// A derived class assigns this field; it is read only when no inner WebException is found.
        /// </summary>
        protected ILog Logger;

        protected ClientBase(Uri pServiceUri) : base(pServiceUri)
        {
        }

        protected ClientBase(Uri pServiceUri, string pSecurityToken) : base(pServiceUri, pSecurityToken)
        {
        }

        protected void Execute(Action action)
        {
            try
            {
                action();
            }
            catch (CommunicationException ex)
            {
                throw HandleCommunicationException(ex);
            }
            catch (WebException ex)
            {
                Console.WriteLine("ProtoException: " + ex.Response);
                throw;
            }
        }

        protected TParam Execute<TParam>(Func<TParam> action)
        {
            try
            {
                return action();
            }
            catch (CommunicationException ex)
            {
                throw HandleCommunicationException(ex);
            }
            catch (WebException ex)
            {
                Console.WriteLine("ProtoException: " + ex.Response);
                throw;
            }
        }

        private Exception HandleCommunicationException(CommunicationException commException)
        {
            if (commException.InnerException != null)
            {
                var webException = commException.InnerException as WebException;

                if (webException != null)
                {
                    var httpWebResponse = webException.Response as HttpWebResponse;

                    if (httpWebResponse != null)
                    {
                        if (httpWebResponse.StatusCode == HttpStatusCode.Conflict)
                        {
                            // Throws here instead of returning, so the throw in Execute is
                            // bypassed on every WebException path.
                            throw new ConflictException(httpWebResponse.StatusDescription);
                        }

                        throw new CoreException(httpWebResponse.StatusDescription, webException);
                    }

                    throw new CoreException(webException.Message, webException);
                }
            }

            // Reached only when there is no inner WebException; the failure is logged and the
            // original exception is returned for Execute to throw.
            Logger.Error("Could not retrieve account data.", commException);
            return commException;
        }
    }
}
