/*
 * Exercises the glass button, check box, radio button, label and text box through their public
 * members and protected handlers: presses, clicks and keys, dialog-key routing, check-state
 * cycles, radio exclusion, auto-sizing, translucent painting and glow-colour lookup. Each test
 * builds its controls, passes them to Ui.Show, and then asserts on counters or lists that its own
 * event handlers fill. Within a test the order of steps matters, because later assertions read the
 * totals that earlier steps left. Expected sizes are rebuilt from TextRenderer.MeasureText plus
 * the padding and margins each control is expected to add.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Xunit;

namespace GlassUI.Tests
{
    /// <summary>
    /// The glass button, check box, radio button, label and text box, and the glow colour and
    /// auto-size rules they share.
    /// </summary>
    public class ControlTests
    {
        [Fact]
        public void ButtonClicksOnAPressOnItsFaceOnSpaceAndOnPerformClick() => Ui.Run(() =>
        {
            // Corners.All rounds every corner, so pixel 0,0 lies outside the outline, while 37,11
            // is roughly the centre of the 75 by 23 face and lies inside it.
            GlassButton button = new GlassButton { Text = "OK", Bounds = new Rectangle(10, 10, 75, 23), RoundedCorners = Corners.All };
            using (Ui.Show(button))
            {
                // Counts Click events. Each assertion below reads the running total, so the steps
                // must stay in this order.
                int clicks = 0;
                button.Click += (sender, e) => clicks++;

                // The rounded outline is the face: a press in a cut-off corner does nothing.
                Ui.Pointer(button, 0, 0);
                Ui.Call(button, "OnMouseDown", Ui.Mouse(MouseButtons.Left, 0, 0));
                Assert.NotEqual(ControlState.Pressed, button.ButtonState);

                Ui.Pointer(button, 37, 11);
                Ui.Call(button, "OnMouseDown", Ui.Mouse(MouseButtons.Left, 37, 11));
                Assert.Equal(ControlState.Pressed, button.ButtonState);
                // The click arrives while the press is still down, so it counts. The press is also
                // expected to have focused the button and made it the default button.
                Ui.Call(button, "OnClick", EventArgs.Empty);
                Assert.Equal(1, clicks);
                Assert.True(button.Focused);
                Assert.True(button.IsDefault);

                // Once released the press is over, so a further click message clicks nothing.
                Ui.Call(button, "OnMouseUp", Ui.Mouse(MouseButtons.Left, 37, 11));
                Ui.Call(button, "OnClick", EventArgs.Empty);
                Assert.Equal(1, clicks);

                // Space counts as a click without any mouse press and raises the total to 2.
                // PerformClick then raises it to 3.
                Ui.Key(button, Keys.Space);
                Assert.Equal(2, clicks);
                button.PerformClick();
                Assert.Equal(3, clicks);
                // Once the button is disabled, PerformClick raises no Click, so the count stays at
                // 3.
                button.Enabled = false;
                button.PerformClick();
                Assert.Equal(3, clicks);
            }
        });

        [Fact]
        public void ButtonsServeAsTheFormsAcceptAndCancelButtons() => Ui.Run(() =>
        {
            GlassButton ok = new GlassButton { Text = "OK" };
            GlassButton cancel = new GlassButton { Text = "Cancel", Left = 80 };
            GlassTextBox box = new GlassTextBox { Top = 40 };
            using (GlassForm form = Ui.Show(ok, cancel, box))
            {
                // Each handler appends its name, so the final string also records the order: Enter
                // must click ok before Escape clicks cancel.
                string clicked = "";
                ok.Click += (sender, e) => clicked += "ok;";
                cancel.Click += (sender, e) => clicked += "cancel;";
                form.AcceptButton = ok;
                form.CancelButton = cancel;
                // Assigning AcceptButton is expected to mark ok as the default button at once.
                Assert.True(ok.IsDefault);

                // Focus is on the text box, not on a button, so Enter and Escape can reach the
                // buttons only through the form's ProcessDialogKey. It returns true when it
                // handles the key.
                box.Focus();
                Assert.True((bool)Ui.Call(form, "ProcessDialogKey", Keys.Enter));
                Assert.True((bool)Ui.Call(form, "ProcessDialogKey", Keys.Escape));
                Assert.Equal("ok;cancel;", clicked);
            }

            // In a modal dialog the button's DialogResult closes the dialog.
            using (Form dialog = new Form())
            {
                // Only DialogResult is set on the button. No Click handler closes the dialog.
                GlassButton yes = new GlassButton { DialogResult = DialogResult.Yes };
                dialog.Controls.Add(yes);
                // The click happens once the dialog is shown. If the button has not set the
                // dialog's DialogResult, the handler closes the dialog itself, so ShowDialog
                // cannot block. In that case ShowDialog returns Cancel and the assertion fails.
                dialog.Shown += (sender, e) =>
                {
                    yes.PerformClick();
                    if (dialog.DialogResult == DialogResult.None) dialog.Close();
                };
                Assert.Equal(DialogResult.Yes, dialog.ShowDialog());
            }
        });

        [Fact]
        public void CheckBoxClickCyclesItsCheckState() => Ui.Run(() =>
        {
            // With ThreeState on, clicks move Unchecked to Checked, then to Indeterminate, then
            // back to Unchecked.
            GlassCheckBox box = new GlassCheckBox { Text = "Box", ThreeState = true };
            using (Ui.Show(box))
            {
                List<CheckState> states = new List<CheckState>();
                // Records each new CheckState in order. CheckedChanged is counted separately
                // because it fires only when the boolean Checked value flips.
                box.CheckStateChanged += (sender, e) => states.Add(box.CheckState);
                int checkedChanges = 0;
                box.CheckedChanged += (sender, e) => checkedChanges++;
                for (int i = 0; i < 3; i++)
                    box.PerformClick();
                Assert.Equal(new[] { CheckState.Checked, CheckState.Indeterminate, CheckState.Unchecked }, states.ToArray());
                // Checked changes on the way into Checked and out of Indeterminate only.
                Assert.Equal(2, checkedChanges);

                // Two states: Indeterminate set from code reads as checked, and a click clears it.
                box.ThreeState = false;
                // Code may still set Indeterminate while ThreeState is off.
                box.CheckState = CheckState.Indeterminate;
                // Indeterminate already reads as Checked, so setting Checked to true leaves the
                // state at Indeterminate.
                box.Checked = true;
                Assert.Equal(CheckState.Indeterminate, box.CheckState);
                // The first click moves Indeterminate to Unchecked. After that, clicks alternate
                // between Checked and Unchecked.
                states.Clear();
                for (int i = 0; i < 3; i++)
                    box.PerformClick();
                Assert.Equal(new[] { CheckState.Unchecked, CheckState.Checked, CheckState.Unchecked }, states.ToArray());

                // From Unchecked, setting Checked to true gives Checked, not Indeterminate.
                box.Checked = true;
                Assert.Equal(CheckState.Checked, box.CheckState);
            }
        });

        [Fact]
        public void CheckBoxSpaceKeyClicksAndAutoCheckOffKeepsTheState() => Ui.Run(() =>
        {
            GlassCheckBox box = new GlassCheckBox { Text = "Box" };
            using (Ui.Show(box))
            {
                // Click is counted on every Space press, but CheckStateChanged only when the state
                // really changes.
                int clicks = 0, stateChanges = 0;
                box.Click += (sender, e) => clicks++;
                box.CheckStateChanged += (sender, e) => stateChanges++;
                box.Focus();
                Ui.Key(box, Keys.Space);
                Assert.True(box.Checked);

                // With AutoCheck off, Space still raises Click, bringing the count to 2, but
                // Checked stays true. So the state changed only once, on the first press.
                box.AutoCheck = false;
                Ui.Key(box, Keys.Space);
                Assert.True(box.Checked);
                Assert.Equal(2, clicks);
                // Only the state change is reported, not the key presses.
                Assert.Equal(1, stateChanges);
            }
        });

        [Fact]
        public void RadioButtonsExcludeEachOtherWithinOneParent() => Ui.Run(() =>
        {
            // a and b share one panel. other sits in a second panel and starts checked, so it
            // shows whether exclusion reaches across parents.
            GlassRadioButton a = new GlassRadioButton { Text = "A" };
            GlassRadioButton b = new GlassRadioButton { Text = "B", Top = 30 };
            GlassRadioButton other = new GlassRadioButton { Text = "Other", Checked = true };
            Panel group = new Panel { Size = new Size(120, 60) };
            Panel otherGroup = new Panel { Size = new Size(120, 60), Top = 70 };
            group.Controls.AddRange(new Control[] { a, b });
            otherGroup.Controls.Add(other);
            using (Ui.Show(group, otherGroup))
            {
                // a is checked before the handler is attached, so this change is not counted.
                a.Checked = true;
                bool aWhenBChanged = true;
                int changes = 0;
                // The handler records a's state at the moment b reports its change, so the test
                // can check that a was already cleared by then.
                b.CheckedChanged += (sender, e) => { aWhenBChanged = a.Checked; changes++; };

                b.PerformClick();
                Assert.True(b.Checked);
                Assert.False(a.Checked);
                Assert.False(aWhenBChanged);
                Assert.True(other.Checked);

                // A click only ever checks: on a checked button it changes nothing.
                b.PerformClick();
                Assert.True(b.Checked);
                Assert.Equal(1, changes);

                // With AutoCheck off, a click leaves a unchecked, and b stays checked.
                a.AutoCheck = false;
                a.PerformClick();
                Assert.False(a.Checked);

                // Moving the focus onto a button (Tab, arrow keys) checks it.
                a.AutoCheck = true;
                // The two true arguments go to the protected Select(directed, forward) overload,
                // the way keyboard navigation moves the focus.
                Ui.Call(a, "Select", true, true);
                Assert.True(a.Checked);
                Assert.False(b.Checked);
            }
        });

        [Fact]
        public void LabelSizesToItsTextAndImage() => Ui.Run(() =>
        {
            // The expected sizes are measured with these flags inside a 500 by 500 limit, which is
            // wide enough to keep these short texts on one line.
            const TextFormatFlags flags = TextFormatFlags.TextBoxControl | TextFormatFlags.WordBreak;
            GlassLabel label = new GlassLabel { Text = "Glass label", Padding = new Padding(2) };
            using (Ui.Show(label))
            {
                Size text = TextRenderer.MeasureText(label.Text, label.Font, new Size(500, 500), flags);
                // Padding(2) adds 2 pixels on each side, so 4 to both the width and the height.
                Assert.Equal(text + new Size(4, 4), label.Size);

                label.Image = Ui.Solid(Color.Red, 24);
                label.TextImageRelation = TextImageRelation.ImageBeforeText;
                // ImageBeforeText puts the 24-pixel image beside the text. The widths add up, and
                // the height is the larger of 24 and the text height, each plus 4 for the padding.
                Assert.Equal(new Size(24 + text.Width + 4, Math.Max(24, text.Height) + 4), label.Size);

                // GrowAndShrink follows shorter text; GrowOnly keeps the size reached.
                label.Image = null;
                label.Text = "Glass";
                Size shorter = TextRenderer.MeasureText("Glass", label.Font, new Size(500, 500), flags) + new Size(4, 4);
                Assert.Equal(shorter, label.Size);
                // The label first grows back to the longer text. Then GrowOnly is set, so the
                // shorter text that follows must not shrink it.
                label.Text = "Glass label";
                label.AutoSizeMode = AutoSizeMode.GrowOnly;
                label.Text = "Glass";
                Assert.Equal(text + new Size(4, 4), label.Size);

                // An image index past the end of the list sizes and draws as no image.
                label.ImageList = new ImageList();
                // The list holds a single image at index 0, so index 1 is one past its end.
                label.ImageList.Images.Add(Ui.Solid(Color.Red));
                label.ImageIndex = 1;
                Assert.Equal(text + new Size(4, 4), label.Size);
                // Painting only has to finish without throwing. The bitmap is discarded at once.
                Ui.Paint(label).Dispose();
            }
        });

        [Fact]
        public void ATranslucentBackColorTintsTheParentBehind() => Ui.Run(() =>
        {
            // A white parent behind half-transparent red (alpha 128) should blend to about 255,
            // 127, 127. The colour test below allows a range around that.
            Panel parent = new Panel { BackColor = Color.White, Size = new Size(100, 100) };
            // The label turns AutoSize off so that the size set in the loop is kept.
            parent.Controls.AddRange(new Control[] { new GlassLabel { AutoSize = false }, new GlassCheckBox { Top = 30 }, new GlassRadioButton { Top = 60 } });
            using (Ui.Show(parent))
            {
                foreach (Control control in parent.Controls)
                {
                    control.Size = new Size(100, 24);
                    control.BackColor = Color.FromArgb(128, Color.Red);
                    using (Bitmap bitmap = Ui.Paint(control))
                    {
                        // The sample point is 10 pixels in from the right edge, at mid-height.
                        Color color = bitmap.GetPixel(control.Width - 10, control.Height / 2);
                        // The control's type name and the sampled colour go into the failure
                        // message, so a failure shows which control it was.
                        Assert.True(color.R > 200 && color.G > 100 && color.G < 160 && color.B > 100 && color.B < 160, control.GetType().Name + " " + color);
                    }
                }
            }
        });

        [Fact]
        public void ButtonAndCheckBoxSizeToTheirContent() => Ui.Run(() =>
        {
            // Padding(1) adds 2 to each dimension, on top of the button's 8-pixel margin.
            GlassButton button = new GlassButton { Text = "Press me", Padding = new Padding(1) };
            GlassCheckBox box = new GlassCheckBox { Text = "Tick me", Top = 40 };
            using (Ui.Show(button, box))
            {
                // AutoSize is turned on after the controls are shown, so the resize must follow
                // from the property change itself.
                button.AutoSize = true;
                box.AutoSize = true;

                // The button adds 8 pixels around its text; the box adds its square (the font height)
                // and a 4-pixel gap.
                Size buttonText = TextRenderer.MeasureText(button.Text, button.Font, new Size(500, 500), TextFormatFlags.TextBoxControl | TextFormatFlags.WordBreak);
                Assert.Equal(buttonText + new Size(8 + 2, 8 + 2), button.Size);
                // The box text is measured as a single line without padding, unlike the button's
                // word-wrapped measurement.
                Size boxText = TextRenderer.MeasureText(box.Text, box.Font, new Size(500, 500), TextFormatFlags.SingleLine | TextFormatFlags.TextBoxControl | TextFormatFlags.NoPadding);
                // For example, with a font height of 13 and text 40 pixels wide, the width is 13 +
                // 40 + 4 = 57, and the height is the larger of 13 and the text height.
                Assert.Equal(new Size(box.Font.Height + boxText.Width + 4, Math.Max(box.Font.Height, boxText.Height)), box.Size);

                // An image index past the end of the list sizes and draws as no image.
                button.ImageList = new ImageList();
                button.ImageList.Images.Add(Ui.Solid(Color.Red));
                // Index 1 with one image in the list must leave the button at the text-only size
                // measured above.
                button.ImageIndex = 1;
                Assert.Equal(buttonText + new Size(8 + 2, 8 + 2), button.Size);
                Ui.Paint(button).Dispose();
            }
        });

        [Fact]
        public void TextBoxTakesATransparentBackColor()
        {
            // Unlike the other tests, this one does not go through Ui.Run. It only checks that
            // Transparent is accepted and read back unchanged.
            GlassTextBox box = new GlassTextBox { BackColor = Color.Transparent };
            Assert.Equal(Color.Transparent, box.BackColor);
        }

        [Fact]
        public void GlowColorComesFromTheParentThenTheGlassForm() => Ui.Run(() =>
        {
            // With no parent and no colour of its own, the glow colour is Color.Empty.
            GlassButton button = new GlassButton();
            Assert.True(button.GlowColor.IsEmpty);

            using (GlassForm form = new GlassForm { GlowColor = Color.Red })
            using (Form plainForm = new Form())
            {
                // This TrackBar resolves to a type in the enclosing GlassUI namespace, which has
                // GlowColor, ahead of the Windows Forms TrackBar that the using directive imports.
                TrackBar parent = new TrackBar { GlowColor = Color.Green };
                parent.Controls.Add(button);
                form.Controls.Add(parent);
                // The direct parent's colour wins over the form's red.
                Assert.Equal(Color.Green, button.GlowColor);

                // A parent without GlowColor passes the question on to its GlassForm.
                Panel panel = new Panel();
                // Adding the button to the panel also removes it from the track bar.
                panel.Controls.Add(button);
                form.Controls.Add(panel);
                Assert.Equal(Color.Red, button.GlowColor);
                // Moving the panel to a plain Form leaves no GlassForm above the button, so its
                // colour falls back to SystemColors.Highlight.
                plainForm.Controls.Add(panel);
                Assert.Equal(SystemColors.Highlight, button.GlowColor);

                // A colour set on the button itself overrides the whole chain until ResetGlowColor
                // clears it.
                button.GlowColor = Color.Blue;
                Assert.Equal(Color.Blue, button.GlowColor);
                button.ResetGlowColor();
                Assert.Equal(SystemColors.Highlight, button.GlowColor);
            }
        });
    }
}
