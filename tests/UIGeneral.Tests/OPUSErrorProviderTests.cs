using System.Windows.Forms;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class OPUSErrorProviderTests
    {
        // The screens save only when ErrorProvider.Validate() passes: an optional field emptied after
        // a size error passes again, and a field given only a type and a maximum is validated too.
        [Fact]
        public void Validate_ClearedOptionalFieldPasses_AndUnsetEntriesTakeTheGetterDefaults()
        {
            var provider = new OPUSErrorProvider();
            var optional = new TextBox();
            provider.SetFieldType(optional, FieldType.String);
            provider.SetAllowEmpty(optional, true);
            provider.SetMinSize(optional, 0);
            provider.SetMaxSize(optional, 3);
            var code = new TextBox();
            provider.SetFieldType(code, FieldType.String);
            provider.SetMaxSize(code, 3);
            code.Text = "ab";

            optional.Text = "abcdef";
            Assert.False(provider.Validate());

            optional.Text = "";
            Assert.True(provider.Validate());
            Assert.False(provider.HasErrors());
        }
    }
}
