namespace PELVILIN.Client.Common.Objects
{
    public class ICInsertOption
    {
        /// <summary>
        /// Document Id
        /// </summary>
        public long DocumentId { get; set; }

        /// <summary>
        /// Do a check out after insert into document
        /// </summary>
        public bool Checkout { get; set; }

        /// <summary>
        /// These two flags are passed through to the insert operation unchanged.
        /// </summary>
        public bool InsertAsLink { get; set; }
        public bool GetFile { get; set; }

        public ICInsertOption()
        {
        }
    }
}
