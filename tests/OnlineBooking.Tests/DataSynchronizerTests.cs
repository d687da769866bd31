/*
 * Tests DataSynchronizer against a simulated clinic database and online account. World holds the
 * on-premises slots, the online slots, the clinic's clinician and the clinician's change stamp.
 * Its two RealProxy-based fakes answer the synchronizer's calls by method name from that state and
 * reject any other call. Each test sets a stamp, adds slots and calls Sync, then compares the
 * online slots. FailNextUpload makes exactly one UpdateTimeSlots call throw and then clears
 * itself.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using Rallavik.Online.OnlineBooking.Backend;
using Rallavik.Online.OnlineBooking.Backend.Data;
using Rallavik.Online.OnlineBooking.Backend.Services;
using Rallavik.Online.OnlineBooking.Model;
using Xunit;

namespace OnlineBooking.Tests
{
    /// <summary>
    /// The synchronizer compares the clinic database's free times with what is online and uploads the difference,
    /// for the clinicians whose change stamps moved since the last pass.
    /// </summary>
    public class DataSynchronizerTests
    {
        /// <summary>
        /// The same id is set on the database, the clinic, the clinician and every slot, so both
        /// sides describe one database.
        /// </summary>
        private static readonly Guid DatabaseId = new Guid("5d0c3a61-2e7b-4c1f-8a94-0331da7a5f01");
        private const int ClinicianId = 5;

        /// <summary>
        /// The first pass fails at the upload, and the next pass, after the stamp moves, must still
        /// upload the slot from the failed pass.
        /// </summary>
        [Fact]
        public void Time_slots_whose_upload_failed_are_uploaded_with_the_next_change()
        {
            var clinic = new World();
            var synchronizer = new DataSynchronizer(clinic.Database, clinic.Account);

            // Work period count 1 and highest stamp bytes {0,0,0,1}.
            clinic.Stamp(1, 1);
            clinic.OnPremiseSlots.Add(Slot(9));
            clinic.FailNextUpload = true;
            Assert.ThrowsAny<Exception>(() => synchronizer.Sync());

            // The stamp goes from 1 to 2, so the clinician counts as changed again.
            clinic.Stamp(1, 2);
            clinic.OnPremiseSlots.Add(Slot(11));
            synchronizer.Sync();

            // Slots are compared with TimeSlot's own equality, since each Slot call builds a new
            // object.
            Assert.Equal(new[] { Slot(9), Slot(11) }, clinic.OnlineSlots.OrderBy(s => s.Start));
        }

        [Fact]
        public void A_clinician_changed_online_still_has_later_time_slot_changes_uploaded()
        {
            var clinic = new World();
            var synchronizer = new DataSynchronizer(clinic.Database, clinic.Account);

            clinic.Stamp(1, 1);
            clinic.OnPremiseSlots.Add(Slot(9));
            synchronizer.Sync();

            // The clinician is renamed in the clinic, so the online copy changes and the clinician's stamp is reset.
            clinic.OnPremiseClinician.LastName = "Berg";
            // Both the work period count (1 to 2) and the stamp change with the rename.
            clinic.Stamp(2, 2);
            synchronizer.Sync();
            clinic.Stamp(2, 3);
            synchronizer.Sync();

            // Two passes later the stamp moves again with a new slot, which must still reach the
            // online side.
            clinic.Stamp(2, 4);
            clinic.OnPremiseSlots.Add(Slot(13));
            synchronizer.Sync();

            Assert.Equal(new[] { Slot(9), Slot(13) }, clinic.OnlineSlots.OrderBy(s => s.Start));
        }

        private static TimeSlot Slot(int hour)
        {
            // Two days ahead, so the slots always lie in the future; Slot(9) runs from 09:00 to
            // 10:00 that day.
            var day = DateTime.Today.AddDays(2);
            return new TimeSlot(day.AddHours(hour), day.AddHours(hour + 1))
            {
                ClinicID = 1, ClinicianID = ClinicianId, TreatmentID = 3, ResourceId = 4, RallavikDatabaseID = DatabaseId
            };
        }

        /// <summary>
        /// The clinic database and the online account as the synchronizer sees them through its two services.
        /// </summary>
        private sealed class World
        {
            public readonly List<TimeSlot> OnPremiseSlots = new List<TimeSlot>();
            public readonly List<TimeSlot> OnlineSlots = new List<TimeSlot>();
            public readonly Clinician OnPremiseClinician = NewClinician();
            public bool FailNextUpload;
            /// <summary>
            /// Built from its own clinician with the same values, so the online side starts equal
            /// to the clinic's.
            /// </summary>
            private RallavikDatabase _online = NewDatabase(NewClinician());
            private ClinicianSyncValues _stamp;

            public World()
            {
                Database = Proxy<IRallavikDatabaseService>.Create((name, args) =>
                {
                    switch (name)
                    {
                        case "get_RallavikDatabaseID": return (Guid?)DatabaseId;
                        // A fresh database around a copy, so changes the synchronizer makes to the
                        // result never reach OnPremiseClinician.
                        case "GetRallavikDatabase": return NewDatabase(Copy(OnPremiseClinician));
                        case "GetClinicianSyncCollection":
                            var values = new ClinicianSyncValueCollection();
                            // A new value copied from the current stamp, so the synchronizer
                            // cannot change the stored one.
                            values.AddValues(new[] { new ClinicianSyncValues { ID = _stamp.ID, WorkPeriodCount = _stamp.WorkPeriodCount, HighestTimeStamp = _stamp.HighestTimeStamp } });
                            return values;
                        // Clones keep the synchronizer from altering the test's list through the
                        // returned slots.
                        case "GetClinicianTimeSlots": return OnPremiseSlots.Select(s => s.Clone()).ToArray();
                        case "MarkExported": return null;
                    }
                    throw new NotSupportedException(name);
                });
                Account = Proxy<IAccountService>.Create((name, args) =>
                {
                    switch (name)
                    {
                        case "GetDatabase": return NewDatabase(Copy(_online.Clinics[0].Clinicians[0]));
                        case "UpdateDatabase":
                            var diff = (RallavikDatabaseDiff)args[0];
                            // Keeps the first changed clinician, or the current online one if the
                            // diff changes none.
                            _online = NewDatabase(Copy(diff.ChangedClinicians.FirstOrDefault() ?? _online.Clinics[0].Clinicians[0]));
                            return NewDatabase(Copy(_online.Clinics[0].Clinicians[0]));
                        case "GetClinicianTimeSlots": return OnlineSlots.Select(s => s.Clone()).ToArray();
                        case "UpdateTimeSlots":
                            // Only the next upload fails; the flag is cleared before throwing, so
                            // the following pass succeeds.
                            if (FailNextUpload)
                            {
                                FailNextUpload = false;
                                throw new InvalidOperationException("The online service did not answer.");
                            }
                            var slots = (TimeSlotDiff)args[0];
                            // Removals are matched by TimeSlot equality before the added slots are
                            // appended.
                            OnlineSlots.RemoveAll(s => slots.Removed.Contains(s));
                            OnlineSlots.AddRange(slots.Added);
                            return null;
                    }
                    // Any call the fake does not model fails, so an unexpected service call shows
                    // up as a test failure.
                    throw new NotSupportedException(name);
                });
            }

            public IRallavikDatabaseService Database { get; }

            public IAccountService Account { get; }

            /// <summary>
            /// What the clinic database reports for the clinician: its work period count and highest change stamp.
            /// </summary>
            public void Stamp(int workPeriodCount, byte stamp) =>
                _stamp = new ClinicianSyncValues { ID = ClinicianId, WorkPeriodCount = workPeriodCount, HighestTimeStamp = new byte[] { 0, 0, 0, stamp } };

            private static Clinician NewClinician() =>
                new Clinician(ClinicianId, "Dr", "Anna", "Lind") { ClinicID = 1, RallavikDatabaseID = DatabaseId };

            private static Clinician Copy(Clinician c) =>
                new Clinician(c.ID, c.Title, c.FirstName, c.LastName) { ClinicID = c.ClinicID, RallavikDatabaseID = c.RallavikDatabaseID };

            private static RallavikDatabase NewDatabase(Clinician clinician)
            {
                var clinic = new Clinic(1, "Clinic") { RallavikDatabaseID = DatabaseId };
                clinic.Clinicians.Add(clinician);
                var database = new RallavikDatabase(DatabaseId) { Name = "Clinic", Version = "7.0.2600", Culture = "sv-SE" };
                database.Clinics.Add(clinic);
                return database;
            }
        }

        /// <summary>
        /// Answers the interface's calls with the given function, by member name and arguments.
        /// </summary>
        private sealed class Proxy<T> : RealProxy
        {
            private readonly Func<string, object[], object> _answer;

            /// <summary>
            /// RealProxy needs T to be an interface or a MarshalByRefObject type; both uses here
            /// pass interfaces.
            /// </summary>
            private Proxy(Func<string, object[], object> answer) : base(typeof(T)) => _answer = answer;

            public static T Create(Func<string, object[], object> answer) => (T)new Proxy<T>(answer).GetTransparentProxy();

            public override IMessage Invoke(IMessage msg)
            {
                var call = (IMethodCallMessage)msg;
                try
                {
                    // The answer's value is returned with no out arguments.
                    return new ReturnMessage(_answer(call.MethodName, call.InArgs), null, 0, call.LogicalCallContext, call);
                }
                catch (Exception e)
                {
                    // The exception is rethrown at the caller, so a thrown answer reaches Sync as
                    // a failure.
                    return new ReturnMessage(e, call);
                }
            }
        }
    }
}
