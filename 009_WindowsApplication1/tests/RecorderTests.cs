/*
 * Drives Form1 through its own controls in xUnit tests: it finds controls by name, sets radio
 * buttons and clicks buttons, and handles each modal window with a timer that fires while the
 * modal runs. Record checks a rate, starts recording, waits, then stops and saves by typing a name
 * into the save dialog. The tests check the saved WAV header, that cancelling saves nothing, and
 * the text of the properties box.
 */
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Threading;
using System.Windows.Forms;
using WindowsApplication1;
using Xunit;

public class RecorderTests
{
    /// <summary>
    /// xUnit makes a new instance for each test, so each test gets its own empty temp folder and
    /// the files never clash.
    /// </summary>
    private readonly string folder = Path.Combine(Path.GetTempPath(), "recorder-tests-" + Guid.NewGuid().ToString("N"));

    public RecorderTests()
    {
        Directory.CreateDirectory(folder);
        // No sound card here: ALSA's null device takes what Play plays.
        Environment.SetEnvironmentVariable("ALSA_CONFIG_PATH", "/usr/share/alsa/alsa.conf:" + Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "null.conf"));
    }

    private static T Find<T>(Form form, string name) where T : Control
    {
        // Searches all nested controls and takes the first match; a missing name throws instead of
        // returning null.
        return (T)form.Controls.Find(name, true)[0];
    }

    private static IEnumerable<Control> All(Control parent)
    {
        // Flattens the tree depth-first, each control before its children, so controls deep inside
        // a dialog can be reached.
        return parent.Controls.Cast<Control>().SelectMany(c => new[] { c }.Concat(All(c)));
    }

    // Clicks a button that opens a modal window, and acts on that window once it shows.
    private static void ClickThenInModal(Form form, string button, Action<Form> act)
    {
        var timer = new System.Windows.Forms.Timer { Interval = 100 };
        // The timer ticks on the UI thread; the modal's message loop keeps pumping while
        // PerformClick blocks, so the tick still runs.
        timer.Tick += (s, e) =>
        {
            Form modal = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f != form && f.Visible);
            if (modal == null) return;
            // Stopped before act, so a window that act opens is not acted on a second time.
            timer.Stop();
            act(modal);
        };
        timer.Start();
        Find<Button>(form, button).PerformClick();
        // Reached only after the modal has closed and PerformClick has returned.
        timer.Dispose();
    }

    private void Record(Form1 form, string rate, string file)
    {
        Find<RadioButton>(form, rate).Checked = true;
        Find<Button>(form, "Button1").PerformClick();
        // This sets the recording length; the first test expects 0.45 to 3 seconds of data.
        Thread.Sleep(500);
        ClickThenInModal(form, "Button2", dialog =>
        {
            // The save dialog: type the file name, then Save.
            var all = All(dialog);
            // The exact type check skips ComboBox subclasses, leaving the editable file-name box.
            all.OfType<ComboBox>().First(c => c.GetType() == typeof(ComboBox) && c.DropDownStyle == ComboBoxStyle.DropDown).Text = file;
            // The '&' is removed because it marks a keyboard shortcut in the button text.
            all.OfType<Button>().First(b => b.Text.Replace("&", "") == "Save").PerformClick();
        });
    }

    [Fact]
    public void RecordStopSaveWritesTheWaveAndPlayPlaysIt()
    {
        var form = new Form1();
        form.Show();
        Application.DoEvents();
        Record(form, "RadioButton2", Path.Combine(folder, "first.wav"));
        string file = Path.Combine(folder, "second.wav");
        // Recording twice shows that Label1 keeps the last saved path.
        Record(form, "RadioButton3", file);
        Assert.Equal(file, Find<Label>(form, "Label1").Text);
        Assert.True(File.Exists(Path.Combine(folder, "first.wav")));

        byte[] wav = File.ReadAllBytes(file);
        Assert.Equal("RIFF", System.Text.Encoding.ASCII.GetString(wav, 0, 4));
        // PCM, channels, samples per second, bytes per second, block alignment, bits per sample
        Assert.Equal(new[] { 1, 1, 44100, 88200, 2, 16 }, new[] { BitConverter.ToInt16(wav, 20), BitConverter.ToInt16(wav, 22),
            BitConverter.ToInt32(wav, 24), BitConverter.ToInt32(wav, 28), BitConverter.ToInt16(wav, 32), BitConverter.ToInt16(wav, 34) });
        // Offset 40 is the data size in a 44-byte header; it must equal the bytes after the
        // header.
        int data = BitConverter.ToInt32(wav, 40);
        Assert.Equal(wav.Length - 44, data);
        // At 88200 bytes per second, 0.5 s gives 44100 bytes, so the ratio is 0.5.
        Assert.InRange(data / 88200.0, 0.45, 3.0); // about the half second recorded

        // Play plays the label's file in the background (a missing one would end the test run).
        Assert.True(Find<Button>(form, "Button3").Enabled);
        Find<Button>(form, "Button3").PerformClick();
        // Gives the playback time to run before the form closes.
        Thread.Sleep(1500);
        form.Close();
    }

    [Fact]
    public void CancellingTheSaveDialogSavesNothingAndPlayStaysOff()
    {
        using (var form = new Form1())
        {
            form.Show();
            Application.DoEvents();
            Find<Button>(form, "Button1").PerformClick();
            // Nothing has been saved yet, so there is nothing to play.
            Assert.False(Find<Button>(form, "Button3").Enabled);
            Thread.Sleep(200);
            ClickThenInModal(form, "Button2", dialog => All(dialog).OfType<Button>().First(b => b.Text.Replace("&", "") == "Cancel").PerformClick());
            Assert.Equal("", Find<Label>(form, "Label1").Text);
            Assert.False(Find<Button>(form, "Button3").Enabled);
            Assert.True(Find<Button>(form, "Button1").Enabled);
        }
    }

    [Fact]
    public void AudioPropertiesShowsTheFormatOfTheCheckedRate()
    {
        var form = new Form1();
        form.Show();
        Application.DoEvents();
        Find<RadioButton>(form, "RadioButton1").Checked = true;
        string text = null;
        ClickThenInModal(form, "Button4", box =>
        {
            // Reads the box's non-public field by reflection; if the type has no such field,
            // GetField returns null and GetValue throws.
            text = (string)box.GetType().GetField("msgbox_text", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(box);
            box.Close();
        });
        Assert.Contains("Sample rate: 11025", text);
        Assert.Contains("Bits per sample: 16", text);
        Assert.Contains("Channels: 1", text);
        Assert.Contains("Block alignment: 2", text);
        // 11025 samples per second × 2-byte blocks = 22050.
        Assert.Contains("Bytes per second: 22050", text);
        form.Close();
    }
}
