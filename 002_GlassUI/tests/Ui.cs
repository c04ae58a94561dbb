using System;
using System.Collections.Concurrent;
using System.Diagnostics;
using System.Drawing;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Runtime.ExceptionServices;
using System.Threading;
using System.Windows.Forms;
using Xunit;

// Forms are kept off parallel test threads.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace GlassUI.Tests
{
    /// <summary>
    /// Runs each test body on one STA thread, as a program runs its forms, and reaches the
    /// protected members through which Windows Forms hands input and painting to a control.
    /// </summary>
    internal static class Ui
    {
        private static readonly BlockingCollection<Action> work = new BlockingCollection<Action>();
        private static readonly Thread uiThread = StartUiThread();

        private static Thread StartUiThread()
        {
            // Under Mono, the stand-ins from stubs/ for what Windows gives a program.
            RuntimeHelpers.RunModuleConstructor(Assembly.Load("Stubs").ManifestModule.ModuleHandle);
            Thread thread = new Thread(() =>
            {
                foreach (Action item in work.GetConsumingEnumerable())
                    item();
            });
            thread.SetApartmentState(ApartmentState.STA);
            thread.IsBackground = true;
            thread.Start();
            return thread;
        }

        public static void Run(Action body)
        {
            ExceptionDispatchInfo failure = null;
            using (ManualResetEventSlim done = new ManualResetEventSlim())
            {
                work.Add(() =>
                {
                    try
                    {
                        body();
                    }
                    catch (Exception ex)
                    {
                        failure = ExceptionDispatchInfo.Capture(ex);
                    }
                    done.Set();
                });
                done.Wait();
            }
            failure?.Throw();
        }

        /// <summary>Pumps messages (timers included) until the condition holds or time runs out.</summary>
        public static bool WaitFor(Func<bool> condition, int milliseconds = 5000)
        {
            Stopwatch watch = Stopwatch.StartNew();
            while (!condition())
            {
                if (watch.ElapsedMilliseconds > milliseconds) return false;
                Application.DoEvents();
                Thread.Sleep(10);
            }
            return true;
        }

        /// <summary>Shows a GlassForm holding the controls and lets it settle.</summary>
        public static GlassForm Show(params Control[] controls)
        {
            GlassForm form = new GlassForm();
            form.Controls.AddRange(controls);
            form.Show();
            WaitFor(() => false, 50);
            return form;
        }

        /// <summary>Calls a protected method, e.g. OnMouseDown, as Windows Forms would.</summary>
        public static object Call(object target, string method, params object[] args)
        {
            foreach (MethodInfo info in target.GetType().GetMethods(BindingFlags.Instance | BindingFlags.Public | BindingFlags.NonPublic))
            {
                if (info.Name == method && info.GetParameters().Length == args.Length)
                    return info.Invoke(target, args);
            }
            throw new MissingMethodException(target.GetType().Name, method);
        }

        /// <summary>Hands a window message to the control's WndProc and returns its result.</summary>
        public static IntPtr Send(Control control, int msg, IntPtr wParam, IntPtr lParam)
        {
            object[] args = { Message.Create(control.Handle, msg, wParam, lParam) };
            typeof(Control).GetMethod("WndProc", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(control, args);
            return ((Message)args[0]).Result;
        }

        public static MouseEventArgs Mouse(MouseButtons button, int x, int y, int delta = 0)
        {
            return new MouseEventArgs(button, button == MouseButtons.None ? 0 : 1, x, y, delta);
        }

        public static void Key(Control control, Keys key)
        {
            Call(control, "OnKeyDown", new KeyEventArgs(key));
            Call(control, "OnKeyUp", new KeyEventArgs(key));
        }

        /// <summary>Moves the mouse pointer to a point of the control.</summary>
        public static void Pointer(Control control, int x, int y)
        {
            Point target = control.PointToScreen(new Point(x, y));
            Cursor.Position = target;
            Assert.True(WaitFor(() => Cursor.Position == target));
        }

        /// <summary>
        /// A point measured from the control's outer top-left (non-client area included), on the
        /// screen and packed as WM_NC* mouse messages carry it.
        /// </summary>
        public static IntPtr ScreenPoint(Control control, int x, int y)
        {
            Point point = control.Parent.PointToScreen(new Point(control.Left + x, control.Top + y));
            return GlassUtilities.MAKELPARAM(point.X, point.Y);
        }

        /// <summary>Counts the pixels of the area that match.</summary>
        public static int Count(Bitmap bitmap, Rectangle area, Func<Color, bool> match)
        {
            int count = 0;
            area.Intersect(new Rectangle(Point.Empty, bitmap.Size));
            for (int x = area.Left; x < area.Right; x++)
                for (int y = area.Top; y < area.Bottom; y++)
                    if (match(bitmap.GetPixel(x, y))) count++;
            return count;
        }

        public static Bitmap Solid(Color color, int size = 16)
        {
            Bitmap bitmap = new Bitmap(size, size);
            using (Graphics graphics = Graphics.FromImage(bitmap))
                graphics.Clear(color);
            return bitmap;
        }

        /// <summary>Paints the control into a bitmap as its WM_PAINT would.</summary>
        public static Bitmap Paint(Control control)
        {
            Bitmap bitmap = new Bitmap(control.Width, control.Height);
            using (Graphics graphics = Graphics.FromImage(bitmap))
            {
                PaintEventArgs args = new PaintEventArgs(graphics, new Rectangle(Point.Empty, control.Size));
                Call(control, "OnPaintBackground", args);
                Call(control, "OnPaint", args);
            }
            return bitmap;
        }
    }
}
