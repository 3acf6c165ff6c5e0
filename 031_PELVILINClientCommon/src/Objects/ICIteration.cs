/*
 * Adds an iteration number, a current flag and a File that starts as an empty ICFile rather than
 * null.
 */
using VELVEVO.Common.Utils;

namespace PELVILIN.Client.Common.Objects
{
    public class ICIteration : ICDocBase
    {
        public string IterationNumber { get; set; }
        public bool CurrentIteration { get; set; }
        public ICFile File { get; set; } = new ICFile();
        public ICIteration ()
        {
        }
    }
}
