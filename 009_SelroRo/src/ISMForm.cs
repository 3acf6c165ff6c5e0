/*
 * Edit and update hooks for a form shape, plus one that updates it from a dimension table and a
 * sheet thickness; each returns an int.
 */
using System.Runtime.InteropServices;

namespace SelroRo
{
    [Guid("47700D29-8CAE-46CF-BDC5-4BBB3FC3E919")]
    public abstract class ISMForm
    {
        public abstract int ISMForm_OnEdit(ref object Shape);

        public abstract int ISMForm_OnUpdate(ref object Shape);

        public abstract int ISMForm_OnUpdateThickness(ref object Shape, ref CDimensionTable Dimensions,
            double SheetThickness);
    }
}
