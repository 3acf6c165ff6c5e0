/*
 * Tracks the outcome of an operation as a ResultStatus with a message and an optional payload, and
 * merges several step outcomes into one. On each AddResult call, a success lifts E_NO_RESULT to
 * S_OK or E_FAIL to E_PART_FAIL. A failure drops E_NO_RESULT to E_FAIL or S_OK to E_PART_FAIL, and
 * other states stay put. The static factories, SUCCESS, FAILURE and NORESULT build a new instance
 * on every call, so changing one never affects another.
 */
using VELVEVO.Common.Utils;
using System.Text;


namespace VELVEVO.Common.Objects
{
    public class ProcessResult
    {
        public ProcessResult() { }

        private ProcessResult(ResultStatus result, string msg, object obj)
        {
            Result = result;
            Message = msg;
            ProcessObject = obj;
        }

        public ResultStatus Result { get; set; }
        public string Message { get; set; }
        public object ProcessObject { get; set; }

        public bool Good
        {
            get { return Result == ResultStatus.S_OK; }
        }
        /// <summary>
        /// E_CANCEL and E_NO_RESULT are neither Good nor Error, so NoError is true for them.
        /// </summary>
        public bool Error
        {
            get { return Result == ResultStatus.E_FAIL || Result == ResultStatus.E_PART_FAIL; }
        }
        public bool NoError
        {
            get { return !Error; }
        }

        /// <summary>
        /// Joins with a single space; a null, empty or whitespace Message is replaced instead of
        /// appended to.
        /// </summary>
        public void AddMessage(string msg)
        {
            if (string.IsNullOrWhiteSpace(Message))
            {
                Message = msg;
            }
            else
            {
                Message = Message + " " + msg;
            }
        }

        /// <summary>
        /// Example: after Clear, AddResult(true) gives S_OK, a following AddResult(false) gives
        /// E_PART_FAIL, and later calls keep E_PART_FAIL. A null or whitespace message leaves
        /// Message unchanged; otherwise bAdd chooses appending over replacing.
        /// </summary>
        public void AddResult(bool success, string message = null, bool bAdd = false)
        {
            if (success)
            {
                if (Result == ResultStatus.E_FAIL)
                    Result = ResultStatus.E_PART_FAIL;
                else if (Result == ResultStatus.E_NO_RESULT)
                    Result = ResultStatus.S_OK;
            }
            else
            {
                if (Result == ResultStatus.E_NO_RESULT)
                    Result = ResultStatus.E_FAIL;
                else if (Result == ResultStatus.S_OK)
                    Result = ResultStatus.E_PART_FAIL;
            }

            if (!string.IsNullOrWhiteSpace(message))
            {
                if (bAdd)
                    AddMessage(message);
                else
                    Message = message;
            }
        }

        /// <summary>
        /// Uses pr.Good, so a child result of E_PART_FAIL, E_CANCEL or E_NO_RESULT is merged as a
        /// failure.
        /// </summary>
        public void AddResult(ProcessResult pr, bool bAdd = false)
        {
            AddResult(pr.Good, pr.Message, bAdd);
        }

        /// <summary>
        /// Records a success or failure only when nothing has been recorded yet, leaving any
        /// earlier outcome as it is.
        /// </summary>
        public void DefaultResult(bool success = true)
        {
            if (Result == ResultStatus.E_NO_RESULT)
                AddResult(success);
        }

        public void Clear()
        {
            Result = ResultStatus.E_NO_RESULT;
            Message = null;
            ProcessObject = null;
        }

        /// <summary>
        /// The status name is followed by its GetStatusMessage text; Message is added only when it
        /// passes RealString.
        /// </summary>
        public string GetLogMessage()
        {
            StringBuilder sb = new StringBuilder();
            sb.AppendFormat("Process Result: {0}; {1} ", Result, GetStatusMessage(Result));
            if (Message.RealString())
                sb.AppendFormat("Message = {0}", Message);

            return sb.ToString();
        }

        public static ProcessResult Create(ResultStatus result, string msg = null, object obj = null)
        {
            return CreateInstance(result, msg, obj);
        }
        public static ProcessResult CreateSuccess(object obj)
        {
            return CreateInstance(ResultStatus.S_OK, null, obj);
        }
        public static ProcessResult CreateFailure(string msg)
        {
            return CreateInstance(ResultStatus.E_FAIL, msg, null);
        }

        public static ProcessResult SUCCESS
        {
            get { return Create(ResultStatus.S_OK); }
        }
        public static ProcessResult FAILURE
        {
            get { return Create(ResultStatus.E_FAIL); }
        }
        public static ProcessResult NORESULT
        {
            get { return Create(ResultStatus.E_NO_RESULT); }
        }

        private static ProcessResult CreateInstance(ResultStatus result, string msg, object obj)
        {
            return new ProcessResult(result, msg, obj);
        }

        /// <summary>
        /// Statuses not listed here map to an empty string.
        /// </summary>
        public static string GetStatusMessage(ResultStatus status)
        {
            switch (status)
            {
                case ResultStatus.S_OK:
                    return "Process is successfully completed.";
                case ResultStatus.E_FAIL:
                    return "Process is failed.";
                case ResultStatus.E_PART_FAIL:
                    return "Process is completed with some error.";
                case ResultStatus.E_CANCEL:
                    return "Process is cancelled.";
                case ResultStatus.E_NO_RESULT:
                    return "There is not any result.";
                default:
                    return string.Empty;
            }
        }
    }
}
