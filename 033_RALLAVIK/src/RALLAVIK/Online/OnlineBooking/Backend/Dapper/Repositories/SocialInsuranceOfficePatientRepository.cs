/*
 * Persists SocialInsuranceOfficePatient records by passing each CRUD call straight to the matching
 * generic method of the ORM context.
 */
using Rallavik.Online.OnlineBooking.Backend.Entities.Orm;
using Rallavik.Online.OnlineBooking.Model;

namespace Rallavik.Online.OnlineBooking.Backend.Dapper.Repositories
{
    public class SocialInsuranceOfficePatientRepository : ORMRepositoryBase<SocialInsuranceOfficePatient, int>, 
        ISocialInsuranceOfficePatientRepository
    {
        public SocialInsuranceOfficePatientRepository(IORMDbContext context) : base(context)
        {
        }

        /// <summary>
        /// Returns the int key produced by the context's Insert.
        /// </summary>
        public override int Add(SocialInsuranceOfficePatient entity)
        {
            return _context.Insert<SocialInsuranceOfficePatient, int>(entity);
        }

        public override void Delete(SocialInsuranceOfficePatient entity)
        {
            _context.Delete<SocialInsuranceOfficePatient>(entity);
        }

        public override SocialInsuranceOfficePatient FindById(int id)
        {
            return _context.Get<SocialInsuranceOfficePatient, int>(id);
        }

        /// <summary>
        /// This override adds nothing; the base implementation is called unchanged.
        /// </summary>
        public override SocialInsuranceOfficePatient FindByIdStrict(int id)
        {
            return base.FindByIdStrict(id);
        }

        public override void Update(SocialInsuranceOfficePatient entity)
        {
            _context.Update<SocialInsuranceOfficePatient>(entity);
        }
    }
}
