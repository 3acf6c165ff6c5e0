/*
 * Numbers the selection kinds from 1 to 8 with no zero member, so default(UISelect_Type) is 0 and
 * matches none of the named values.
 */
namespace DordaTra
{
    
    
    public enum UISelect_Type
    {
        
        UISelect_Shape = 1,

        UISelect_Child = 2,
        
        UISelect_Child_TriBall = 3,
        
        UISelect_Child_Handle = 4,
        
        UISelect_Child_Anchor = 5,
        
        UISelect_Child_Dimension = 6,
        
        UISelect_Child_2DProfile = 7,
        
        UISelect_Child_AttachmentPt = 8,
    }
}
