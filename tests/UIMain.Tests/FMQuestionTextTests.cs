using System;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Main.Helper;
using Xunit;

namespace UIMain.Tests
{
    public class FMQuestionTextTests
    {
        // The dialogue's question text holds the SFM caution ("Cave") and prescription ("Lib") sections side by side:
        // updating the caution section replaces only its content; the text around it and the Lib section stay.
        [Fact]
        public void UpdatingTheCautionSectionKeepsThePrescriptionSection()
        {
            var helper = new SFMUpdateQuestionHelper();
            string nl = Environment.NewLine;
            string saved = helper.AddInfoToText("Question", "old allergy", FMInfo.Cave);
            saved = helper.AddInfoToText(saved, "Ibux 400", FMInfo.Prescription);

            string updated = helper.ReplaceSavedText(saved, " penicillin ", FMInfo.Cave);

            Assert.Equal("Question" + nl + "Cave fra SFM start:" + nl + "penicillin" + nl + "Cave fra SFM slutt." + nl
                + "Lib fra SFM start:" + nl + "Ibux 400" + nl + "Lib fra SFM slutt.", updated);
            Assert.Equal(nl + "Ibux 400" + nl, helper.GetSavedText(updated, FMInfo.Prescription));
        }
    }
}
