// Stand-in, under Mono only, for what Windows gives WordMachine and Mono 6.8 here lacks:
// - the shell's opening of a web address or document: Process.Start with UseShellExecute hands
//   the target to xdg-open (Mono's own shell execute never runs it);
// - the web browser engine behind WebBrowser: a navigation is kept as the control's Url, the
//   control is never busy, and Url = Nothing unloads the page instead of throwing;
// - drawing a double buffer onto a device context (BufferedGraphics.Render(IntPtr), which Mono
//   leaves unimplemented): it is drawn on Graphics.FromHdc of that context.
// Installed by this assembly's module initializer, which runs the first time the program uses
// a type of this assembly (Form1 does so as it is created); the GlassUI example and GlassUI's
// tests run it at their start.
using System;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using HarmonyLib;

namespace System.Runtime.CompilerServices
{
    [AttributeUsage(AttributeTargets.Method)]
    internal sealed class ModuleInitializerAttribute : Attribute { }
}

namespace Stubs
{
    internal static class MonoShims
    {
        private static readonly ConditionalWeakTable<WebBrowser, Uri> pages = new ConditionalWeakTable<WebBrowser, Uri>();

        [ModuleInitializer]
        internal static void Install()
        {
            if (Type.GetType("Mono.Runtime") == null) return;
            var harmony = new Harmony("stubs.monoshims");
            harmony.Patch(AccessTools.Method(typeof(Process), nameof(Process.Start), new[] { typeof(ProcessStartInfo) }),
                prefix: new HarmonyMethod(typeof(MonoShims), nameof(ShellStart)));
            harmony.Patch(AccessTools.PropertySetter(typeof(WebBrowser), nameof(WebBrowser.Url)),
                prefix: new HarmonyMethod(typeof(MonoShims), nameof(SetUrl)));
            harmony.Patch(AccessTools.PropertyGetter(typeof(WebBrowser), nameof(WebBrowser.Url)),
                prefix: new HarmonyMethod(typeof(MonoShims), nameof(GetUrl)));
            harmony.Patch(AccessTools.PropertyGetter(typeof(WebBrowser), nameof(WebBrowser.IsBusy)),
                prefix: new HarmonyMethod(typeof(MonoShims), nameof(NotBusy)));
            harmony.Patch(AccessTools.Method(typeof(BufferedGraphics), nameof(BufferedGraphics.Render), new[] { typeof(IntPtr) }),
                prefix: new HarmonyMethod(typeof(MonoShims), nameof(RenderToDC)));
        }

        private static bool ShellStart(ProcessStartInfo startInfo, ref Process __result)
        {
            // Without a file name Process.Start itself throws, as it does on Windows.
            if (!startInfo.UseShellExecute || startInfo.FileName.Length == 0) return true;
            var open = new ProcessStartInfo("xdg-open", "\"" + startInfo.FileName.Replace("\"", "\\\"") + "\"") { UseShellExecute = false };
            __result = Process.Start(open);
            return false;
        }

        private static bool SetUrl(WebBrowser __instance, Uri value)
        {
            pages.Remove(__instance);
            if (value != null) pages.Add(__instance, value);
            return false;
        }

        private static bool GetUrl(WebBrowser __instance, ref Uri __result)
        {
            pages.TryGetValue(__instance, out __result);
            return false;
        }

        // The parameter is named as Mono names it.
        private static bool RenderToDC(BufferedGraphics __instance, IntPtr targetDC)
        {
            using (Graphics target = Graphics.FromHdc(targetDC))
                __instance.Render(target);
            return false;
        }

        private static bool NotBusy(ref bool __result)
        {
            __result = false;
            return false;
        }
    }
}
