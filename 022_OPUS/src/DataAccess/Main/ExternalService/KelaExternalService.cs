/*
 * External service type marked with the Interfacer attribute, exposing a method that takes data
 * for sending.
 */
using OPUS.BusinessLogic.Attributes;
using OPUS.BusinessLogic.Interfaces;
using System;

namespace OPUS.DataAccess.Main.ExternalService
{
    [Interfacer]
    public class KelaExternalService : ExternalService
    {
        public void SendToKela(string data)
        {
        }

        public override string Name
        {
            get { throw new NotImplementedException(); }
        }


    }
}
