using OPUS.BusinessLogic.Helpers;
using OPUS.Data.Main;
using Xunit;

namespace OPUS.Global.Tests
{
    public class SessionRequestTests
    {
        // 022's business layer asks the session through the message broker (OpusInformation, as the pay terminals of this
        // computer, the settings' owners and the journal lines' user do): the session answers with its active ids.
        [Fact]
        public void TheBusinessLayerGetsTheActiveComputerAndUser()
        {
            OpusGlobal session = OpusGlobal.Instance();
            Computer computer = session.ActiveComputer;
            User user = session.ActiveUser;
            try
            {
                session.ActiveComputer = new Computer { ComputerID = 5 };
                session.ActiveUser = new User { UserID = 7 };

                Assert.Equal(5, OpusInformation.ActiveComputer_ComputerID);
                Assert.Equal(7, OpusInformation.ActiveUser_UserID);
            }
            finally
            {
                session.ActiveComputer = computer;
                session.ActiveUser = user;
            }
        }
    }
}
