/*
 * Carries the outcome of an operation together with its package, insert option and the two host
 * document handles. AddResult folds each step's success into one ResultStatus and keeps or extends
 * Message.
 */
using SYDATO.EB.Interop;
using interop.ValvaVik;
using VELVEVO.Common.Objects;
using VELVEVO.Common.Utils;
using PELVILIN.Client.Common.Objects;
using PELVILIN.Client.Common.Utils;
using PELVILIN.Client.WinUI;
using PELVILIN.Client.DALRAREL.Utils;
using PELVILIN.Client.DALRAREL.UI;

namespace PELVILIN.Client.DALRAREL.Objects
{
    public class ICProcessObject
    {
        #region Properties
        public ICProcessObject()
        {

        }

        public ICPackage Package { get; set; }


        public ICInsertOption InsertOption { get; set; }

        public IZDoc ZDoc { get; set; }

        public ICxDocument EDoc { get; set; }

        public string Message { get; set; }

        public ResultStatus Result { get; set; }

        #endregion Properties

        #region Public Methods

        /// <summary>
        /// Sets msg as the first message when Message is null or empty, otherwise appends it after
        /// delimiter; with the default, "a" then "b" gives "a b".
        /// </summary>
        public void AddMessage(string msg, string delimiter = " ")
        {
            if (StringUtil.EmptyString(Message))
            {
                Message = msg;
                return;
            }
            Message = Message + delimiter + msg;
        }

        /// <summary>
        /// From Unknown, the first call sets Success or Failure; any later opposite outcome turns
        /// that into Partial, which no call changes again. Example: true, true, false gives
        /// Success, Success, Partial. A blank message leaves Message alone; otherwise it replaces
        /// it, or is appended when bAdd is true.
        /// </summary>
        public void AddResult(bool success, string message = null, bool bAdd= false)
        {
            if (success)
            {
                // Success
                if (Result == ResultStatus.Failure)
                {
                    Result = ResultStatus.Partial;
                }
                if (Result == ResultStatus.Unknown)
                {
                    Result = ResultStatus.Success;
                }
            }
            else
            {
                // Failure
                if (Result == ResultStatus.Unknown)
                {
                    Result = ResultStatus.Failure;
                }
                if (Result == ResultStatus.Success)
                {
                    Result = ResultStatus.Partial;
                }
            }
            if (!string.IsNullOrWhiteSpace(message))
            {
                if (!bAdd)
                {
                    Message = message;
                }
                else
                {
                    AddMessage(message);
                }
            }
        }

        /// <summary>
        /// pr must not be null; its Good flag and Message pass through unchanged.
        /// </summary>
        public void AddResult(ProcessResult pr, bool bAdd = false)
        {
            AddResult(pr.Good, pr.Message, bAdd);
        }
        #endregion Public Methods
    }
}
