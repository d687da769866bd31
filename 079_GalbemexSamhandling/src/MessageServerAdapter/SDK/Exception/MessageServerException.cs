using System;
using System.Runtime.Serialization;
using Galbemex.Unique.Common.Libraries.Samhandling.MessageTools_v1.Exceptions;

namespace Galbemex.Samhandling.MessageServerAdapter.SDK.Exception
{
    /// <summary>
    /// Denne klassen representerer en feil fra messageserveren (MS).
    /// </summary>


    [Serializable]
    public class MessageServerException : NotFatalMessageHandlingException
    {
        protected MessageServerException()
            :base("")
        {           
        }

        /// <summary>
        /// Restores the values as well, because every property below is kept in Exception.Data,
        /// which the base serialization carries with it.
        /// </summary>
        protected MessageServerException(SerializationInfo information, StreamingContext context)
            : base(information, context) { }

        /// <summary>
        /// Detail goes to the base as its message and is also stored below, so both agree once
        /// constructed.
        /// </summary>
        public MessageServerException(int _type, int _id, bool _userfault, string _error, string _detail)
            :base(_detail)
        {
            type = _type;
            id = _id;
            userfault = _userfault;
            error = _error;
            detail = _detail;
        }
        
        /// <summary>
        /// Overstyrer Exception-klassen sin Message-property, sånn at den returnerer detail-verdien som hentes fra messageserveren.
        /// </summary>
        public override string Message
        {
            // Reads detail on each call, so a later change to detail also changes Message.
            get { return detail; }
        }

        /// <summary>
        /// Type på feil fra messageserver.
        /// </summary>
        public int type
        {
            // Data holds values as objects, so each getter casts back to the type its setter
            // stored.
            get { return (int)Data["type"]; }
            set { Data["type"] = value; }
        }

        /// <summary>
        /// Feil ID fra messageserveren. Unik kode for hver feil.
        /// </summary>
        public int id
        {
            get { return (int)Data["id"]; }
            set { Data["id"] = value; }
        }
        
        /// <summary>
        /// Indikerer typen feil fra MS.
        /// Hvis værdien er true er det brukerfeil, og innholdet i error og details vises til brukeren.
        /// Hvis værdien er false, skal det logges informasjon om feilen, og detaljer skal ikke vises til brukeren.
        /// </summary>
        public bool userfault
        {
            get { return (bool)Data["userfault"]; }
            set { Data["userfault"] = value; }
        }

        /// <summary>
        /// Feilmelding fra messageserver.
        /// </summary>
        public string error
        {
            get { return (string)Data["error"]; }
            set { Data["error"] = value; }
        }

        /// <summary>
        /// Detaljer om feilen fra messageserver.
        /// </summary>
        public string detail
        {
            get { return (string)Data["detail"]; }
            set { Data["detail"] = value; }
        }
    }
}
