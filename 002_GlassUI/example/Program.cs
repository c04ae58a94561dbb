/*
 * Builds a demo window that puts every GlassUI control on one GlassForm at fixed pixel bounds,
 * then runs it as the application's main window. The ExampleForm constructor creates and
 * configures each control and attaches them all to the form in a single call at its end. Main
 * prepares Windows Forms, then hands control to the form's message loop until the window closes.
 */
using System;
using System.Drawing;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace GlassUI.Example
{
    /// <summary>
    /// One GlassForm holding each of GlassUI's public controls.
    /// </summary>
    internal class ExampleForm : GlassForm
    {
        public ExampleForm()
        {
            Text = "GlassUI example";
            ClientSize = new Size(640, 420);

            // Tabs across the top, drawn by the glass renderer.
            ToolStrip strip = new ToolStrip { Renderer = new GlassToolStripRenderer(), GripStyle = ToolStripGripStyle.Hidden };
            ToolStripTab home = new ToolStripTab { Text = "Home" };
            strip.Items.AddRange(new ToolStripItem[] { home, new ToolStripTab { Text = "View" }, new ToolStripTab { Text = "Help" } });
            // Home is the only tab that starts checked; View and Help keep their default state.
            home.Checked = true;

            // Left column: the simple controls.
            GlassLabel label = new GlassLabel { Text = "Name:", Location = new Point(12, 40) };
            GlassTextBox textBox = new GlassTextBox { Text = "Glass", Bounds = new Rectangle(12, 62, 180, 20) };
            GlassButton button = new GlassButton { Text = "Apply", Bounds = new Rectangle(12, 92, 90, 28), RoundedCorners = Corners.All };
            GlassCheckBox checkBox = new GlassCheckBox { Text = "Remember me", Checked = true, Bounds = new Rectangle(12, 130, 180, 24) };
            GlassRadioButton small = new GlassRadioButton { Text = "Small", Checked = true, Bounds = new Rectangle(12, 160, 90, 24) };
            // Large sits on Small's row, 90 pixels to the right (102 = 12 + 90); Small is the one
            // checked at start.
            GlassRadioButton large = new GlassRadioButton { Text = "Large", Bounds = new Rectangle(102, 160, 90, 24) };
            TrackBar trackBar = new TrackBar { Value = 4, Bounds = new Rectangle(12, 192, 180, 46) };
            // Pressing Enter anywhere on the form clicks Apply.
            AcceptButton = button;

            // Middle: a list view in groups.
            GlassListView listView = new GlassListView { View = View.Details, FullRowSelect = true, Bounds = new Rectangle(204, 40, 230, 368) };
            listView.Columns.Add("Name", 130);
            listView.Columns.Add("Size", 80);
            ListViewGroup documents = new ListViewGroup("Documents");
            ListViewGroup pictures = new ListViewGroup("Pictures");
            // The groups join the list view before the items that name them are added.
            listView.Groups.AddRange(new[] { documents, pictures });
            listView.Items.AddRange(new[]
            {
                new ListViewItem(new[] { "Letter.txt", "2 KB" }, documents),
                new ListViewItem(new[] { "Notes.txt", "1 KB" }, documents),
                new ListViewItem(new[] { "Beach.png", "340 KB" }, pictures),
                new ListViewItem(new[] { "Garden.png", "512 KB" }, pictures),
            });
            // Letter.txt, the first item, starts selected.
            listView.Items[0].Selected = true;

            // Right: a header panel and an accordion of three stacked panels.
            HeaderPanel headerPanel = new HeaderPanel { Text = "Details", Bounds = new Rectangle(446, 40, 182, 120) };
            headerPanel.Controls.Add(new GlassLabel { Text = "A panel with a header.", Location = new Point(8, 8) });
            StackedPanelControl stack = new StackedPanelControl { Bounds = new Rectangle(446, 170, 182, 238) };
            foreach (string name in new[] { "Mail", "Calendar", "Contacts" })
            {
                StackedPanel panel = new StackedPanel { Text = name };
                panel.Controls.Add(new GlassLabel { Text = name + " page", Location = new Point(8, 8) });
                // Add puts each panel into stack.Controls, so the panels keep the order Mail,
                // Calendar, Contacts.
                stack.StackedPanels.Add(panel);
            }
            // Opening Mail makes it take the stack's height left over after the three headers.
            stack.SelectedIndex = 0;

            // All eleven controls become children of the form in one call.
            Controls.AddRange(new Control[] { label, textBox, button, checkBox, small, large, trackBar, listView, headerPanel, stack, strip });
        }
    }

    internal static class Program
    {
        [STAThread]
        private static void Main()
        {
            // Under Mono, the stand-ins from stubs/ for what Windows gives a program.
            RuntimeHelpers.RunModuleConstructor(Assembly.Load("Stubs").ManifestModule.ModuleHandle);
            // Both settings must be made before any window is created, so they precede the
            // construction of ExampleForm.
            Application.EnableVisualStyles();
            Application.SetCompatibleTextRenderingDefault(false);
            // Shows the form and pumps messages until it closes, which ends Main.
            Application.Run(new ExampleForm());
        }
    }
}
