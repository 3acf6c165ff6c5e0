/*
 * Declares a late-bound COM dispatch interface for a group of tracks. It exposes a read-only Type
 * and track count, and methods that add, remove and fetch tracks by index. New and fetched tracks
 * come back as dispatch objects typed object.
 */
namespace DordaTra
{
    using System;
    using System.Runtime.CompilerServices;
    using System.Runtime.InteropServices;
    
    
    [Guid("3DC06D20-186C-11D0-8879-00A02476FC4A")]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [ComImport()]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    public interface TrackGroup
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
        }
        
        [DispId(3)]
        int NumberOfTracks
        {
            [MethodImpl(MethodImplOptions.InternalCall)]
            [DispId(3)]
            get;
        }
        
        /// <summary>
        /// The int argument chooses the kind of track to create, and the new track comes back as a
        /// dispatch wrapper for the caller to cast.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(4)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object AddTrackWithSegment(int Type);
        
        /// <summary>
        /// As with Track.RemoveSegment, the result is an HRESULT-typed status value.
        /// </summary>
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(5)]
        [return: MarshalAs(UnmanagedType.Error)]
        int RemoveTrack(int Index);
        
        [MethodImpl(MethodImplOptions.InternalCall | MethodImplOptions.PreserveSig)]
        [DispId(6)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Track(int Index);
    }
}
