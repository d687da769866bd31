// For MacroController, FacadeDB.EF: the object context of the OpusBModel entities. Its metadata names
// res://*/DA.EF.OpusModel.* (LoginInfo.ConnectionStringEF); that model stands in no other file, so creating the
// context ends with EF's own metadata error.
namespace OPUS.BusinessLogic.DA.EF
{
    using System.Data.Objects;
    using System.Data.EntityClient;

    public partial class Entities : ObjectContext
    {
        public Entities(string connectionString) : base(connectionString, "Entities")
        {
            this.ContextOptions.LazyLoadingEnabled = true;
        }

        public Entities(EntityConnection connection) : base(connection, "Entities")
        {
            this.ContextOptions.LazyLoadingEnabled = true;
        }

        public ObjectSet<TreatmentMakro> TreatmentMakro
        {
            get
            {
                if ((_TreatmentMakro == null))
                {
                    _TreatmentMakro = base.CreateObjectSet<TreatmentMakro>("TreatmentMakro");
                }
                return _TreatmentMakro;
            }
        }
        private ObjectSet<TreatmentMakro> _TreatmentMakro;

        public ObjectSet<User> User
        {
            get
            {
                if ((_User == null))
                {
                    _User = base.CreateObjectSet<User>("User");
                }
                return _User;
            }
        }
        private ObjectSet<User> _User;
    }
}
