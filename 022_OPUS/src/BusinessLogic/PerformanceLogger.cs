/*
 * Times one feature measurement at a time and writes each event as a row to a PerformanceAudit
 * table through DatabaseFactory. A single instance, built by the static constructor, ignores every
 * call until Activate enables it and picks a client id that groups this run's rows. FeatureStarted
 * opens a measurement, LogPerformance adds intermediate points, Pause and Resume steer its
 * counter, and FeatureEnded closes it. Entries made before OnDatabaseConnectionEstablished are
 * queued and drained once the table exists; after that each entry is inserted on its own
 * background task.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Threading.Tasks;
using OPUS.BusinessLogic.DA;

namespace OPUS.BusinessLogic
{
    public class PerformanceLogger
    {
        private const string PerformanceTableName = "PerformanceAudit";
        private const string InsertEventQuery = @"INSERT INTO [dbo].[PerformanceAudit]
                      ([ClientId]
                      ,[EventId]
                      ,[SequenceNumber]
                      ,[FeatureName]
                      ,[MajorSubFeature]
                      ,[MinorSubFeature]
                      ,[RegisteredDate]
                      ,[CallSite]
                       ,ElapsedMs)
                VALUES
                      (@ClientId
                      ,@EventId
                      ,@SequenceNumber
                      ,@FeatureName
                      ,@MajorSubFeature
                      ,@MinorSubFeature
                      ,@RegisteredDate
                      ,@CallSite
                      ,@ElapsedMs)";

        private static readonly PerformanceLogger _instance;
        private bool _enabled;
        private Guid _clientId;
        /// <summary>
        /// Event id shared by all features and never reset, even by a second Activate. The first
        /// measurement gets 1, the second 2, and so on.
        /// </summary>
        private int _maximumEventId;
        /// <summary>
        /// Decides in EntryAdded between queueing and inserting at once. It is set only after the
        /// table has been ensured.
        /// </summary>
        private bool _connectionEstablished;

        static PerformanceLogger()
        {
            _instance = new PerformanceLogger();
        }

        private PerformanceLogger()
        {
        }

        /// <summary>
        /// Entries created before the connection is reported, kept in arrival order and drained by
        /// HandleQueuee.
        /// </summary>
        private Queue<PerformanceEntry> Entries = new Queue<PerformanceEntry>();
        /// <summary>
        /// The open measurement, if any. It holds at most one entry because FeatureStarted throws
        /// while one exists and FeatureEnded clears it.
        /// </summary>
        private readonly Dictionary<string, InvocationCounter> _featureEventIds = new Dictionary<string, InvocationCounter>();

        public static PerformanceLogger Instance
        {
            get { return _instance; }
        }

        public void Activate()
        {
            _clientId = Guid.NewGuid();
            _enabled = true;
        }

        /// <summary>
        /// The order matters: the table is ensured before the flag is set, so no insert runs
        /// against a missing table. The flag is set before the queue is drained, so entries made
        /// from then on go straight to the database instead of into the queue.
        /// </summary>
        public void OnDatabaseConnectionEstablished()
        {
            if(!_enabled) return;
            EnsureDatabaseReady();
            _connectionEstablished = true;
            ProcessQueuee();
        }

        private void EnsureDatabaseReady()
        {
            // Zero matching rows in sys.tables means the CREATE below runs. The primary key is
            // client id, event id and sequence number, so rows of one measurement differ only by
            // their sequence number.
            var tableExists = DatabaseFactory.ExecuteScalar("SELECT COUNT(*) FROM sys.tables WHERE name = '" + PerformanceTableName + "'");
            if (tableExists == 0)
            {
                DatabaseFactory.ExecuteNonQuery(@"CREATE TABLE [dbo].[PerformanceAudit](
	[ClientId] [uniqueidentifier] NOT NULL,
	[EventId] [int] NOT NULL,
	[SequenceNumber] [int] NOT NULL,
	[FeatureName] [varchar](50) NOT NULL,
	[MajorSubFeature] [varchar](50) NOT NULL,
	[MinorSubFeature] [varchar](50) NULL,
	[RegisteredDate] [datetime] NOT NULL,
	[CallSite] [varchar](50) NOT NULL,
    [ElapsedMs] [int] NOT NULL,
 CONSTRAINT [PK_PerformanceAudit] PRIMARY KEY CLUSTERED 
(
	[ClientId] ASC,
	[EventId] ASC,
	[SequenceNumber] ASC
)WITH (PAD_INDEX = OFF, STATISTICS_NORECOMPUTE = OFF, IGNORE_DUP_KEY = OFF, ALLOW_ROW_LOCKS = ON, ALLOW_PAGE_LOCKS = ON) ON [PRIMARY]) ON [PRIMARY]");
            }
        }

        /// <summary>
        /// Starting while another measurement is open throws, so each start must be paired with
        /// FeatureEnded. Past that check the dictionary is empty, so every start gets a fresh
        /// counter. When caller is omitted it is filled with the calling member's name.
        /// </summary>
        public void FeatureStarted(string feature, [CallerMemberName] string caller = null)
        {
            if(!_enabled) return;
            if (_featureEventIds.Any())
            {
                throw new InvalidOperationException("Finish the old logging first!!!");
            }

            InvocationCounter counter;
            if (!_featureEventIds.ContainsKey(feature))
            {
                var newCounter = new InvocationCounter();
                _featureEventIds.Add(feature, newCounter);
            }

            counter = _featureEventIds[feature];
            // The shared id is raised before NewEventStarted receives it, so the first measurement
            // of a run is given 1.
            _maximumEventId++;
            counter.NewEventStarted(_maximumEventId);
            var entry = new PerformanceEntry
                            {
                                Feature = feature,
                                MajorEvent = "Measurement started",
                                CallSite = caller,
                                EventId = counter.EventId,
                                SeqenceNumber = counter.GetNextSequenceNumber(),
                                ElapsedTime = 0
                            };
            EntryAdded(entry);
        }

        /// <summary>
        /// Once connected, each entry is inserted on its own task, and tasks may finish in any
        /// order. The order of a measurement's rows is carried by the sequence number column.
        /// </summary>
        private void EntryAdded(PerformanceEntry entry)
        {
            if (_connectionEstablished)
            {
                Task.Factory.StartNew(() =>
                    {
                        AddEvent(entry);
                    });
            } else
            {
                Entries.Enqueue(entry);
            }
        }

        /// <summary>
        /// Does nothing when no measurement is open. Otherwise it stops the single stored counter,
        /// logs its elapsed time and clears the dictionary, which is what allows the next
        /// FeatureStarted.
        /// </summary>
        public void FeatureEnded([CallerMemberName] string caller = null)
        {
            if(!_enabled) return;
            if (!_featureEventIds.Any()) return;

            var counter = _featureEventIds.First().Value;
            var feature = _featureEventIds.First().Key;
            counter.EventStopped();
            var entry = new PerformanceEntry
            {
                Feature = feature,
                MajorEvent = "Measurement stopped",
                CallSite = caller,
                EventId = counter.EventId,
                SeqenceNumber = counter.GetNextSequenceNumber(),
                ElapsedTime = counter.ElapsedTime
            };
            EntryAdded(entry);

            _featureEventIds.Clear();
        }

        /// <summary>
        /// Records an intermediate point with the elapsed time so far. Calls made while no
        /// measurement is open are dropped, not queued.
        /// </summary>
        public void LogPerformance(string majorEvent, string minorEvent, [CallerMemberName] string caller = null)
        {
            if (!_enabled) return;
            if (!_featureEventIds.Any()) return;

            var counter = _featureEventIds.First().Value;
            var feature = _featureEventIds.First().Key;
            
            var entry = new PerformanceEntry
            {
                Feature = feature,
                MajorEvent = majorEvent,
                MinorEvent = minorEvent,
                CallSite = caller,
                EventId = counter.EventId,
                SeqenceNumber = counter.GetNextSequenceNumber(),
                ElapsedTime = counter.ElapsedTime
            };
            EntryAdded(entry);
        }


        /// <summary>
        /// Drains the queue on a background task, so the connection callback returns without
        /// waiting for the inserts.
        /// </summary>
        private void ProcessQueuee()
        {
            Task.Factory.StartNew(() =>
                {
                    HandleQueuee();
                });
        }

        private void HandleQueuee()
        {
            while (Entries.Any())
            {
                PerformanceEntry entry = Entries.Dequeue();
                AddEvent(entry);
            }            
        }

        private void AddEvent(PerformanceEntry entry)
        {
            List<SqlParameter> parameters = CreateParameterList(entry);
            DatabaseFactory.ExecuteNonQuery(InsertEventQuery, null, parameters, 30);
        }

        /// <summary>
        /// Null event texts are turned into DBNull.Value by ToDbNull, so the nullable text columns
        /// receive NULL instead of a missing value.
        /// </summary>
        private List<SqlParameter> CreateParameterList(PerformanceEntry entry)
        {
            List<SqlParameter> parameters = new List<SqlParameter>(8);
            parameters.Add(new SqlParameter("@ClientId", _clientId){DbType = DbType.Guid});
            parameters.Add(new SqlParameter("@EventId", entry.EventId){DbType = DbType.Int32});
            parameters.Add(new SqlParameter("@SequenceNumber", entry.SeqenceNumber){DbType = DbType.Int32});
            parameters.Add(new SqlParameter("@FeatureName", entry.Feature){DbType = DbType.String});
            parameters.Add(new SqlParameter("@MajorSubFeature", ToDbNull(entry.MajorEvent)){DbType = DbType.String,IsNullable = true});
            parameters.Add(new SqlParameter("@MinorSubFeature", ToDbNull(entry.MinorEvent)){DbType = DbType.String,IsNullable = true});
            parameters.Add(new SqlParameter("@RegisteredDate", entry.LoggedDate){DbType = DbType.DateTime});
            parameters.Add(new SqlParameter("@CallSite", entry.CallSite){DbType = DbType.String});
            parameters.Add(new SqlParameter("@ElapsedMs", entry.ElapsedTime){DbType = DbType.Int32});
            return parameters;
        }

        private object ToDbNull(object input)
        {
            if (input == null)
            {
                return DBNull.Value;
            }
            return input;
        }

        /// <summary>
        /// Pause and Resume only affect the open measurement's counter and are ignored when none is
        /// open.
        /// </summary>
        public void PauseMeasurement()
        {
            if (!_enabled) return;
            if (!_featureEventIds.Any()) return;

            var counter = _featureEventIds.First().Value;
            counter.Pause();
        }

        public void ResumeMeasurement()
        {
            if (!_enabled) return;
            if (!_featureEventIds.Any()) return;

            var counter = _featureEventIds.First().Value;
            counter.Resume();
        }
    }
}
