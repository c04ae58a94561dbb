namespace GlassUI.Properties {
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0")]
    internal class Resources {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;

        [global::System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal Resources() {
        }

        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Resources.ResourceManager ResourceManager {
            get {
                if ((object.ReferenceEquals(resourceMan, null))) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("GlassUI.Properties.Resources", typeof(Resources).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        internal static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }

        internal static string AddPanel {
            get {
                return ResourceManager.GetString("AddPanel", resourceCulture);
            }
        }
        
        internal static string BorderStyleDescription {
            get {
                return ResourceManager.GetString("BorderStyleDescription", resourceCulture);
            }
        }
        
        internal static string CheckBoxCheckColorDescription {
            get {
                return ResourceManager.GetString("CheckBoxCheckColorDescription", resourceCulture);
            }
        }
        
        internal static string CornerRadiusDescription {
            get {
                return ResourceManager.GetString("CornerRadiusDescription", resourceCulture);
            }
        }
        
        internal static string DefaultToGlassDescription {
            get {
                return ResourceManager.GetString("DefaultToGlassDescription", resourceCulture);
            }
        }
        
        internal static string DoubleBufferChildrenDescription {
            get {
                return ResourceManager.GetString("DoubleBufferChildrenDescription", resourceCulture);
            }
        }
        
        internal static string DWMCompositionChangedDescription {
            get {
                return ResourceManager.GetString("DWMCompositionChangedDescription", resourceCulture);
            }
        }
        
        internal static string ExtendCaptionDescription {
            get {
                return ResourceManager.GetString("ExtendCaptionDescription", resourceCulture);
            }
        }
        
        internal static string GlassFormGlowColorDescription {
            get {
                return ResourceManager.GetString("GlassFormGlowColorDescription", resourceCulture);
            }
        }
        
        internal static string GlassMarginDescription {
            get {
                return ResourceManager.GetString("GlassMarginDescription", resourceCulture);
            }
        }
        
        internal static string GlazeClientAreaChangedDescription {
            get {
                return ResourceManager.GetString("GlazeClientAreaChangedDescription", resourceCulture);
            }
        }
        
        internal static string GlazeClientAreaDescription {
            get {
                return ResourceManager.GetString("GlazeClientAreaDescription", resourceCulture);
            }
        }
        
        internal static string GlowColorDescription {
            get {
                return ResourceManager.GetString("GlowColorDescription", resourceCulture);
            }
        }
        
        internal static string HeaderBackColorDescription {
            get {
                return ResourceManager.GetString("HeaderBackColorDescription", resourceCulture);
            }
        }
        
        internal static string HeaderFontDescription {
            get {
                return ResourceManager.GetString("HeaderFontDescription", resourceCulture);
            }
        }
        
        internal static string HeaderForeColorDescription {
            get {
                return ResourceManager.GetString("HeaderForeColorDescription", resourceCulture);
            }
        }
        
        internal static string ListViewGroupForeColorDescription {
            get {
                return ResourceManager.GetString("ListViewGroupForeColorDescription", resourceCulture);
            }
        }
        
        internal static string ListViewHeaderBackColorDescription {
            get {
                return ResourceManager.GetString("ListViewHeaderBackColorDescription", resourceCulture);
            }
        }
        
        internal static string ListViewHeaderForeColorDescription {
            get {
                return ResourceManager.GetString("ListViewHeaderForeColorDescription", resourceCulture);
            }
        }
        
        internal static string RaisedToolStripDescription {
            get {
                return ResourceManager.GetString("RaisedToolStripDescription", resourceCulture);
            }
        }
        
        internal static string RemovePanel {
            get {
                return ResourceManager.GetString("RemovePanel", resourceCulture);
            }
        }
        
        internal static string RoundedCornersDescription {
            get {
                return ResourceManager.GetString("RoundedCornersDescription", resourceCulture);
            }
        }
        
        internal static string StackedPanelsDescription {
            get {
                return ResourceManager.GetString("StackedPanelsDescription", resourceCulture);
            }
        }
        
        internal static string ToolStripGlazePopupsDescription {
            get {
                return ResourceManager.GetString("ToolStripGlazePopupsDescription", resourceCulture);
            }
        }
        
        internal static string TrackBarThumbColorDescription {
            get {
                return ResourceManager.GetString("TrackBarThumbColorDescription", resourceCulture);
            }
        }
    }
}
