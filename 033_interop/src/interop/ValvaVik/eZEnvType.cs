/*
 * Environment kinds, where the nonzero values 1, 2, 4 and 8 each occupy a distinct bit.
 */
namespace interop.ValvaVik {
    using System.Security;
    using System.Security.Permissions;
    
    
    public enum eZEnvType {
        
        Z_ENV_UNDEF = 0,
        
        Z_ENV_NONE = 1,
        
        Z_ENV_SCENE = 2,
        
        Z_ENV_DRAWING = 4,
        
        Z_ENV_CUSTOM = 8,
    }
}
