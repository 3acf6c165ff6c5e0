// stubs/CadHost: a plain stand-in of the CAD host (not the host itself). What the PRO Active
// Manager (040) sets on an element's BOM fields besides the declared getters: the BOM setting
// (part number, description, user quantity) and, for an assembly, its expansion state in the BOM,
// each the counterpart of GetBOMSetting / GetExpansionStateInBOM.
namespace CadHost
{
    public partial class Element
    {
        public void SetBOMSetting(string bstrPartNumber, string bstrDescription, bool vbUseUserSetQuantity, double dQuantity)
        {
            Shape.BOMPartNo = bstrPartNumber ?? "";
            Shape.BOMDescription = bstrDescription ?? "";
            Shape.UseUserSetBOMQuantity = vbUseUserSetQuantity;
            if (vbUseUserSetQuantity) Shape.UserSetBOMQuantity = dQuantity;
        }

        public void SetExpansionStateInBOM(bool vbExpand, bool vbCountParentNotIncluded)
        {
            Shape.ExpandedInBOM = vbExpand;
            Shape.CountParentNotIncludedInBOM = vbCountParentNotIncluded;
        }
    }
}
