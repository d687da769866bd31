using OPUS.BusinessLogic.Enums;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class DimensionRowTests
    {
        // A business's accounting dimension: turning a row off clears its connection (None) and its name, and hides the button.
        [Fact]
        public void Turning_a_dimension_off_clears_its_connection_and_name()
        {
            var row = new DimensionRow(2, DimensionConnectionType.CostCenter) { NameInAccountingSystem = "Kst" };
            Assert.True(row.IsButtonShown && row.IsComboActive);
            row.Active = false;
            Assert.Equal((int)DimensionConnectionType.None, row.ConnectedType);
            Assert.Equal("", row.NameInAccountingSystem);
            Assert.False(row.IsButtonShown || row.IsComboActive);
        }
    }
}
