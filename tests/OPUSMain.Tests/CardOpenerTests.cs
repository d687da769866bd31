using System.Reflection;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class CardOpenerTests
    {
        // The main window's card opener opens a customer's card (032 CustomerUI) with the card type of the actor
        // type's name; the social insurance fund's own customers, made active by the FK registration-card menus, get
        // its SocialInsurance card.
        [Theory]
        [InlineData(ActorType.DentistCustomer, CustomerUI.efrmCustomerType.DentistCustomer)]
        [InlineData(ActorType.County, CustomerUI.efrmCustomerType.County)]
        [InlineData(ActorType.CommunicationParty, CustomerUI.efrmCustomerType.CommunicationParty)]
        [InlineData(ActorType.SocialInsuranceOffice, CustomerUI.efrmCustomerType.SocialInsuranceOffice)]
        [InlineData(ActorType.DentalHygienistCustomer, CustomerUI.efrmCustomerType.DentalHygienistCustomer)]
        [InlineData(ActorType.Customer65Plus, CustomerUI.efrmCustomerType.SocialInsurance)]
        [InlineData(ActorType.FK65ActorID, CustomerUI.efrmCustomerType.SocialInsurance)]
        public void ACustomerOpensTheCardTypeOfItsActorType(ActorType actorType, CustomerUI.efrmCustomerType card)
        {
            MethodInfo cardType = typeof(frmOPUS).GetMethod("CustomerCardType", BindingFlags.NonPublic | BindingFlags.Static);
            Assert.Equal(card, cardType.Invoke(null, new object[] { actorType }));
        }
    }
}
