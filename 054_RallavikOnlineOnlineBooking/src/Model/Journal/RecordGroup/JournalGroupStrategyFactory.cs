/*
 * Picks the record group strategy for a journal entry code and runs it to get a group label. Find
 * looks in a process-wide cache. On first use of a code it builds a strategy by trying code ranges
 * before single codes, and falls back to EmptyStrategy when neither matches. The Execute wrappers
 * then call that strategy with the factory's culture. Instances differ only in culture, which is
 * passed at call time and is not part of the cache key.
 */
using System.Collections.Generic;

namespace Rallavik.Online.OnlineBooking.Model.Journal.RecordGroup
{
    public class JournalGroupStrategyFactory
    { 
        /// <summary>
        /// With an empty culture, culture-aware strategies return their non-Norwegian label. Only
        /// the exact string "nb-NO" selects the Norwegian ones.
        /// </summary>
        public JournalGroupStrategyFactory(string culture = "")
        {
            _culture = culture;
        }

        /// <summary>
        /// Because the cache is static, every factory instance shares one strategy per code for the
        /// process lifetime. Entries are added and never removed, and unmatched codes cache an
        /// EmptyStrategy as well.
        /// </summary>
        private static Dictionary<int, IJournalGroupStrategy> _strategyLookup = new Dictionary<int, IJournalGroupStrategy>();
        private string _culture;

       
        public IJournalGroupStrategy Find(int recordCode)
        {
            IJournalGroupStrategy strategy;
            // The lock makes the lookup and the insert a single step. Two threads resolving a new
            // code at the same moment therefore cannot both reach Add, which would throw on the
            // duplicate key.
            lock (_strategyLookup)
            {
                if (_strategyLookup.TryGetValue(recordCode, out strategy))
                {
                    return strategy;
                }
                IJournalGroupStrategy foundStretegy = GetStrategy(recordCode);
                _strategyLookup.Add(recordCode, foundStretegy);
                return foundStretegy;
            }
        }

        private IJournalGroupStrategy GetStrategy(int recordCode)
        {
            // Ranges take precedence, so a code inside a range never reaches the switch. For
            // example, 21100 falls in 21000–21998 and resolves to TextStrategy, 28200 resolves to
            // SurgeryStrategy and 29390 resolves to OrthodonticsStrategy.
            IJournalGroupStrategy strategy = GetStrategyForRange(recordCode);
            if(strategy != null) {
                return strategy;
            }
            return GetStrategyForSingleCode(recordCode);
        }
     
        /// <summary>
        /// From EntryType.cs documentation
        /// </summary>
        /// <param name="recordCode"></param>
        /// <returns></returns>
        private IJournalGroupStrategy GetStrategyForSingleCode(int recordCode)
        {
            // Reached only for codes outside every range. Each call returns a new strategy, which
            // Find then caches. Unlisted codes, including 0 and negatives, get EmptyStrategy and
            // so an empty label.
            switch (recordCode)
            {
                case 20450:
                case 20460:
                case 21100:
                case 21200:
                case 21300:
                case 21400:
                case 21500:
                    return new PreviousTreatmentStrategy();

                case 12100 :
                case 12101 :
                case 24400 :
                case 24401:
                    return new TraumaStrategy();

                case 29370:
                case 29390:
                case 29392:
                case 32100:
                    return new PrintoutStrategy();

                case 12200:
                case 29200:
                    return new OrthodonticsStrategy();

                case 12300:
                case 27000:
                    return new PeriodonticsStrategy();

                case 12400:           
                case 12401:
                case 12402:
                case 12403:
                case 29400:
                case 29401:
                case 30101:
                    return new EndodonticsStrategy();

                case 28200:
                    return new ImplantStrategy();

                case 25000:
                    return new ProphylaxisStrategy();

                case 25500:
                    return new XRayStrategy();

                case 24500:
                case 28300:
                    return new ProstheticsStrategy();

                case 27500:
                    return new TechnicalStrategy();

                case 25100:
                    return new ConservationStrategy();

                case 25200:
                    return new SalesStrategy();

                case 3300:
                case 12000:
                case 12700:
                case 29201:
                case 29500:
                case 32010:
                    return new MiscStrategy();

                case 24600:
                    return new DailyNoticeStrategy();

                case 24300:
                    return new HygienistStrategy();

                case 12150:
                case 29100:
                    return new TemporomandibularPhysiologyStrategy();

                case 12500:
                    return new OralMedicineStrategy();

                case 12600:
                    return new SurgeryStrategy();

                case 3100:
                    return new TextStrategy();

                case 32000:
                case 32001:
                case 32003:
                case 32004:
                case 32005:
                    return new TransferStrategy();

                case 10000:
                    return new CariesStrategy();

                default:
                    return new  EmptyStrategy();
            }
        }

        /// <summary>
        /// From EntryType.cs file documentation
        /// </summary>
        /// <param name="recordCode"></param>
        /// <returns>null if not strategy found</returns>
        private IJournalGroupStrategy GetStrategyForRange(int recordCode)
        {
            // The ranges do not overlap, so the order of these checks does not change the result.
            // Upper bounds are exclusive. So 20999 matches no range, is absent from the switch,
            // and ends with EmptyStrategy. Likewise 2300 sits between the payment and misc ranges.
            if (recordCode >= 20000 && recordCode < 20999)
            { 
                return new PreviousTreatmentStrategy(); 
            }
            else if (recordCode >= 29210 && recordCode < 29399)
            { 
                return new OrthodonticsStrategy(); 
            }
            else if (recordCode >= 26000 && recordCode < 26999)
            {    
                return new ProstheticsStrategy(); 
            }
            else if (recordCode >= 29600 && recordCode < 29849)
            { 
                return new ConservationStrategy();
            }
            else if (recordCode >= 2000 && recordCode < 2300)
            { 
                return new PaymentStrategy(); 
            }
            else if (recordCode >= 10300 && recordCode < 10699)
            { 
                return new MiscStrategy(); 
            }
            else if (recordCode >= 24000 && recordCode < 24299)
            { 
                return new MiscStrategy();
            }
            else if (recordCode >= 2301 && recordCode < 2999)
            { 
                return new MiscStrategy(); 
            }
            else if (recordCode >= 29000 && recordCode < 29199)
            { 
                return new OralMedicineStrategy();
            }
            else if (recordCode >= 28000 && recordCode < 28999)
            { 
                return new SurgeryStrategy();
            }
            else if (recordCode >= 21000 && recordCode < 21999)
            { 
                return new TextStrategy(); 
            }
            else if (recordCode >= 22000 && recordCode < 23999)
            { 
                return new PrintoutStrategy(); 
            }
            // Null means no range matched, and the code is handed to the single-code switch.
            return null;
        }

        /// <summary>
        /// Wrapper for Find(record.RecordEntryType).Execute(....).
        /// </summary>
        /// <param name="record"></param>
        /// <returns></returns>
        public string Execute(JournalEntry record)
        {
            // Uses RecordEntryType as the key and passes the entry's StatusDescription. Of the
            // strategies returned, only DailyNoticeStrategy reads the status, and a null status
            // there makes its ToUpper throw.
            return Find(record.RecordEntryType).Execute(record.StatusDescription, _culture);
        }

        /// <summary>
        /// Wrapper for Find(recordCode).Execute(""....).
        /// No Status!
        /// </summary>
        /// <param name="recordCode"></param>
        /// <returns></returns>
        public string Execute(int recordCode)
        {
            // Passes an empty status, so code 24600 yields "TP" here rather than "DAGANT".
            return Find(recordCode).Execute("", _culture);
        }
    }
}
