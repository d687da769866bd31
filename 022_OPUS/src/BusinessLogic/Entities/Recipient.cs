/*
 * Wraps a recipient's identifier, actor, name, blocked flag and error text for data binding. Every
 * property setter raises PropertyChanged and sets HasChanges, and AcceptChanges clears that flag,
 * so a caller can tell whether anything was assigned since the last accept.
 */
using OPUS.BusinessLogic.Attributes;
using System.ComponentModel;

namespace OPUS.BusinessLogic.Entities
{
    [InformationHolder]
    public class Recipient : INotifyPropertyChanged
    {
        private string recipientID;
        public string RecipientID
        {
            get { return recipientID; }
            set { recipientID = value; OnPropertyChanged("RecipientID"); }
        }

        private int actorID;
        public int ActorID
        {
            get { return actorID; }
            set { actorID = value; OnPropertyChanged("ActorID"); }
        }
        
        private string displayedName;
        public string DisplayedName
        {
            get { return displayedName; }
            set { displayedName = value; OnPropertyChanged("DisplayedName"); }
        }

        private bool _blocked;
        public bool Blocked
        {
            get { return _blocked; }
            set { _blocked = value; OnPropertyChanged("Blocked"); }
        }

        private string errorText;
        public string ErrorText
        {
            get { return errorText; }
            set { errorText = value; OnPropertyChanged("ErrorText"); }
        }

        public bool HasChanges { get; private set; }

        public event System.ComponentModel.PropertyChangedEventHandler PropertyChanged;

        /// <summary>
        /// Assigning through the setters marks the object as changed, so AcceptChanges must stay
        /// last for a new recipient to start with HasChanges false.
        /// </summary>
        public Recipient(string recipientID, bool blocked = false)
        {
            RecipientID = recipientID;
            Blocked = blocked;
            AcceptChanges();
        }

        /// <summary>
        /// Throws a NullReferenceException when RecipientID is null.
        /// </summary>
        public override string ToString()
        {
            return RecipientID.ToString();
        }

        /// <summary>
        /// Handlers run before HasChanges is set, so a handler that reads it still sees the
        /// previous value. The setters do not compare old and new values, so assigning an equal
        /// value also raises the event and marks the object as changed.
        /// </summary>
        private void OnPropertyChanged(string propertyName)
        {
            if (PropertyChanged != null)
                PropertyChanged(this, new System.ComponentModel.PropertyChangedEventArgs(propertyName));
            HasChanges = true;
        }

        public void AcceptChanges()
        {
            HasChanges = false;
        }

    }
}
