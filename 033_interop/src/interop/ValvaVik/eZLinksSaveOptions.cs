/*
 * Link-handling choices for IZSceneDoc.SaveAs, numbered 1 to 5 with no zero member, so
 * default(eZLinksSaveOptions) names none of them.
 */
namespace interop.ValvaVik {
    using System.Security;
    using System.Security.Permissions;
    
    
    public enum eZLinksSaveOptions {
        
        Z_LINKS_SAVE_ALL = 1,
        
        Z_LINKS_SAVE_MODIFIED = 2,
        
        Z_LINKS_COPY_ALL = 3,
        
        Z_LINKS_COPY_MODIFIED = 4,
        
        Z_LINKS_IGNORE = 5,
    }
}
