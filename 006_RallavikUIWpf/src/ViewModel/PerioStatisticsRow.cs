using System;
using System.Collections.Generic;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using OPUS.Original;
using Rallavik.UI.Wpf.Properties;

namespace Rallavik.UI.Wpf.ViewModel
{
    /// <summary>
    /// A row of PerioStatisticsViewModel: one gum examination (a PeriodontalEx row joined with its
    /// Patient, PerioStatisticsController.GetStatistics) with its counts. The pocket depths are the examination's own:
    /// Pocket holds 8 sites per tooth for the 32 teeth 11-18, 21-28, 31-38, 41-48 (007 BPerios), one character a site,
    /// blank for none, A/B/C for 10/11/12 (BPerios.ConvertValueFromDB). Which teeth are implants or missing on the
    /// examination day comes from the journal's tooth status codes (PerioStatisticsController.GetToothStatus, read as
    /// 007 BPerios.GetToothStatus reads them); CPITN_max and BVS are the latest CPITN and alveolar bone loss codes by
    /// then (GetCPITN, GetAlveolarBenforlust). Decayed and filled teeth and surfaces by the examination day are counted
    /// from the journal's tooth rows as the tooth-health statistics count them (007 THStatBas.SjekkPasient).
    /// </summary>
    public class PerioStatisticsRow
    {
        private enum ToothKind
        {
            Tooth,
            Implant,
            Missing
        }

        private const int SitesPerTooth = 8;

        public PerioStatisticsRow(DataRow dr)
            : this(dr, new PerioStatisticsController())
        {
        }

        /// <param name="toothRows">The journal's tooth rows for THStatBas.SjekkPasient; null reads them from the journal.</param>
        public PerioStatisticsRow(DataRow dr, PerioStatisticsController controller, DataTable toothRows = null)
        {
            this.PID = (int)dr["ActorID"];
            this.CustomerNo = dr["CustomerNo"].ToString();
            this.PType = dr["PType"] == DBNull.Value ? 0 : Convert.ToInt32(dr["PType"]);
            this.PDate = dr["PDate"] == DBNull.Value ? DateTime.MinValue : (DateTime)dr["PDate"];
            this.CPITN_max = controller.GetCPITN(this.PID, this.PDate);
            this.BVS = controller.GetAlveolarBenforlust(this.PID, this.PDate);

            int st = 0, dt = 0, mt = 0, ft = 0, ss = 0, ds = 0, ms = 0, fs = 0, noAgeLimit = 0;
            var other = new int[18];
            THStatBas.SjekkPasient(this.PID, this.PDate, this.PDate, null, ref st, ref dt, ref mt, ref ft, ref other[0], ref other[1],
                ref other[2], ref other[3], ref other[4], ref other[5], ref other[6], ref other[7], ref other[8], ref other[9], ref other[10],
                ref other[11], ref ss, ref ds, ref ms, ref fs, ref other[12], ref other[13], ref noAgeLimit, ref other[14], ref other[15],
                "", toothRows, false, ref other[16], ref other[17]);
            this.DT = dt;
            this.DS = ds;
            this.FT = ft;
            this.FS = fs;

            Dictionary<int, ToothKind> kinds = GetToothKinds(controller.GetToothStatus(this.PID, this.PDate));
            string pocket = dr["Pocket"] == DBNull.Value ? string.Empty : dr["Pocket"].ToString();

            for (int index = 0; index < 32; index++)
            {
                int toothNo = (index / 8 + 1) * 10 + index % 8 + 1;
                ToothKind kind;
                if (!kinds.TryGetValue(toothNo, out kind))
                    kind = ToothKind.Tooth;

                if (kind == ToothKind.Missing)
                {
                    this.MT++;
                    // A missing premolar or molar counts five surfaces, an incisor or canine four.
                    this.MS += toothNo % 10 >= 4 ? 5 : 4;
                    continue;
                }

                int deepest = -1;
                for (int site = 0; site < SitesPerTooth; site++)
                {
                    int position = index * SitesPerTooth + site;
                    int depth = position < pocket.Length ? Depth(pocket[position]) : -1;
                    if (depth < 0)
                        continue;
                    deepest = Math.Max(deepest, depth);
                    if (kind == ToothKind.Implant)
                        Count(depth, ref this.pocketsOnImplantsLess4, ref this.pocketsOnImplants45, ref this.pocketsOnImplantsOver5);
                    else
                        Count(depth, ref this.pocketsLess4, ref this.pockets45, ref this.pocketsOver5);
                }

                // A tooth or implant without any measured site was not examined and is not counted.
                if (deepest < 0)
                    continue;
                if (kind == ToothKind.Implant)
                    Count(deepest, ref this.implantsLess4, ref this.implants45, ref this.implantsOver5);
                else
                    Count(deepest, ref this.teethsLess4, ref this.teeths45, ref this.teethsOver5);
            }
        }

        private int pocketsLess4, pockets45, pocketsOver5;
        private int teethsLess4, teeths45, teethsOver5;
        private int pocketsOnImplantsLess4, pocketsOnImplants45, pocketsOnImplantsOver5;
        private int implantsLess4, implants45, implantsOver5;

        public int PID { get; private set; }

        public string CustomerNo { get; private set; }

        public int PType { get; private set; }

        public DateTime PDate { get; private set; }

        public string PerioTypeString
        {
            get { return string.Format(Resources.PerioStatisticsRow_PerioTypeString, this.PType); }
        }

        public string DateString
        {
            get { return this.PDate.ToShortDateString(); }
        }

        public int AmountTeeth
        {
            get { return this.teethsLess4 + this.teeths45 + this.teethsOver5; }
        }

        public int AmountImplants
        {
            get { return this.implantsLess4 + this.implants45 + this.implantsOver5; }
        }

