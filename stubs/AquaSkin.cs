// Stand-in for the third-party SkinSoft AquaSkin skinning component: it holds the settings
// Form1's designer sets and changes no look.
using System.ComponentModel;

namespace SkinSoft.AquaSkin
{
    public enum AquaStyle { Light, Dark }

    public enum TargetControls { None, All }

    public class AquaSkin : Component, ISupportInitialize
    {
        public AquaSkin(IContainer container) { container.Add(this); }

        public AquaStyle AquaStyle { get; set; }
        public string ExcludeTag { get; set; }
        public Licensing.AquaSkinLicense License { get; set; }
        public TargetControls TargetControls { get; set; }

        public void BeginInit() { }
        public void EndInit() { }
    }
}

namespace SkinSoft.AquaSkin.Licensing
{
    public class AquaSkinLicense
    {
    }
}
