/*
 * Declares COM interop types: three hidden sink classes, each implementing one event interface and
 * holding an integer cookie that starts at zero, plus a creatable COM class whose Start and Stop
 * have no managed bodies and are dispatched by the runtime to the COM object.
 */
namespace interop.ValvaVik {
  using System;
  using System.Runtime.InteropServices;
  
  
  /// <summary>
  /// ClassInterfaceType.None means COM sees only the implemented event interface, and FHidden marks
  /// the type hidden in the type library.
  /// </summary>
  [System.Runtime.InteropServices.ClassInterfaceAttribute ( System.Runtime.InteropServices.ClassInterfaceType.None )]
  [System.Runtime.InteropServices.TypeLibTypeAttribute ( System.Runtime.InteropServices.TypeLibTypeFlags.FHidden )]
  public sealed class _IZTDViewEvents_SinkHelper : _IZTDViewEvents {
    
    /// <summary>
    /// Public so other code can store a connection cookie here; it stays zero until assigned.
    /// </summary>
    public int m_dwCookie;
    
    /// <summary>
    /// Internal, so only this assembly can create a sink.
    /// </summary>
    internal _IZTDViewEvents_SinkHelper() {
      this.m_dwCookie = 0;
    }
  }

  [System.Runtime.InteropServices.ClassInterfaceAttribute ( System.Runtime.InteropServices.ClassInterfaceType.None )]
  [System.Runtime.InteropServices.TypeLibTypeAttribute ( System.Runtime.InteropServices.TypeLibTypeFlags.FHidden )]
  public sealed class _IZTDLinkedSceneEvents_SinkHelper : _IZTDLinkedSceneEvents {
    
    public int m_dwCookie;
    
    internal _IZTDLinkedSceneEvents_SinkHelper() {
      this.m_dwCookie = 0;
    }
  }

  [System.Runtime.InteropServices.ClassInterfaceAttribute ( System.Runtime.InteropServices.ClassInterfaceType.None )]
  [System.Runtime.InteropServices.TypeLibTypeAttribute ( System.Runtime.InteropServices.TypeLibTypeFlags.FHidden )]
  public sealed class _IZDalraRelSceneDocEvents_SinkHelper : _IZDalraRelSceneDocEvents {
    
    public int m_dwCookie;
    
    internal _IZDalraRelSceneDocEvents_SinkHelper() {
      this.m_dwCookie = 0;
    }
  }

  /// <summary>
  /// ComSourceInterfaces names the event interface as a null-separated list ending in two nulls.
  /// </summary>
  [System.Runtime.InteropServices.ComImportAttribute ( ), Guid("4FB6FA4F-C68F-4DD8-89FD-3CB8E6BF16DA"), ClassInterfaceAttribute ( ClassInterfaceType.None ), TypeLibTypeAttribute ( TypeLibTypeFlags.FCanCreate | TypeLibTypeFlags.FHidden ), ComSourceInterfacesAttribute ( "interop.ValvaVik._IZInteractorEvents\x0\x0" )]
  public class CZInteractorClass : IZInteractor, CZInteractor, _IZInteractorEvents_Event {

    /// <summary>
    /// InternalCall plus extern means the runtime forwards the call to the COM object as DispId 1.
    /// </summary>
    [System.Runtime.CompilerServices.MethodImplAttribute(  System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    [System.Runtime.InteropServices.DispIdAttribute ( 1)]
    public virtual extern void Start();
    
    [System.Runtime.CompilerServices.MethodImplAttribute(  System.Runtime.CompilerServices.MethodImplOptions.InternalCall)]
    [System.Runtime.InteropServices.DispIdAttribute ( 2)]
    public virtual extern void Stop();
  }
}