        public int? DT { get; private set; }

        public int? DS { get; private set; }

        public int MT { get; private set; }

        public int MS { get; private set; }

        public int? FT { get; private set; }

        public int? FS { get; private set; }

        public int? DMFT
        {
            get { return this.DT + this.MT + this.FT; }
        }

        public int? DMFS
        {
            get { return this.DS + this.MS + this.FS; }
        }

        public int CPITN_max { get; private set; }

        public int BVS { get; private set; }

        public int PocketsLess4 { get { return this.pocketsLess4; } }

        public int Pockets45 { get { return this.pockets45; } }

        public int PocketsOver5 { get { return this.pocketsOver5; } }

        public int TeethsLess4 { get { return this.teethsLess4; } }

        public int Teeths45 { get { return this.teeths45; } }

        public int TeethsOver5 { get { return this.teethsOver5; } }

        public int PocketsOnImplantsLess4 { get { return this.pocketsOnImplantsLess4; } }

        public int PocketsOnImplants45 { get { return this.pocketsOnImplants45; } }

        public int PocketsOnImplantsOver5 { get { return this.pocketsOnImplantsOver5; } }

        public int ImplantsLess4 { get { return this.implantsLess4; } }

        public int Implants45 { get { return this.implants45; } }

        public int ImplantsOver5 { get { return this.implantsOver5; } }

        /// <summary>
        /// Fills the printout's columns (PerioStatisticsViewModel.GetDataSetForPrintOut) from this row.
        /// </summary>
        public DataRow FillDataRow(DataRow dataRow)
        {
            dataRow["CustomerNo"] = this.CustomerNo;
            dataRow["PerioTypeString"] = this.PerioTypeString;
            dataRow["DateString"] = this.DateString;
            dataRow["AmountTeeth"] = this.AmountTeeth;
            dataRow["AmountImplants"] = this.AmountImplants;
            dataRow["DMFT"] = (object)this.DMFT ?? DBNull.Value;
            dataRow["DMFS"] = (object)this.DMFS ?? DBNull.Value;
            dataRow["DT"] = (object)this.DT ?? DBNull.Value;
            dataRow["DS"] = (object)this.DS ?? DBNull.Value;
            dataRow["MT"] = this.MT;
            dataRow["MS"] = this.MS;
            dataRow["FT"] = (object)this.FT ?? DBNull.Value;
            dataRow["FS"] = (object)this.FS ?? DBNull.Value;
            dataRow["CPITN_max"] = this.CPITN_max;
            dataRow["PocketsLess4"] = this.PocketsLess4;
            dataRow["Pockets45"] = this.Pockets45;
            dataRow["PocketsOver5"] = this.PocketsOver5;
            dataRow["TeethsLess4"] = this.TeethsLess4;
            dataRow["Teeths45"] = this.Teeths45;
            dataRow["TeethsOver5"] = this.TeethsOver5;
            dataRow["BVS"] = this.BVS;
            dataRow["PocketsOnImplantsLess4"] = this.PocketsOnImplantsLess4;
            dataRow["PocketsOnImplants45"] = this.PocketsOnImplants45;
            dataRow["PocketsOnImplantsOver5"] = this.PocketsOnImplantsOver5;
            dataRow["ImplantsLess4"] = this.ImplantsLess4;
            dataRow["Implants45"] = this.Implants45;
            dataRow["ImplantsOver5"] = this.ImplantsOver5;
            return dataRow;
        }

        private static void Count(int depth, ref int less4, ref int from4To5, ref int over5)
        {
            if (depth < 4)
                less4++;
            else if (depth <= 5)
                from4To5++;
            else
                over5++;
        }

        /// <summary>
        /// The depth of one site: a digit, or A, B, C for 10, 11, 12; -1 for a site not measured.
        /// </summary>
        private static int Depth(char site)
        {
            if (site >= '0' && site <= '9')
                return site - '0';
            switch (char.ToUpperInvariant(site))
            {
                case 'A': return 10;
                case 'B': return 11;
                case 'C': return 12;
                default: return -1;
            }
        }

        /// <summary>
        /// The status of each tooth as 007's BPerios.GetToothStatus sets it from the latest code: retained and
        /// the other codes leave a tooth; a crown or bridge on an implant registration is an implant; missing
        /// or extracted before the examination day, a prosthesis, or a bridge pontic over such a tooth is missing.
        /// </summary>
        private static Dictionary<int, ToothKind> GetToothKinds(DataSet toothStatus)
        {
            var kinds = new Dictionary<int, ToothKind>();
            foreach (DataRow row in toothStatus.Tables[0].Rows)
            {
                int code = Convert.ToInt32(row["Kode"]);
                bool hasImplant = Convert.ToInt32(row["HasImplant"]) == 1;
                bool missingBefore = Convert.ToInt32(row["MissingBefore"]) == 1;
                ToothKind kind = ToothKind.Tooth;
                switch (code)
                {
                    case 10500:
                    case 20700:
                    case 26500:
                        kind = ToothKind.Missing;
                        break;
                    case 10300:
                    case 28000:
                        if (missingBefore)
                            kind = ToothKind.Missing;
                        break;
                    case 20950:
                    case 28200:
                        kind = ToothKind.Implant;
                        break;
                    case 20500:
                    case 20600:
                    case 21300:
                    case 26300:
                    case 26400:
                    case 26600:
                        if (hasImplant)
                            kind = ToothKind.Implant;
                        break;
                    case 20800:
                    case 26200:
                        if (hasImplant)
                            kind = ToothKind.Implant;
                        else if (missingBefore)
                            kind = ToothKind.Missing;
                        break;
                }
                kinds[Convert.ToInt32(row["Tann"])] = kind;
            }
            return kinds;
        }
    }
}
