/*
 * Holds a static change event for communication templates. Each new controller posts a message to
 * the broker so that a template data provider can be attached to it.
 */
using System;
using OPUS.BusinessLogic.Interfaces;
using OPUS.BusinessLogic.Coordinators;
using OPUS.BusinessLogic.EventArg;

namespace OPUS.BusinessLogic.Controllers
{
    public class CommunicationTemplateController
    {

        public static event TemplateChangedEventHandler Changed;

        /// <summary>
        /// Raises Changed with a null sender and does nothing when no handler is subscribed.
        /// </summary>
        public static void OnChanged(EventArgs e)
        {
            if (Changed != null)
                Changed(null, e);
        }

        
        /// <summary>
        /// Default constructor
        /// </summary>
        public CommunicationTemplateController()
        {
            MessageBroker.Instance().PostMessage(this, new AttachCommunicationTemplateProviderEventArgs());
        }

        /// <summary>
        /// Provider used for data access
        /// </summary>
        public ICommunicationTemplateProvider CommunicationProvider { get; set; }

    }
}
