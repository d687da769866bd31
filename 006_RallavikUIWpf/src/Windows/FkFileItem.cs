// One file of a claim sent to Försäkringskassan, a row of the file grid (FKFileManagement, FileCreatorValidationConverter),
// and how the screen's file list is locked.
using System;
using System.ComponentModel;
using System.Data;
using System.IO;
using System.Net.Mime;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;

namespace Rallavik.UI.Wpf.Windows
{
    /// <summary>
    /// Whether the files of the claim may still be changed (Open) or are locked.
    /// </summary>
    public enum LockMode
    {
        Locked,
        Open
    }

    /// <summary>
    /// A file of the claim: loaded from a SeClaimMessageFileItems row (DataRow) or added from disk. The grid shows
    /// Filename, FileSize, Progress, SubmittedDate, ResponseDate and ErrorCode; each change is announced so the
    /// background send shows its progress.
    /// </summary>
    public class FkFileItem : INotifyPropertyChanged
    {
        private string filename;
        private string fileSize;
        private string imageSource;
        private int progress;
        private bool inProgress;
        private int status;
        private FileValidationResult errorCode;
        private DateTime? submittedDate;
        private DateTime? responseDate;

        public event PropertyChangedEventHandler PropertyChanged;

        /// <summary>The SeClaimMessageFileItems row the item was loaded from (null for a file added from disk).</summary>
        public DataRow DataRow { get; set; }

        public Guid FileItemGuid { get; set; }

        public Guid RequestID { get; set; }

        public ContentType ContentType { get; set; }

        public Stream FileContent { get; set; }

        public string Filename
        {
            get { return this.filename; }
            set { this.filename = value; this.OnPropertyChanged("Filename"); }
        }

        /// <summary>
        /// The name the file is sent to Försäkringskassan under: the row's FileName where it has one, else Filename.
        /// </summary>
        public string FkFilename
        {
            get
            {
                if (this.DataRow != null && this.DataRow.Table.Columns.Contains("FileName") && this.DataRow["FileName"] != DBNull.Value
                    && this.DataRow["FileName"].ToString() != "")
                {
                    return this.DataRow["FileName"].ToString();
                }
                return this.Filename;
            }
        }

        public string FileSize
        {
            get { return this.fileSize; }
            set { this.fileSize = value; this.OnPropertyChanged("FileSize"); }
        }

        public string ImageSource
        {
            get { return this.imageSource; }
            set { this.imageSource = value; this.OnPropertyChanged("ImageSource"); }
        }

        public int Progress
        {
            get { return this.progress; }
            set { this.progress = value; this.OnPropertyChanged("Progress"); }
        }

        public bool InProgress
        {
            get { return this.inProgress; }
            set { this.inProgress = value; this.OnPropertyChanged("InProgress"); }
        }

        /// <summary>0 not sent, 1 sent, 2 locked.</summary>
        public int Status
        {
            get { return this.status; }
            set { this.status = value; this.OnPropertyChanged("Status"); }
        }

        public FileValidationResult ErrorCode
        {
            get { return this.errorCode; }
            set { this.errorCode = value; this.OnPropertyChanged("ErrorCode"); }
        }

        public DateTime? SubmittedDate
        {
            get { return this.submittedDate; }
            set { this.submittedDate = value; this.OnPropertyChanged("SubmittedDate"); }
        }

        public DateTime? ResponseDate
        {
            get { return this.responseDate; }
            set { this.responseDate = value; this.OnPropertyChanged("ResponseDate"); }
        }

        /// <summary>
        /// The same file: a file added again from disk has the same name and size (LoadFile refuses it).
        /// </summary>
        public override bool Equals(object obj)
        {
            var other = obj as FkFileItem;
            if (other == null)
                return false;
            if (ReferenceEquals(this, other))
                return true;
            return this.Filename == other.Filename && this.FileSize == other.FileSize;
        }

        public override int GetHashCode()
        {
            return (this.Filename ?? "").GetHashCode() ^ (this.FileSize ?? "").GetHashCode();
        }

        /// <summary>
        /// The Description of the SeFkFileDescription row whose Id is given (it goes into the file name sent), or "".
        /// </summary>
        public static string GetDescriptionForFileDescriptionId(int fileDescriptionId)
        {
            DataRow row = FindFileDescription(fileDescriptionId);
            return row == null ? "" : row["Description"].ToString();
        }

        /// <summary>
        /// The DateType of the SeFkFileDescription row whose Id is given; None where there is no such row.
        /// </summary>
        public static FKFileDescriptionDateType GetDateTypeForFileDescriptionId(int fileDescriptionId)
        {
            DataRow row = FindFileDescription(fileDescriptionId);
            if (row == null || row["DateType"] == DBNull.Value)
                return FKFileDescriptionDateType.None;
            return (FKFileDescriptionDateType)Convert.ToInt32(row["DateType"]);
        }

        /// <summary>
        /// The error text for a file row that lacks its description or a date its description type asks for (a period's
        /// start and end; an examination date for Date, an exposure date for SingleDate); null when it is complete.
        /// </summary>
        public static string GetFileDescriptionError(DataRow dr, FKFileDescriptionDateType dateType)
        {
            if (dr["FileDescription_Id"] == DBNull.Value)
                return Properties.Resources.frmFKFileManagement_NoDescriptionError;
            switch (dateType)
            {
                case FKFileDescriptionDateType.DateInterval:
                    if (dr["FileDescriptionPeriodStart"] == DBNull.Value)
                        return Properties.Resources.frmFKFileManagement_NoPeriodStartError;
                    if (dr["FileDescriptionPeriodEnd"] == DBNull.Value)
                        return Properties.Resources.frmFKFileManagement_NoPeriodEndError;
                    break;
                case FKFileDescriptionDateType.Date:
                    if (dr["FileDescriptionDate"] == DBNull.Value)
                        return Properties.Resources.frmFKFileManagement_NoExaminationDateError;
                    break;
                case FKFileDescriptionDateType.SingleDate:
                    if (dr["FileDescriptionDate"] == DBNull.Value)
                        return Properties.Resources.frmFKFileManagement_NoExposureDateError;
                    break;
            }
            return null;
        }

        private static DataRow FindFileDescription(int fileDescriptionId)
        {
            DataSet ds = new ForsakringskassanController().GetTableSeFkFileDescription();
            foreach (DataRow row in ds.Tables[0].Rows)
            {
                if (row["Id"] != DBNull.Value && Convert.ToInt32(row["Id"]) == fileDescriptionId)
                    return row;
            }
            return null;
        }

        private void OnPropertyChanged(string propertyName)
        {
            PropertyChangedEventHandler handler = this.PropertyChanged;
            if (handler != null)
                handler(this, new PropertyChangedEventArgs(propertyName));
        }
    }
}
