/*
 * Maps SocialInsuranceOfficePatient onto the SeFKPatientActor table for Dommel, where most column
 * names differ from the property names, so reads and writes through this entity depend on each
 * pair below matching the table.
 */
using System.ComponentModel.DataAnnotations.Schema;
using Dapper.FluentMap.Dommel.Mapping;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Mappings
{
    public class SocialInsuranceOfficePatientMap : DommelEntityMap<SocialInsuranceOfficePatient>
    {
        public SocialInsuranceOfficePatientMap()
        {
            ToTable("SeFKPatientActor");
            // The key is not generated by the database, so the caller must set Id before an
            // insert.
            Map(x => x.Id).ToColumn("PatientActorID")
                .IsKey()
                .SetGeneratedOption(DatabaseGeneratedOption.None);
            Map(x => x.LastCheckedDate).ToColumn("LastCheckedDate");
            Map(x => x.HighCostStartDate).ToColumn("HighCostStartDate");
            Map(x => x.HighCostEndDate).ToColumn("HighCostEndDate");
            Map(x => x.HighCostAmount).ToColumn("HighCostAmount");
            Map(x => x.LastTreatmentDate).ToColumn("LastTreatmentDate");
            // Three renamed columns: IsEligible reads EligibilityStatus, IsRegistered reads
            // FKRegistered and Registration reads FKCommentary.
            Map(x => x.IsEligible).ToColumn("EligibilityStatus");
            Map(x => x.IsRegistered).ToColumn("FKRegistered");
            Map(x => x.Registration).ToColumn("FKCommentary");
            // The ATB1 group maps to the columns ending in 1, and the ATB2 group below to those
            // ending in 2.
            Map(x => x.ATB1StartDate).ToColumn("StartDate1");
            Map(x => x.ATB1EndDate).ToColumn("EndDate1");
            Map(x => x.ATB1IsUsed).ToColumn("Used1");
            Map(x => x.ATB1Amount).ToColumn("Amount1");
            Map(x => x.ATB2StartDate).ToColumn("StartDate2");
            Map(x => x.ATB2EndDate).ToColumn("EndDate2");
            Map(x => x.ATB2IsUsed).ToColumn("Used2");
            Map(x => x.ATB2Amount).ToColumn("Amount2");
            Map(x => x.STBValidFrom).ToColumn("STBValidFrom");
            Map(x => x.STBValidTo).ToColumn("STBValidTo");
            Map(x => x.PatientSTBId).ToColumn("PatientSTBId");
            Map(x => x.STBAmount).ToColumn("STBAmountAvailable");
            Map(x => x.RecordMessageStartTreatment).ToColumn("RecordMessageStartTreatment");
            Map(x => x.RecordMessageHighCost).ToColumn("RecordMessageHighCost");
        }
    }
}
