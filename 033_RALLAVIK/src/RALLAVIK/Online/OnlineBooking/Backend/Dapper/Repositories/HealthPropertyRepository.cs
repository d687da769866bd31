using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    /// <summary>
    /// Answers of health declarations (table HealthProp) and the empty answers a new declaration
    /// starts with.
    /// </summary>
    public class HealthPropertyRepository : RepositoryBase<HealthProperty, int>, IHealthPropertyRepository
    {
        public HealthPropertyRepository(IDbContext context) : base(context)
        {
        }

        /// <summary>
        /// One unanswered (false) property per health field in use, in the fields' order; a field
        /// the patient answered yes to in an earlier declaration is marked as an earlier condition.
        /// </summary>
        public IEnumerable<HealthProperty> GetPropertiesForNewDeclaration(int patientId)
        {
            const string sql = @"
SELECT 0 AS Id, 0 AS HealthId, hf.HealthFieldID AS HealthFieldId, CAST(0 AS bit) AS PropertyValue, hf.Code AS PropertyCode,
       CAST(CASE WHEN EXISTS (SELECT 1 FROM HealthProp hp JOIN Health h ON h.HealthID = hp.Health_ID
                               WHERE h.Patient_ID = @patientId AND hp.HealthField_ID = hf.HealthFieldID AND hp.PropValue = 1)
                 THEN 1 ELSE 0 END AS bit) AS IsEarlierCondition,
       hf.HealthFieldID AS Id, hf.FieldName AS Name, hf.Priority, hf.GenCave AS IsCave, hf.Code, hf.IsStandard, hf.InUse,
       hf.CreationDate, hf.HealthFieldType AS Type
  FROM HealthField hf
 WHERE hf.InUse = 1
 ORDER BY hf.Priority";

            return _context.Query<HealthProperty, HealthField, HealthProperty>(sql,
                (property, field) =>
                {
                    property.HealthField = field;
                    return property;
                }, new { patientId }, "Id").ToList();
        }
    }
}
