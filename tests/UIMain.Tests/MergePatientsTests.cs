using System.Reflection;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class MergePatientsTests
    {
        private static bool IsGroupingColumn(string score, string column)
        {
            MethodInfo m = typeof(ctrlWizard1PatientList).GetMethod("IsGroupingColumn", BindingFlags.NonPublic | BindingFlags.Static);
            return (bool)m.Invoke(null, new object[] { score, column });
        }

        // The score of a suggested duplicate group tells which columns the match was made on (and are marked in the
        // list): High all, High-SSN only the personal number, Medium all but the personal number, Low only the names.
        [Theory]
        [InlineData("High", "PersonalNo", true)]
        [InlineData("High", "BirthDate", true)]
        [InlineData("High-SSN", "PersonalNo", true)]
        [InlineData("High-SSN", "LastName", false)]
        [InlineData("Medium", "BirthDate", true)]
        [InlineData("Medium", "PersonalNo", false)]
        [InlineData("Low", "FirstName", true)]
        [InlineData("Low", "BirthDate", false)]
        [InlineData(null, "FirstName", false)]
        public void AScoreMarksTheColumnsItsMatchWasMadeOn(string score, string column, bool marked)
        {
            Assert.Equal(marked, IsGroupingColumn(score, column));
        }
    }
}
