/*
 * Edit and update hooks for an extrude shape, each returning an int.
 */
using System.Runtime.InteropServices;

namespace SelroRo
{
    [Guid("47700D2B-8CAE-46CF-BDC5-4BBB3FC3E919")]
    public abstract class ISMExtrude
    {
        public abstract int ISMExtrude_OnEdit(ref object Shape);

        public abstract int ISMExtrude_OnUpdate(ref object Shape);
    }
}
