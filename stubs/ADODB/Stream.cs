// Stands in for ADODB.Stream (Microsoft ActiveX Data Objects, COM): a binary stream held in memory,
// loaded from and saved to files.
using System;
using System.IO;

namespace ADODB
{
    public class Stream
    {
        private MemoryStream _data;

        /// <summary>
        /// Type can be set at any Position here; ADO raises an error when Type changes while
        /// Position is not 0.
        /// </summary>
        public StreamTypeEnum Type { get; set; } = StreamTypeEnum.adTypeText;
        public int State { get { return _data != null ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; } }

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

        /// <summary>
        /// Arguments are ignored here: this always opens an empty in-memory stream, whereas ADO
        /// opens the resource Source names when one is given.
        /// </summary>
        public void Open(object Source = null, int Mode = 0, int Options = -1, string UserName = "", string Password = "")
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

    }

    public class StreamClass : Stream { }
}
