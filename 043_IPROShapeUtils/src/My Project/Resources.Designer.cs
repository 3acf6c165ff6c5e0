namespace IPROShapeUtils.My.Resources {
    /// <summary>
    ///   The strings of My Project\Resources.resx, under the name ShapeUtils.cs reads them.
    /// </summary>
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        internal Resources() {
        }
        
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    resourceMan = new global::System.Resources.ResourceManager("IPROShapeUtils.My.Resources.Resources", typeof(Resources).Assembly);
                }
                return resourceMan;
            }
        }
        
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        internal static string SN_COUNTPART {
            get {
                return ResourceManager.GetString("SN_COUNTPART", resourceCulture);
            }
        }
        
        internal static string SNPARTUPDATED {
            get {
                return ResourceManager.GetString("SNPARTUPDATED", resourceCulture);
            }
        }
    }
}
