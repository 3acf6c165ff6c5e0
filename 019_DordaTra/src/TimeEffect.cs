/*
 * Declares a late-bound COM dispatch interface for a time effect. Besides a read-only Application,
 * it has read-write Type, Repeats, Lap, Reverse and Strength properties. Each access is an
 * IDispatch call resolved by DispId 1 to 6, so changing a DispId would send the call to a
 * different server member.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("DDC43AA0-1866-11D0-8879-00A02476FC4A")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface TimeEffect
    {
        
        [DispId(1)]
        object Application
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// Unlike TrackGroup's Type, this Type has a setter, so code can change the effect's kind
        /// after it has been obtained.
        /// </summary>
        [DispId(2)]
        int Type
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(2)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(2)]
            set;
        }
        
        [DispId(3)]
        int Repeats
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(3)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(3)]
            set;
        }
        
        /// <summary>
        /// Lap and Reverse are bool, which dispatch calls carry as VARIANT_BOOL, where true is -1
        /// and false is 0.
        /// </summary>
        [DispId(4)]
        bool Lap
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(4)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(4)]
            set;
        }
        
        [DispId(5)]
        bool Reverse
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(5)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(5)]
            set;
        }
        
        /// <summary>
        /// A double property with no range enforced here, so any limits are checked only by the
        /// server.
        /// </summary>
        [DispId(6)]
        double Strength
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(6)]
            get;
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(6)]
            set;
        }
    }
}
