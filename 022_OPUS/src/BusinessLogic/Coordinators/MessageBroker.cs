// The broker through which the controllers and screens talk. Subscribers (ISubscriber) register with AddSubscriber;
// PostMessage hands the message to every subscriber's OnMessagePosted, on the posting thread, in the order they
// registered.
using System;
using System.Collections.Generic;
using OPUS.BusinessLogic.Interfaces;

namespace OPUS.BusinessLogic.Coordinators
{
    public class MessageBroker
    {
        private static readonly object _lock = new object();
        private static MessageBroker _instance;
        private readonly List<ISubscriber> _subscribers = new List<ISubscriber>();

        protected MessageBroker()
        {
        }

        public static MessageBroker Instance()
        {
            lock (_lock)
            {
                if (_instance == null)
                    _instance = new MessageBroker();
                return _instance;
            }
        }

        public void AddSubscriber(ISubscriber subscriber)
        {
            if (subscriber == null)
                return;
            lock (_subscribers)
            {
                if (!_subscribers.Contains(subscriber))
                    _subscribers.Add(subscriber);
            }
        }

        public void RemoveSubscriber(ISubscriber subscriber)
        {
            lock (_subscribers)
            {
                _subscribers.Remove(subscriber);
            }
        }

        public void PostMessage(object sender, EventArgs e)
        {
            PostMessage(sender, e, MessageQueues.Default);
        }

        /// <summary>
        /// The queue names the channel the caller posts on; every subscriber receives the message.
        /// </summary>
        public void PostMessage(object sender, EventArgs e, MessageQueues queue)
        {
            ISubscriber[] subscribers;
            lock (_subscribers)
            {
                subscribers = _subscribers.ToArray();
            }
            foreach (ISubscriber subscriber in subscribers)
            {
                subscriber.OnMessagePosted(sender, e);
            }
        }
    }
}
