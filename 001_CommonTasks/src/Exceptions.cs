/*
 * Holds a shared error-code string and an exception type that carries an ErrorCode beside its
 * message and optional inner exception. Only the constructor sets the code.
 */
using System;

namespace Common_Tasks
{
    public class Exceptions
    {
        public const string strErrorCode_ThreadAbortException = "ThreadAbortException";

        public class ExceptionWithErrorCode : Exception
        {
            public string ErrorCode { get; private set; }
            public ExceptionWithErrorCode(string message, string errorCode, Exception ex = null) :
            base(message, ex)
            {
                this.ErrorCode = errorCode;
            }
        }
    }
}
