using System.Linq;
using OPUS.BusinessLogic.Migrated.OPUS.DataAccess.Main;
using OPUS.Data.Main;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class SearchUITests
    {
        // The patient search: each filled box a prefix match, the number whole; phone and previous last name go to
        // their own groups of the patient query, and the guardian box widens name and address to the guardians.
        [Fact]
        public void PatientCriteriaBecomeTheWhereClauseOfThePatientQuery()
        {
            Conditions conditions = SearchUI.BuildConditions(ActorType.Patient, "1234", "", "Ber", "", "555", "", "", "Hans", "", true);
            string sql = new PatientQueryBuilder().CreateQuery(conditions, SearchUI.BuildOrderBy(ActorType.Patient), -1, -1);
            var parameters = new PatientQueryBuilder().GetParameters(conditions).ToDictionary(p => p.ParameterName, p => p.Value);

            Assert.Contains("ISNULL(C.CustomerNo, '')  = @CCustomerNo", sql);
            Assert.Contains("ISNULL(G1.LastName, '')  LIKE @CLastName", sql);
            Assert.Contains("ISNULL(C.[Work], '')  LIKE @CDisplayedNumber", sql);
            Assert.Contains("C.ActorID IN (SELECT CP.Actor_ID FROM PreLastName AS CP WHERE", sql);
            Assert.Contains("ORDER BY", sql);
            Assert.Equal("1234", parameters["@CCustomerNo"]);
            Assert.Equal("Ber%", parameters["@CLastName"]);
            Assert.Equal("Hans%", parameters["@CPLastName"]);
        }

        // A number that is no number, and empty boxes, make no condition.
        [Fact]
        public void EmptyBoxesAndAWordAsNumberMakeNoCondition()
        {
            Assert.Equal(0, SearchUI.BuildConditions(ActorType.Patient, "abc", "", " ", "", "", "", "", "", "", false).Count);
        }

        // The duplicate check of a card: the SSN decides (and bars Continue), otherwise both names are needed, and
        // the actor being saved is never its own duplicate.
        [Fact]
        public void DuplicateCheckLeavesTheSavedActorOut()
        {
            bool ssnSearch;
            Conditions bySsn = SearchUI.BuildDuplicateConditions(ActorType.Patient, 17, "", "Ola", "Nordmann", "24.12.1985 12345", out ssnSearch);
            Assert.True(ssnSearch);
            Assert.Equal(new[] { "DisplayedPersonalNo", "ActorID" }, bySsn.Cast<Condition>().Select(c => c.Field).ToArray());
            Assert.Equal("C.ActorID <> @CActorID", bySsn[1].GetParametrizedCondition().Replace("ISNULL(", "").Replace(", '') ", "").Trim());

            Assert.Equal(0, SearchUI.BuildDuplicateConditions(ActorType.Patient, 17, "", "", "Nordmann", "", out ssnSearch).Count);
            Assert.False(ssnSearch);
        }
    }
}
