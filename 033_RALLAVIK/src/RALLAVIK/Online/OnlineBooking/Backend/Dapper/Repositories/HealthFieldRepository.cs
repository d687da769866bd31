/*
 * Reads and writes HealthField rows through the shared _context with hand-written SQL, with column
 * aliases such as GenCave as IsCave giving the names that come back. Custom fields (IsStandard=0)
 * move between an in-use state with ascending Priority values and a not-in-use state where
 * Priority is reset to 0. Standard fields are excluded from both moves by their WHERE clauses.
 */
using System.Collections.Generic;
using System.Linq;
using Rallavik.Online.OnlineBooking.Model.Health;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class HealthFieldRepository : RepositoryBase<HealthField, int>, IHealthFieldRepository
    {
        private const string _selectQuery = @"
            SELECT 
                HealthFieldID as Id,
                FieldName as Name,
                Priority,
                GenCave as IsCave,
                Code,
                IsStandard,
                InUse,
                CreationDate,
                CS_FieldName,
                HealthFieldType as Type
            FROM HealthField
        ";

        private const string _insertQuery = @"
            INSERT HealthField (Priority, FieldName, GenCave, Code ,IsStandard , HealthFieldType , InUse , CreationDate)
            VALUES(@Priority, @Name, @IsCave, @Code, @IsStandard, @Type, @InUse, @CreationDate);

            SELECT CAST(SCOPE_IDENTITY() as int)
        ";

        public HealthFieldRepository(IDbContext context) : base(context)
        {
        }

        public override void Add(HealthField healthField)
        {
            // The batch inserts the row and then selects SCOPE_IDENTITY() cast to int, so the
            // single value returned is the new identity; First() takes it and writes it back into
            // healthField.Id.
            healthField.Id = _context.Query<int>(_insertQuery, healthField).First();
        }

        public void UpdateCave(IEnumerable<HealthField> healthFields)
        {
            const string @sql = @"UPDATE HealthField SET GenCave = @IsCave WHERE HealthFieldID = @Id";

            _context.Execute(@sql, healthFields);
        }

        public override IEnumerable<HealthField> GetAll()
        {
            return _context.Query<HealthField>(_selectQuery);
        }

        public IEnumerable<HealthField> GetAllCustomHealthFieldsByType(HealthFieldType type)
        {
            // _selectQuery ends without a WHERE clause, so appending one here filters the whole
            // select, and the type is bound as a parameter rather than written into the text.
            var sql = $"{_selectQuery}  WHERE IsStandard=0 AND HealthFieldType=@Type";
            return _context.Query<HealthField>(sql, new { Type = type });
        }

        public int Count(string name)
        {
            const string @sql = @"SELECT count(*) FROM HealthField WHERE FieldName = @Name";

            // The count is an exact equality match on FieldName and comes back as one row, so it
            // is 0 when no field has that name.
            return _context.Query<int>(@sql, new {Name = name}).First();
        }

        public void MoveHealthFieldsToNotInUse(IEnumerable<int> healthFieldIds)
        {
            // Only custom fields that are currently in use are changed; an id that is standard,
            // already out of use or absent updates no row.
            var sql = @"UPDATE HealthField SET InUse=0, Priority=0 WHERE IsStandard=0 AND InUse=1 AND HealthFieldID=@Id";
            _context.Execute(sql, healthFieldIds.Select(healthFieldId => new {Id = healthFieldId}));
        }

        public void MoveHealthFieldsInUse(IEnumerable<int> healthFieldIds, int priority)
        {
            const string sql = @"UPDATE HealthField SET InUse=1, Priority=@Priority WHERE IsStandard=0 AND InUse=0 AND HealthFieldID=@Id";
            // priority is captured by the lambda and pre-incremented once per element as the
            // sequence is enumerated, so the first id gets priority+1. With priority 5 and ids 7
            // and 9, they get 6 and 7. An id that the WHERE skips still uses up a number.
            _context.Execute(sql, healthFieldIds.Select(healthFieldId => new { Id = healthFieldId, Priority = ++priority }));
        }
    }
}
