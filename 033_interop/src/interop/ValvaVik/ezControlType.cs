/*
 * Control kinds, with 0 as the undefined default, then popup and button.
 */
namespace interop.ValvaVik {
    using System.Security;
    using System.Security.Permissions;
    
    
    public enum ezControlType {
        
        Z_CONTROL_UNDEF = 0,
        
        Z_CONTROL_POPUP = 1,
        
        Z_CONTROL_BUTTON = 2,
    }
}
