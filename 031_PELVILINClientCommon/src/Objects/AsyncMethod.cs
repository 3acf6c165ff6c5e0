/*
 * Enumerates asynchronous document operations, with Unknown as the zero default value.
 */
namespace PELVILIN.Client.Common.Objects
{
    public enum AsyncMethod
    {
        Unknown,
        CheckIn,
        CheckOut,
        UndoCheckOut
    }

}
