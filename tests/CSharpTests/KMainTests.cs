/*
 * Tests for the KMain controls and helpers. KEdit is edited in two ways: first by setting EditText
 * in code, then through its inner TextBox as if the user typed. KStyle.getRGBColor turns a packed
 * RGB code into a Color. A modal MessageDialog is answered by a timer that ticks on the same
 * thread while the dialog's loop runs.
 */
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using KMain;
using KMain.KControls;
using Xunit;

public class KMainTests
{
    [Fact]
    public void NumericEditKeepsDigitsAndMarksUserEditsOnly()
    {
        // Setting EditText in the initializer counts as a change made in code, so the edit must
        // not be marked yet.
        var edit = new KEdit { NumericOnly = true, MarkOnEdit = true, EditText = "50000" };
        Assert.False(edit.TextWasChanged);

        TextBox box = edit.Controls.OfType<TextBox>().Single();
        // Assigning Text raises the box's TextChanged, as typing does. NumericOnly drops the 'a',
        // leaving "123".
        box.Text = "12a3";  // as the user types into the box

        Assert.Equal("123", edit.EditText);
        Assert.True(edit.TextWasChanged);
        Assert.Equal(KEdit.MarkColor, box.BackColor);
    }

    [Fact]
    public void RgbCodeOfTheKeypadDialogsBecomesThatColour()
    {
        // 0xFF6684 splits into red 0xFF, green 0x66 and blue 0x84.
        Assert.Equal(Color.FromArgb(0xFF, 0x66, 0x84).ToArgb(), KStyle.getRGBColor(0xFF6684).ToArgb());
    }

    [Fact]
    public void QuestionDialogShowsItsTextAndReturnsTheButtonPressed()
    {
        bool textShown = false;
        // A WinForms timer ticks on this thread's message loop, so it still fires while ShowDialog
        // below blocks.
        var timer = new Timer { Interval = 200 };
        timer.Tick += (s, e) =>
        {
            // Only a dialog owned by this thread is taken, so its controls can be read and clicked
            // directly.
            MessageDialog dlg = Application.OpenForms.OfType<MessageDialog>().FirstOrDefault(d => !d.InvokeRequired);
            if (dlg == null || !dlg.Visible) return;
            timer.Stop();
            textShown = dlg.Controls.OfType<Label>().Any(l => l.Visible && l.Text == "Delete it?");
            KButton cancel = dlg.Controls.OfType<FlowLayoutPanel>().SelectMany(p => p.Controls.OfType<KButton>()).FirstOrDefault(b => b.Text == "Cancel");
            // If there is no Cancel button, Abort still closes the dialog, so the test fails at
            // the assertion instead of hanging.
            if (cancel != null) cancel.PerformClick();
            else dlg.DialogResult = DialogResult.Abort;
        };
        timer.Start();

        Assert.Equal(DialogResult.Cancel, MessageDialog.ShowDialog("Delete it?", true));
        Assert.True(textShown);
    }
}
