/*
 * Exception type that adds a category and subcategory, an optional error number and an error table
 * that is created on demand. Each constructor passes the message, and the inner exception where
 * given, to Exception and sets the categories. A category it is not given becomes Unknown. ErrorNo
 * stays 0 unless the five-argument constructor or its setter assigns it.
 */
using System;
using System.Data;

namespace OPUS.General
{
    [Serializable]
    public class OpusException : Exception
    {
        private OpusExceptionType _exceptionType;
        private OpusExceptionSubType _exceptionSubType;
        private int _errorNo;
        private DataTable _errortable;

        public OpusException(string message, OpusExceptionType exceptionType, OpusExceptionSubType exceptionSubType)
            : base(message)
        {
            _exceptionType = exceptionType;
            _exceptionSubType = exceptionSubType;
            _errortable = null;
        }

        public OpusException(string message, OpusExceptionType exceptionType)
            : base(message)
        {
            _exceptionType = exceptionType;
            _exceptionSubType = OpusExceptionSubType.Unknown;
            _errortable = null;
        }

        public OpusException(string message)
            : base(message)
        {
            _exceptionType = OpusExceptionType.Unknown;
            _exceptionSubType = OpusExceptionSubType.Unknown;
            _errortable = null;
        }

        public OpusException(string message, OpusExceptionType exceptionType, OpusExceptionSubType exceptionSubType, Exception innerExeption, int errorNo)
            : base(message, innerExeption)
        {
            _exceptionType = exceptionType;
            _exceptionSubType = exceptionSubType;
            _errorNo = errorNo;
            _errortable = null;
        }

        public OpusException(string message, OpusExceptionType exceptionType, OpusExceptionSubType exceptionSubType, Exception innerExeption)
            : base(message, innerExeption)
        {
            _exceptionType = exceptionType;
            _exceptionSubType = exceptionSubType;
            _errortable = null;
        }

        public OpusException(string message, OpusExceptionType exceptionType, Exception innerExeption)
            : base(message, innerExeption)
        {
            _exceptionType = exceptionType;
            _exceptionSubType = OpusExceptionSubType.Unknown;
            _errortable = null;
        }

        public OpusException(string message, Exception innerExeption)
            : base(message, innerExeption)
        {
            _exceptionType = OpusExceptionType.Unknown;
            _exceptionSubType = OpusExceptionSubType.Unknown;
            _errortable = null;
        }

        /// <summary>
        /// On first access, it creates an empty "Error" table with string columns ErrorCode,
        /// ErrorText and ErrorDetail, then returns that same instance so callers can add rows to
        /// it.
        /// </summary>
        public DataTable ErrorTable
        {
            get
            {
                if (_errortable == null)
                {
                    _errortable = new DataTable("Error");
                    _errortable.Columns.Add("ErrorCode", typeof(string));
                    _errortable.Columns.Add("ErrorText", typeof(string));
                    _errortable.Columns.Add("ErrorDetail", typeof(string));
                }
                return _errortable;
            }
        }

        /// <summary>
        /// Set only by the constructor that takes errorNo, or through this setter.
        /// </summary>
        public int ErrorNo
        {
            get { return _errorNo; }
            set { _errorNo = value; }
        }

        public OpusExceptionType ExceptionType
        {
            get { return _exceptionType; }
            set { _exceptionType = value; }
        }

        public OpusExceptionSubType ExceptionSubType
        {
            get { return _exceptionSubType; }
            set { _exceptionSubType = value; }
        }
    }
}
