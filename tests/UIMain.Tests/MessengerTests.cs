using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Runtime.Serialization;
using System.Runtime.Serialization.Formatters.Soap;
using System.Threading;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class MessengerTests
    {
        // A user logging on to the messenger server shows in the messenger's user list and logging off leaves it: the
        // messenger (Tools > OPUS Messenger) connects to the server its settings name (a listener here), and its
        // communication's receive loop raises LogOnMessage for a LOGON and LogOffMessage for a LOGOFF.
        [Fact]
        public void AUserLoggingOnAndOffShowsInTheUserList()
        {
            const BindingFlags members = BindingFlags.Instance | BindingFlags.NonPublic;
            // The logged-in employee (the login sets it; its handler's constructor asks the server for the rights).
            var employee = (EmployeeHandler)FormatterServices.GetUninitializedObject(typeof(EmployeeHandler));
            employee.Data = new Employee();
            OpusGlobal.Instance().ActiveEmployeeHandler = employee;
            var server = new TcpListener(IPAddress.Loopback, 8500);
            server.Start();
            try
            {
                using (var messenger = new Messenger())
                using (TcpClient client = server.AcceptTcpClient())
                {
                    var communication = (Communication)typeof(Messenger).GetField("communication", members).GetValue(messenger);
                    try
                    {
                        var users = (CheckedListBox)typeof(Messenger).GetField("_chkUser", members).GetValue(messenger);
                        var logOn = (MessengerEventHandler)typeof(Communication).GetField("LogOnMessage", members).GetValue(communication);
                        var logOff = (MessengerEventHandler)typeof(Communication).GetField("LogOffMessage", members).GetValue(communication);
                        var user = new OpusMessengerObject(7, ParticipantType.User, "AB", MessageType.LOGON);
                        if (logOn != null)
                            logOn(communication, new MessageArgs(user));
                        Assert.Contains(user, users.Items.Cast<object>());
                        if (logOff != null)
                            logOff(communication, new MessageArgs(new OpusMessengerObject(7, ParticipantType.User, "", MessageType.LOGOFF)));
                        Assert.Empty(users.Items);
                    }
                    finally
                    {
                        // the server's CLIENTEND ends the receive loop
                        new SoapFormatter().Serialize(client.GetStream(), new OpusMessengerObject(0, ParticipantType.User, "", MessageType.CLIENTEND));
                        client.Close();
                        ((Thread)typeof(Communication).GetField("receiveThread", members).GetValue(communication)).Join(10000);
                    }
                }
            }
            finally
            {
                server.Stop();
                OpusGlobal.Instance().ActiveEmployeeHandler = null;
            }
        }
    }
}
