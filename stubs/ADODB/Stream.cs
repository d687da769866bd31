// Stands in for ADODB.Stream (Microsoft ActiveX Data Objects, COM): a binary or text stream held in memory,
// loaded from and saved to files.
using System;
using System.IO;
using System.Text;

namespace ADODB
{
    public class Stream
    {
        private MemoryStream _data;

        public StreamTypeEnum Type { get; set; } = StreamTypeEnum.adTypeText;
        public string Charset { get; set; } = "Unicode";
        public LineSeparatorEnum LineSeparator { get; set; } = LineSeparatorEnum.adCRLF;
        public ConnectModeEnum Mode { get; set; } = ConnectModeEnum.adModeUnknown;
        public int State { get { return _data != null ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; } }

        public int Size { get { return (int)Data.Length; } }
        public bool EOS { get { return Data.Position >= Data.Length; } }
        public int Position
        {
            get { return (int)Data.Position; }
            set { Data.Position = value; }
        }

        private MemoryStream Data
        {
            get
            {
                if (_data == null) throw AdoError.Create(ErrorValueEnum.adErrObjectClosed, "Operation is not allowed when the object is closed.");
                return _data;
            }
        }

        public void Open(object Source = null, ConnectModeEnum Mode = ConnectModeEnum.adModeUnknown, StreamOpenOptionsEnum Options = StreamOpenOptionsEnum.adOpenStreamUnspecified, string UserName = "", string Password = "")
        {
            if (_data != null) throw AdoError.Create(ErrorValueEnum.adErrObjectOpen, "Operation is not allowed when the object is open.");
            _data = new MemoryStream();
        }

        public void Close() { Data.Dispose(); _data = null; }

        public void Write(object Buffer)
        {
            if (Type != StreamTypeEnum.adTypeBinary) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "Operation is not allowed in this context.");
            if (Buffer is DBNull || Buffer == null) return;
            byte[] b = (byte[])Buffer;
            Data.Write(b, 0, b.Length);
        }

        public object Read(int NumBytes = -1)
        {
            if (Type != StreamTypeEnum.adTypeBinary) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "Operation is not allowed in this context.");
            long left = Data.Length - Data.Position;
            int n = (int)(NumBytes < 0 ? left : Math.Min(NumBytes, left));
            if (n == 0) return DBNull.Value;
            byte[] b = new byte[n];
            Data.Read(b, 0, n);
            return b;
        }

        public void WriteText(string Data, StreamWriteEnum Options = StreamWriteEnum.adWriteChar)
        {
            if (Type != StreamTypeEnum.adTypeText) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "Operation is not allowed in this context.");
            Encoding enc = GetEncoding();
            if (this.Data.Length == 0) { byte[] bom = enc.GetPreamble(); this.Data.Write(bom, 0, bom.Length); }
            string s = (Data ?? "") + (Options == StreamWriteEnum.adWriteLine ? Separator() : "");
            byte[] b = enc.GetBytes(s);
            this.Data.Write(b, 0, b.Length);
        }

        public string ReadText(int NumChars = -1)
        {
            if (Type != StreamTypeEnum.adTypeText) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "Operation is not allowed in this context.");
            Encoding enc = GetEncoding();
            if (Data.Position == 0)
            {
                byte[] bom = enc.GetPreamble();
                if (bom.Length > 0 && Data.Length >= bom.Length)
                {
                    byte[] head = new byte[bom.Length];
                    Data.Read(head, 0, head.Length);
                    bool same = true;
                    for (int i = 0; i < bom.Length; i++) same &= head[i] == bom[i];
                    if (!same) Data.Position = 0;
                }
            }
            byte[] rest = new byte[Data.Length - Data.Position];
            Data.Read(rest, 0, rest.Length);
            string text = enc.GetString(rest);
            if (NumChars == (int)StreamReadEnum.adReadLine)
            {
                int i = text.IndexOf(Separator(), StringComparison.Ordinal);
                if (i >= 0)
                {
                    Data.Position -= enc.GetByteCount(text.Substring(i + Separator().Length));
                    return text.Substring(0, i);
                }
                return text;
            }
            if (NumChars >= 0 && NumChars < text.Length)
            {
                Data.Position -= enc.GetByteCount(text.Substring(NumChars));
                return text.Substring(0, NumChars);
            }
            return text;
        }

        public void SkipLine() { ReadText((int)StreamReadEnum.adReadLine); }

        public void SaveToFile(string FileName, SaveOptionsEnum Options = SaveOptionsEnum.adSaveCreateNotExist)
        {
            if (Options == SaveOptionsEnum.adSaveCreateNotExist && File.Exists(FileName))
                throw new System.Runtime.InteropServices.COMException("Write to file failed.", unchecked((int)0x800A0BBC));
            File.WriteAllBytes(FileName, Data.ToArray());
        }

        public void LoadFromFile(string FileName)
        {
            byte[] b = File.ReadAllBytes(FileName);
            Data.SetLength(0);
            Data.Write(b, 0, b.Length);
            Data.Position = 0;
        }

        public void SetEOS() { Data.SetLength(Data.Position); }

        public void Flush() { Data.Flush(); }

        public void CopyTo(Stream DestStream, int CharNumber = -1)
        {
            long left = Data.Length - Data.Position;
            int n = (int)(CharNumber < 0 ? left : Math.Min(CharNumber, left));
            byte[] b = new byte[n];
            Data.Read(b, 0, n);
            DestStream.Data.Write(b, 0, n);
        }

        public void Cancel() { }

        private Encoding GetEncoding()
        {
            string cs = (Charset ?? "").ToLowerInvariant();
            if (cs == "unicode" || cs == "utf-16") return new UnicodeEncoding(false, true);
            if (cs == "utf-8") return new UTF8Encoding(true);
            return Encoding.GetEncoding(Charset);
        }

        private string Separator()
        {
            return LineSeparator == LineSeparatorEnum.adLF ? "\n" : LineSeparator == LineSeparatorEnum.adCR ? "\r" : "\r\n";
        }
    }

    public class StreamClass : Stream { }
}
