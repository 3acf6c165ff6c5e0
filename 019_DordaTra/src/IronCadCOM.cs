/*
 * Declares the managed side of a COM automation object model so .NET code can drive an external
 * application late-bound through IDispatch. Each interface maps member names to the DispIds the
 * server expects, and the marshaling attributes decide how strings, arrays, variants and
 * enumerators cross the boundary. Most getters return further objects typed only as object
 * (IDispatch), and callers cast what a property or Item call returned to a matching interface,
 * such as Configurations, to go on. Constants holds the ProgID and class-ID strings, and the
 * ComVisible(false) delegates give managed handlers one matching signature per event method of
 * DModelBookEvents and DPageEvents.
 */
namespace DordaTra {
    using System.Runtime.InteropServices;
    using System.Runtime.CompilerServices;
    using System;
    using System.Collections;
    using System.Reflection;

    /// <summary>
    /// Dispatch-only interface: every call goes through IDispatch::Invoke using the DispId, not a
    /// vtable slot, so member order here does not matter but each DispId must match the server's;
    /// changing one makes the call reach a different member or fail at runtime.
    /// </summary>
    [ComImport()]
    [Guid("3DE05019-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface ConfigurationManager {
        
        [DispId(1)]
        object Application {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(2)]
        object ActiveConfiguration {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(3)]
        object DefaultConfiguration {
            [DispId(3)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// Typed as object although an interface named Configurations exists below; the returned
        /// IDispatch must be cast before its Count, Add or Item can be called early-bound.
        /// </summary>
        [DispId(4)]
        object Configurations {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        /// <summary>
        /// Takes no arguments and returns nothing, so any failure surfaces only as an exception
        /// from the dispatch call.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void UpdateAllConfigurations();
    }

    /// <summary>
    /// Collection interface: DefaultMember("Item") together with Item's DispId 0 (DISPID_VALUE)
    /// makes Item the default member, and the DispId -4 enumerator lets foreach walk the collection
    /// from C#.
    /// </summary>
    [ComImport()]
    [Guid("3DE05037-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    [DefaultMember("Item")]
    public interface Configurations : System.Collections.IEnumerable {
        
        [DispId(1)]
        object Application {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(2)]
        int Count {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            get;
        }
		
		/// <summary>
		/// Name is marshaled as a BSTR, and the three flags go through as booleans; the object the
		/// server hands back arrives as IDispatch and is returned untyped.
		/// </summary>
		[DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Add(
                        [In, MarshalAs(UnmanagedType.BStr)] 
                            string Name, 
                        [In]
                            bool DefaultSuppressed, 
                        [In]
                            bool StorePosition, 
                        [In]
                            bool StoreIShape);

        /// <summary>
        /// DispId 0 is the standard DISPID_VALUE, so late-bound callers that index the object
        /// directly reach this method; the index base is decided by the server.
        /// </summary>
        [DispId(0)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.IDispatch)]
        object Item([In] int Index);
		   
        /// <summary>
        /// DispId -4 is the standard DISPID_NEWENUM; the custom marshaler wraps the server's
        /// IEnumVARIANT in a System.Collections.IEnumerator, and new is needed because the
        /// signature matches the inherited IEnumerable.GetEnumerator.
        /// </summary>
        [DispId(-4)]
		[TypeLibFunc(TypeLibFuncFlags.FHidden)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        [return: MarshalAs(UnmanagedType.CustomMarshaler, MarshalType="System.Runtime.InteropServices.CustomMarshalers.EnumeratorToEnumVariantMarshaler, CustomMarshalers, Version=4.0.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a")]
        new System.Collections.IEnumerator GetEnumerator();
    }

    /// <summary>
    /// Static holder of compile-time constants; const values are copied into calling code when it
    /// is built, so callers compiled against an older value keep it until rebuilt.
    /// </summary>
    [Guid("00028F61-0000-0000-C010-000000000000")]
    public static class Constants {
        
        /// <summary>
        /// A ProgID-form string, the kind Type.GetTypeFromProgID takes to find a registered COM
        /// class.
        /// </summary>
        [MarshalAs(UnmanagedType.LPStr)]
        public const string triApp = "IronCAD.Application";
        
        /// <summary>
        /// Rounded to six decimals: 3.141593 exceeds Math.PI (3.14159265…) by about 3.5e-7, so
        /// angles converted with it differ slightly from ones using Math.PI.
        /// </summary>
        public const double triPI = 3.141593;
        
        /// <summary>
        /// Stored as a brace-wrapped GUID string, which new Guid(string) parses directly when a
        /// Guid value is needed.
        /// </summary>
        [MarshalAs(UnmanagedType.LPStr)]
        public const string triClassIDCustomProperties = "{3DE10049-922D-11CF-AC2E-00A024581E5C}";
        
        [MarshalAs(UnmanagedType.LPStr)]
        public const string triClassIDBOMProperties = "{3DE1004A-922D-11CF-AC2E-00A024581E5C}";
    }

    /// <summary>
    /// Pairs two read/write style objects with two read-only lists of style names; the thread type
    /// travels as its enum value, and the runout flag as a boolean.
    /// </summary>
    [ComImport()]
    [Guid("3DE0500E-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CosmeticThreadDefault {
        
        [DispId(1)]
        object HiddenStyle {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [DispId(1)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        
        [DispId(2)]
        object SolidStyle {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [DispId(2)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
        
        /// <summary>
        /// The server returns a SAFEARRAY of BSTRs, which the marshaler copies into a new string[]
        /// on each read, so edits to the array do not reach the server.
        /// </summary>
        [DispId(3)]
        string[] SolidStyleList {
            [DispId(3)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)]
            get;
        }
        
        [DispId(4)]
        string[] HiddenStyleList {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.SafeArray, SafeArraySubType = VarEnum.VT_BSTR)]
            get;
        }
        
        /// <summary>
        /// EyeCTThreadType crosses the boundary as its underlying integer, so the enum's numeric
        /// values must match the ones the server uses.
        /// </summary>
        [DispId(5)]
        EyeCTThreadType ThreadType {
            [DispId(5)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            get;
            [DispId(5)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
        
        [DispId(6)]
        bool ThreadRunout {
            [DispId(6)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            get;
            [DispId(6)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: In()]
            set;
        }
    }

    /// <summary>
    /// ComImport class whose Guid serves as the CLSID: new CrossSectionDataClass() makes the
    /// runtime create the COM object from that class ID, and it throws COMException if the class is
    /// not registered. ClassInterfaceType.None means no class interface is generated, so members
    /// are reached through the listed interfaces.
    /// </summary>
    [Guid("3DE1009F-922D-11CF-AC2E-00A024581E5C")]
    [ClassInterface(ClassInterfaceType.None)]
    [TypeLibType(TypeLibTypeFlags.FCanCreate)]
    [ComImport()]
    public class CrossSectionDataClass : IXSectionData, CrossSectionData {
        
        /// <summary>
        /// The shape argument is passed as IDispatch, and the bool result comes straight from
        /// DispId 15; extern with no body means the call is forwarded to the COM object.
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        public virtual extern bool ComputeCrossSectionProps([MarshalAs(UnmanagedType.IDispatch)] object SurfaceShape);
    }
    
    /// <summary>
    /// Base curve view: Type and Index are read-only, while Datum can be both read and assigned.
    /// </summary>
    [ComImport()]
    [Guid("0002C531-0000-0000-C000-000000000050")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface Curve {
        
        [DispId(1)]
        int Type {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(2)]
        int Index {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }

        [DispId(3)]
        int Datum
        {
            [DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
            [DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            set;
        }
    }
    
    /// <summary>
    /// Repeats Curve's Type, Index and Datum under the same DispIds 1 to 3, so code written against
    /// either interface sends the same dispatch ids for those members.
    /// </summary>
    [ComImport()]
    [Guid("00028F45-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CurveBSpline {
        
        [DispId(1)]
        int Type {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(2)]
        int Index {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
		
		[DispId(3)]
		int Datum
		{
			[DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
			[DispId(3)]
            [MethodImpl(MethodImplOptions.InternalCall)]
			set;
		}
        
        /// <summary>
        /// UnmanagedType.Struct marshals each object as a VARIANT, so a managed array arrives as a
        /// SAFEARRAY inside a VARIANT and a null reference arrives as VT_EMPTY.
        /// </summary>
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetDefinition(
                        int Degree, 
                        bool Periodic, 
                        bool Closed,
                        [MarshalAs(UnmanagedType.Struct)] 
                            object ControlPoints, 
                        [MarshalAs(UnmanagedType.Struct)] 
                            object Weights, 
                        [MarshalAs(UnmanagedType.Struct)] 
                            object Knots);
        
        /// <summary>
        /// Same parameter layout as SetDefinition, but the point array goes to DispId 5 as
        /// FitPoints rather than ControlPoints.
        /// </summary>
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void SetDefinitionByFitPoints(
                        int Degree, 
                        bool Periodic, 
                        bool Closed,
                        [MarshalAs(UnmanagedType.Struct)] 
                            object FitPoints, 
                        [MarshalAs(UnmanagedType.Struct)] 
                            object Weights, 
                        [MarshalAs(UnmanagedType.Struct)] 
                            object Knots);
        
        [DispId(6)]
        int Degree {
            [DispId(6)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(7)]
        bool Periodic {
            [DispId(7)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(8)]
        bool Closed {
            [DispId(8)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// Read back as an int, not the array handed to SetDefinition; single point values are
        /// fetched one index at a time through GetControlPoint, and FitPoints, Weights and Knots
        /// follow the same pattern.
        /// </summary>
        [DispId(9)]
        int ControlPoints {
            [DispId(9)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(10)]
        int FitPoints {
            [DispId(10)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(11)]
        int Weights {
            [DispId(11)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(12)]
        int Knots {
            [DispId(12)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// The server writes both coordinates into the ref arguments; C# needs them assigned before
        /// the call, and their old values are overwritten.
        /// </summary>
        [DispId(13)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetControlPoint(int Index, ref double X, ref double Y);
        
        [DispId(14)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void GetFitPoint(int Index, ref double X, ref double Y);
        
        /// <summary>
        /// Returns one double per index; GetKnot below works the same way for knots.
        /// </summary>
        [DispId(15)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        double GetWeight(int Index);
        
        [DispId(16)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        double GetKnot(int Index);
    }
    
    /// <summary>
    /// Unlike Configurations, the indexer sits at DispId 4 rather than 0, so it is not the default
    /// member; C# code still reaches it with curves[i] through the declared indexer.
    /// </summary>
    [ComImport()]
    [Guid("00028F1D-0000-0000-C000-000000000046")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface Curves {
        
        [DispId(1)]
        int Count {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            get;
        }
        
        [DispId(2)]
        object Application {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Remove(int Index);
        
        /// <summary>
        /// The setter passes the assigned object as IDispatch, so a value must be a COM object or
        /// null.
        /// </summary>
        [DispId(4)]
        object this[int Index] {
            [DispId(4)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
            [DispId(4)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [param: MarshalAs(UnmanagedType.IDispatch)]
            set;
        }
    }
    
    /// <summary>
    /// Read-only view of a BOM table object plus its row information, fetched one row at a time by
    /// index.
    /// </summary>
    [ComImport()]
    [Guid("3DE04018-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface CustomBOMHook {
        
        [DispId(1)]
        object BOMTable {
            [DispId(1)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
        
        [DispId(2)]
        int RowInfoCount {
            [DispId(2)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            get;
        }
        
        /// <summary>
        /// IndexerName makes the indexer show up as BOMRowInfo to reflection and to languages
        /// without indexer syntax, while C# code writes hook[i]; RowInfoCount and each row read are
        /// separate dispatch calls.
        /// </summary>
        [DispId(3)]
        [IndexerName("BOMRowInfo")]
        object this[[In()] int Index] {
            [DispId(3)]
            [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
            [return: MarshalAs(UnmanagedType.IDispatch)]
            get;
        }
    }

    /// <summary>
    /// Event interface that a sink implements to receive model-book notifications by DispId.
    /// </summary>
    [ComImport()]
    [Guid("3DE05008-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface DModelBookEvents {
        
        /// <summary>
        /// Cancel is marshaled [In, Out], so a value the sink assigns travels back to the caller of
        /// the event.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Close([In, Out] ref bool Cancel);
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Open();
        
        /// <summary>
        /// The lowercase member name is part of the declared interface; the call itself is bound by
        /// DispId 3.
        /// </summary>
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void save();
    }

    /// <summary>
    /// One delegate per event method with a matching signature; ComVisible(false) keeps these
    /// delegates out of COM type information.
    /// </summary>
    [ComVisible(false)]
    public delegate void DModelBookEvents_CloseEventHandler(
                    [In] ref bool Cancel);
    [ComVisible(false)]
    public delegate void DModelBookEvents_OpenEventHandler();
    [ComVisible(false)]
    public delegate void DModelBookEvents_saveEventHandler();
    
    /// <summary>
    /// Ten page events at DispIds 1 to 10: lifecycle (Close, Open, save), selection, mouse clicks
    /// and drops to the scene.
    /// </summary>
    [ComImport()]
    [Guid("3DE05004-922D-11CF-AC2E-00A024581E5C")]
    [InterfaceType(ComInterfaceType.InterfaceIsIDispatch)]
    [TypeLibType(TypeLibTypeFlags.FDispatchable)]
    public interface DPageEvents {
        
        /// <summary>
        /// The only event here with a return value: the sink's bool is passed back through the
        /// dispatch call.
        /// </summary>
        [DispId(1)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        bool Close();
        
        [DispId(2)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void Open();
        
        [DispId(3)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void save();
        
        [DispId(4)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnSelection();
        
        [DispId(5)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnMButtonDblClick();
        
        [DispId(6)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnLButtonClick();
        
        [DispId(7)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnRButtonClick();
        
        [DispId(8)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void OnLButtonDblClick();

        [DispId(9)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void BeforeDropToScene();

        [DispId(10)]
        [MethodImpl(MethodImplOptions.PreserveSig | MethodImplOptions.InternalCall)]
        void AfterDropToScene();
    }

    /// <summary>
    /// Delegates mirroring DPageEvents one to one, listed alphabetically rather than in DispId
    /// order; only the names and signatures have to match the event methods.
    /// </summary>
    [ComVisible(false)]
    public delegate void DPageEvents_AfterDropToSceneEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_BeforeDropToSceneEventHandler();
    /// <summary>
    /// Returns bool to match DPageEvents.Close, so a handler must produce a value.
    /// </summary>
    [ComVisible(false)]
    public delegate bool DPageEvents_CloseEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OnLButtonClickEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OnLButtonDblClickEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OnMButtonDblClickEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OnRButtonClickEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OnSelectionEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_OpenEventHandler();
    [ComVisible(false)]
    public delegate void DPageEvents_saveEventHandler();
}
