/*
 * Declares a late-bound COM dispatch interface for a track that holds segments. It has a settable
 * Type, a read-only segment count, and methods that fetch, remove and add a segment. Segments
 * cross the boundary as IDispatch pointers typed object, so callers cast the result of Segment.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("B34BD060-1868-11D0-8879-00A02476FC4A")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface Track
    {
        
        [DispId(1)]
        object Application
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(1)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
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
        int NumberOfSegments
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(3)]
            get;
        }
        
        /// <summary>
        /// Returns the segment at Index as a dispatch wrapper. Which indexes are valid is decided
        /// by the server.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Segment(int Index);
        
        /// <summary>
        /// The int result is marshaled as an HRESULT-typed status value, not as a segment count or
        /// index.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Error)]
        int RemoveSegment(int Index);
        
        /// <summary>
        /// The segment argument is passed as an IDispatch pointer, and nothing is returned to
        /// confirm the addition.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(6)]
        void AddSegment([MarshalAs(UnmanagedType.IDispatch)] object Segment);
    }
}
