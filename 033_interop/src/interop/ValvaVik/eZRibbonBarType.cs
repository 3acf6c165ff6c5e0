/*
 * Bar kinds for IZEnvironment.GetRibbonBar, whose values jump from 1 to 8.
 */
namespace interop.ValvaVik {
    using System.Security;
    using System.Security.Permissions;
    
    
    public enum eZRibbonBarType {
        
        Z_RIBBONBAR = 0,
        
        Z_STATUSBAR = 1,
        
        Z_OTHER = 8,
    }
}
