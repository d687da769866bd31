/*
 * Declares both reading and writing of one message. Get members return header, sender, receiver,
 * regarding and body fields through out parameters, and Set members take the same fields as
 * arguments. TargetRoot, TargetBody and TargetUser return void, TargetRegarding returns bool, and
 * StepOut is declared beside them.
 */
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Common.Interfaces;
using System;

namespace Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Messages.Medaxess.Interfaces
{
    public interface IMedaxessHandler : ICompleteMessage
    {
		void StepOut();

        void TargetRoot();
        void TargetBody();
        void TargetUser();
        bool TargetRegarding();

		void GetMessageId( out string message_id );
		void GetHeader( out string senttime, out string sentdate);
		/// <summary>
		/// This overload returns the header time as a nullable DateTime instead of separate time
		/// and date strings.
		/// </summary>
		void GetHeader( out DateTime? timestamp );
        /// <summary>
        /// dob travels as a string rather than a DateTime in every sender, receiver, regarding and
        /// body member.
        /// </summary>
        void GetSender( out string id, out string lastname, out string firstname, out string cellphone, out string dob, out string role);
        void GetReceiver( out string id, out string lastname, out string firstname, out string cellphone, out string dob, out string role);
        void GetRegarding( out string lastname, out string firstname, out string dob, out string role);
        void GetBodyType(out string typeid, out string type);
		void GetUserRequestBody( out string firstname, out string lastname, out string cellphone, out string phone, out string email, out string address, out string zip, out string dob, out string role);
		void GetUserRequestReplyBody( out string id, out string firstname, out string lastname, out string dob, out string role);
        void GetMessageRequestBody( out string subject, out string message);

		void SetMessageId( string message_id );
		void SetHeader( string senttime, string sentdate);
		/// <summary>
		/// Takes a non-nullable DateTime, while the matching getter can yield null.
		/// </summary>
		void SetHeader( DateTime timestamp );
        void SetSender( string id, string lastname, string firstname, string cellphone, string dob, string role);
        void SetReceiver( string id, string lastname, string firstname, string cellphone, string dob, string role);
        void SetRegarding( string lastname, string firstname, string dob, string role);
        void SetBodyType(string typeid, string type);
		void SetUserRequestBody( string firstname, string lastname, string cellphone, string phone, string email, string address, string zip, string dob, string role);
		void SetUserRequestReplyBody( string id, string firstname, string lastname, string dob, string role);
        void SetMessageRequestBody( string subject, string message);
        void SetSmsRequestBody(string cellphone, string message, string smssender);
    }
}
