/*
 * Drives Form1 under xUnit: sets its controls, calls its private handlers and reads its private
 * fields by reflection. Each test gets a fresh form and a temporary desktop folder. Box closes any
 * message box the form raises from a timer and returns its text.
 */
using System;
using System.IO;
using System.Reflection;
using System.Windows.Forms;
using EZSplit;
using Xunit;

namespace EZSplitTests
{
public class Form1Tests : IDisposable
{
    private const BindingFlags Private = BindingFlags.NonPublic | BindingFlags.Instance;
    /// <summary>
    /// A random folder per test instance keeps one test's files from reaching another.
    /// </summary>
    private readonly string desktop = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "Desktop");
    private readonly Form1 form;

    public Form1Tests()
    {
        Directory.CreateDirectory(desktop);
        // Mono reads HOME once, at start, and takes the desktop from XDG_DESKTOP_DIR first.
        Environment.SetEnvironmentVariable("XDG_DESKTOP_DIR", desktop);
        // Created after the variable is set, so desktop paths the form takes point into the
        // temporary folder.
        form = new Form1();
    }

    public void Dispose()
    {
        form.Dispose();
        Directory.Delete(Path.GetDirectoryName(desktop), true);
    }

    private object Field(string name)
    {
        return typeof(Form1).GetField(name, Private).GetValue(form);
    }

    private void Call(string handler)
    {
        // Handlers receive a null sender.
        typeof(Form1).GetMethod(handler, Private).Invoke(form, new object[] { null, EventArgs.Empty });
    }

    // Runs an action that raises a message box, closes the box from a timer, and gives back its text.
    private string Box(Action action)
    {
        string text = null;
        // This timer ticks only while a message loop runs, as a modal box provides; with no box,
        // the result stays null.
        var timer = new Timer { Interval = 100 };
        timer.Tick += (sender, e) =>
        {
            foreach (Form box in Application.OpenForms)
            {
                // Skipping the form under test leaves the message box.
                if (box is Form1)
                    continue;
                text = (string)box.GetType().GetField("msgbox_text", Private).GetValue(box);
                timer.Stop();
                box.Close();
                return;
            }
        };
        timer.Start();
        action();
        timer.Dispose();
        return text;
    }

    [Fact]
    public void PartSizeFollowsComboAndUnit()
    {
        form.ComboBox1.Text = "2.5";
        form.RadioButton1.Checked = true;
        // 2.5 × 1024 = 2560; the next units use 1024² and 1024³.
        Assert.Equal(2560L, Field("split"));
        form.RadioButton2.Checked = true;
        Assert.Equal(2621440L, Field("split"));
        form.RadioButton3.Checked = true;
        Assert.Equal(2684354560L, Field("split"));
    }

    [Fact]
    public void BufferLengthFollowsSlider()
    {
        form.TrackBar1.Value = 20000000;
        // Setting Value in code does not raise Scroll, so the handler is called directly.
        Call("TrackBar1_Scroll");
        Assert.Equal(20000000L, Field("bufferlen"));
        Assert.Equal("20000000", form.Label11.Text);
    }

    [Fact]
    public void ChecksumResultsFromTheDesktopFillBothBoxesAndAreCompared()
    {
        string first = Path.Combine(desktop, "temp12321deleteme.txt");
        form.TextBox5.Text = form.TextBox6.Text = "Calculating hash...";
        File.WriteAllText(first, "aaa");
        // With the first box on the placeholder, the tick fills it from the first result file and
        // deletes that file.
        Call("resultTimer_Tick");
        Assert.Equal("aaa", form.TextBox5.Text);
        Assert.False(File.Exists(first));
        File.WriteAllText(first, "bbb");
        // Now the same file goes into the second box and the two are compared.
        Assert.Equal("Files are not the same.", Box(() => Call("resultTimer_Tick")));
        Assert.Equal("bbb", form.TextBox6.Text);

        form.TextBox5.Text = form.TextBox6.Text = "Calculating hash...";
        File.WriteAllText(first, "ccc");
        File.WriteAllText(Path.Combine(desktop, "temp12322deleteme.txt"), "ccc");
        // With both files present, one tick fills both boxes.
        Assert.Equal("Files are identical!", Box(() => Call("resultTimer_Tick")));
        Assert.Equal("ccc", form.TextBox6.Text);
    }

    [Fact]
    public void ChecksumButtonShowsTheHashersResultAndNoStaleOne()
    {
        string file = Path.Combine(desktop, "data.bin");
        File.WriteAllText(file, "data");
        // A leftover second result file must not reach the second box.
        File.WriteAllText(Path.Combine(desktop, "temp12322deleteme.txt"), "stale");
        form.TextBox3.Text = file;
        form.ComboBox2.Text = "MD5";
        Assert.Null(Box(() =>
        {
            Call("Button4_Click");
            // Polls for up to about 30 seconds until the hash replaces the placeholder; a null
            // result from Box means no message box opened.
            for (int i = 0; i < 3000 && form.TextBox5.Text == "Calculating hash..."; i++)
            {
                System.Threading.Thread.Sleep(10);
                Call("resultTimer_Tick");
            }
        }));
        Assert.Equal("8d777f385d3dfec8815d20f7496026dc", form.TextBox5.Text);
        Assert.Equal("", form.TextBox6.Text);
    }

    [Fact]
    public void NonNumericPartSizeWarnsAndDropsTheLastCharacter()
    {
        Assert.Equal("Please enter only numbers.", Box(() => form.ComboBox1.Text = "12x"));
        Assert.Equal("12", form.ComboBox1.Text);
        // 12 × 1024² = 12582912.
        Assert.Equal(12582912L, Field("split"));
    }
}
}
