using System;
using System.ComponentModel;
using System.Reflection;
using System.Resources;

namespace GlassUI
{
    /// <summary>
    /// Description read from resources: GlassUI's own, or those of a named assembly such as
    /// System.Windows.Forms. Where nothing is found, the key itself is the description.
    /// </summary>
    [AttributeUsage(AttributeTargets.All)]
    internal sealed class GlassUIDescriptionAttribute : DescriptionAttribute
    {
        private readonly string assemblyName;
        private bool looked;

        public GlassUIDescriptionAttribute(string key)
            : base(key)
        {
        }

        public GlassUIDescriptionAttribute(string key, string assemblyName)
            : base(key)
        {
            this.assemblyName = assemblyName;
        }

        public override string Description
        {
            get
            {
                // Looked up once, on first read; the key stays when the lookup fails.
                if (!looked)
                {
                    looked = true;
                    string text = null;
                    try
                    {
                        text = GetResourceManager()?.GetString(DescriptionValue);
                    }
                    catch (Exception)
                    {
                        // Missing or unreadable resources (Mono has none for Windows Forms).
                    }
                    if (!string.IsNullOrEmpty(text))
                        DescriptionValue = text;
                }
                return DescriptionValue;
            }
        }

        private ResourceManager GetResourceManager()
        {
            if (assemblyName == null)
                return Properties.Resources.ResourceManager;

            // The named assembly's main resources carry its own name, e.g. "System.Windows.Forms".
            foreach (Assembly assembly in AppDomain.CurrentDomain.GetAssemblies())
            {
                if (assembly.GetName().Name == assemblyName)
                    return new ResourceManager(assemblyName, assembly);
            }
            return null;
        }
    }
}
