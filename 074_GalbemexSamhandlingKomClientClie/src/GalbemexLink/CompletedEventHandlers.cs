// The completion delegates of the generated ASMX client RemoteServer (its events name them; the generated file that held them is absent).
namespace Galbemex.Samhandling.KomClient.ClientCore.GalbemexLink {

    public delegate void ListMessagesCompletedEventHandler(object sender, ListMessagesCompletedEventArgs e);

    public delegate void GetMessageCompletedEventHandler(object sender, GetMessageCompletedEventArgs e);

    public delegate void AcceptMessageCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    public delegate void SendMessageCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    public delegate void RejectMessageCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);

    public delegate void GetServerVersionCompletedEventHandler(object sender, GetServerVersionCompletedEventArgs e);
}
