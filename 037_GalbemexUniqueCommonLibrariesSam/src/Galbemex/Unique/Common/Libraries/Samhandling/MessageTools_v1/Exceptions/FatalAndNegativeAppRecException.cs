/*
 * A fatal message-handling exception that also carries a receipt error, resolved from the given
 * code in code list 8221 by the MessageCode singleton when the exception is constructed.
 */
using System.Runtime.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Kith.XmlClasses;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.MessageCodes;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions
{
	public class FatalAndNegativeAppRecException : FatalMessageHandlingException
	{
        private readonly CV _appRecError;

		public FatalAndNegativeAppRecException(string errorMessage, string appRecCode)
			: base(errorMessage)
		{
		    // An unknown code makes this lookup, and therefore the constructor itself, throw; a
		    // null code yields a null AppRecError.
		    _appRecError = MessageCode.Instance.GetCV(MessageCode.KithCode.code_8221_FeilmeldingerForApplikasjonskvittering, appRecCode);
		}

	    public FatalAndNegativeAppRecException(SerializationInfo information, StreamingContext context, string appRecCode) : base(information, context)
	    {
            _appRecError = MessageCode.Instance.GetCV(MessageCode.KithCode.code_8221_FeilmeldingerForApplikasjonskvittering, appRecCode);
        }

		public CV AppRecError
        {
            get{return _appRecError;}
        }
	}
}
