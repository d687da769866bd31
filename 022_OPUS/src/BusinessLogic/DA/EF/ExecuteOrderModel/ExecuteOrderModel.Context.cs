namespace OPUS.BusinessLogic.DA.EF.ExecuteOrderModel
{
    using System.Data.Objects;
    using System.Data.EntityClient;
    
    
    #region Contexts
    
    /// <summary>
    /// No Metadata Documentation available.
    /// </summary>
    public partial class Entities : ObjectContext
    {
        #region Constructors
    
        /// <summary>
        /// Initializes a new Entities object using the connection string found in the 'Entities' section of the application configuration file.
        /// </summary>
        public Entities() : base("name=Entities", "Entities")
        {
            // Lazy loading is switched on in every constructor, so reading a navigation property
            // on an attached entity can issue a database query; removing this line in one
            // constructor only would make the contexts behave differently depending on how they
            // were built.
            this.ContextOptions.LazyLoadingEnabled = true;
            // Called last so that a partial implementation sees the context with its options
            // already set.
            OnContextCreated();
        }
    
        /// <summary>
        /// Initialize a new Entities object.
        /// </summary>
        public Entities(string connectionString) : base(connectionString, "Entities")
        {
            // The connection string passed in must carry entity metadata, since the container name
            // "Entities" is resolved against it.
            this.ContextOptions.LazyLoadingEnabled = true;
            OnContextCreated();
        }
    
        /// <summary>
        /// Initialize a new Entities object.
        /// </summary>
        public Entities(EntityConnection connection) : base(connection, "Entities")
        {
            // The supplied connection is used as given; the context option is still set here so
            // all three constructors agree.
            this.ContextOptions.LazyLoadingEnabled = true;
            OnContextCreated();
        }
        #endregion
    
        #region Partial Methods
    
        /// <summary>
        /// Optional hook; if no partial implementation exists, the calls in the constructors are
        /// removed at compile time.
        /// </summary>
        partial void OnContextCreated();
    
        #endregion
    
        #region ObjectSet Properties
    
        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<BaseBookingObject> BaseBookingObjects
        {
            get
            {
                // Each entity set is created on first access and then cached, so every call on
                // this context returns the same ObjectSet instance; the same holds for the other
                // set properties below.
                if ((_BaseBookingObjects == null))
                {
                    _BaseBookingObjects = base.CreateObjectSet<BaseBookingObject>("BaseBookingObjects");
                }
                return _BaseBookingObjects;
            }
        }
        private ObjectSet<BaseBookingObject> _BaseBookingObjects;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<ExecuteOrder> ExecuteOrders
        {
            get
            {
                if ((_ExecuteOrders == null))
                {
                    _ExecuteOrders = base.CreateObjectSet<ExecuteOrder>("ExecuteOrders");
                }
                return _ExecuteOrders;
            }
        }
        private ObjectSet<ExecuteOrder> _ExecuteOrders;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<GhostBookingObject> GhostBookingObjects
        {
            get
            {
                if ((_GhostBookingObjects == null))
                {
                    _GhostBookingObjects = base.CreateObjectSet<GhostBookingObject>("GhostBookingObjects");
                }
                return _GhostBookingObjects;
            }
        }
        private ObjectSet<GhostBookingObject> _GhostBookingObjects;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<Journal> Journals
        {
            get
            {
                if ((_Journals == null))
                {
                    _Journals = base.CreateObjectSet<Journal>("Journals");
                }
                return _Journals;
            }
        }
        private ObjectSet<Journal> _Journals;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<lnkBookingTreatment> lnkBookingTreatments
        {
            get
            {
                if ((_lnkBookingTreatments == null))
                {
                    _lnkBookingTreatments = base.CreateObjectSet<lnkBookingTreatment>("lnkBookingTreatments");
                }
                return _lnkBookingTreatments;
            }
        }
        private ObjectSet<lnkBookingTreatment> _lnkBookingTreatments;

        /// <summary>
        /// No Metadata Documentation available.
        /// </summary>
        public ObjectSet<Treatment> Treatment
        {
            get
            {
                if ((_Treatment == null))
                {
                    // The entity set name here is singular, "Treatment", unlike the other sets;
                    // the string must match the container's set name exactly, or creating the set
                    // fails.
                    _Treatment = base.CreateObjectSet<Treatment>("Treatment");
                }
                return _Treatment;
            }
        }
        private ObjectSet<Treatment> _Treatment;

        #endregion
        #region AddTo Methods
    
        /// <summary>
        /// Deprecated Method for adding a new object to the BaseBookingObjects EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToBaseBookingObjects(BaseBookingObject baseBookingObject)
        {
            // AddObject marks the entity as Added in this context; nothing is written until
            // SaveChanges is called.
            base.AddObject("BaseBookingObjects", baseBookingObject);
        }
    
        /// <summary>
        /// Deprecated Method for adding a new object to the ExecuteOrders EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToExecuteOrders(ExecuteOrder executeOrder)
        {
            base.AddObject("ExecuteOrders", executeOrder);
        }
    
        /// <summary>
        /// Deprecated Method for adding a new object to the GhostBookingObjects EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToGhostBookingObjects(GhostBookingObject ghostBookingObject)
        {
            base.AddObject("GhostBookingObjects", ghostBookingObject);
        }
    
        /// <summary>
        /// Deprecated Method for adding a new object to the Journals EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToJournals(Journal journal)
        {
            base.AddObject("Journals", journal);
        }
    
        /// <summary>
        /// Deprecated Method for adding a new object to the lnkBookingTreatments EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddTolnkBookingTreatments(lnkBookingTreatment lnkBookingTreatment)
        {
            base.AddObject("lnkBookingTreatments", lnkBookingTreatment);
        }
    
        /// <summary>
        /// Deprecated Method for adding a new object to the Treatment EntitySet. Consider using the .Add method of the associated ObjectSet&lt;T&gt; property instead.
        /// </summary>
        public void AddToTreatment(Treatment treatment)
        {
            // Uses the same singular set name as the Treatment property; the two strings must stay
            // in step.
            base.AddObject("Treatment", treatment);
        }

        #endregion
    }

    #endregion

    
}
