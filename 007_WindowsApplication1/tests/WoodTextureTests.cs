/*
 * Drives the wood-texture form through its controls against a red picture in a fresh temporary
 * folder, named by the DOGWAFFLE_DIR variable that each test instance sets. Preview pixels from
 * PictureBox1 are checked either as one corner pixel, whose value follows from a wave-table entry
 * times the tint, or as a Signature string of sampled pixels. The colour tests drive the modal
 * picker from a timer, because clicking the colour button blocks until the picker closes.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Windows.Forms;
using WindowsApplication1;
using Xunit;

public class WoodTextureTests
{
    /// <summary>
    /// A new Guid per instance keeps each test's folder apart, since xUnit builds one instance per
    /// test.
    /// </summary>
    private readonly string folder = Path.Combine(Path.GetTempPath(), "woodtexture-tests-" + Guid.NewGuid().ToString("N"));

    // The host holds a red 300 x 200 picture, larger than the preview.
    public WoodTextureTests()
    {
        // The variable and picture must exist before Open, which each test calls afterwards.
        Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", folder);
        Directory.CreateDirectory(folder);
        using (var bm = new Bitmap(300, 200))
        {
            using (var g = Graphics.FromImage(bm))
                g.Clear(Color.FromArgb(200, 30, 30));
            bm.Save(Path.Combine(folder, "picture.png"));
        }
    }

    private static T Find<T>(Form form, string name) where T : Control
    {
        // Searches child controls at every depth and takes the first match, so a missing name
        // throws IndexOutOfRangeException.
        return (T)form.Controls.Find(name, true)[0];
    }

    private static Form1 Open()
    {
        var form = new Form1();
        // Show raises Load, and DoEvents pumps waiting messages before a test reads the preview.
        form.Show();
        Application.DoEvents();
        return form;
    }

    private static Bitmap Preview(Form1 form)
    {
        return (Bitmap)Find<PictureBox>(form, "PictureBox1").Image;
    }

    // At (0, 0) the noise is 0, so the pixel is the wave table's middle entry (127) times the tint.
    private static Color Corner(Form1 form)
    {
        return Preview(form).GetPixel(0, 0);
    }

    private static string Signature(Bitmap bm)
    {
        // Reads 200 pixels stepping 7 across and 13 down, wrapping at the edges. On a 300 × 200
        // bitmap, i = 40 reads (280, 120). Equal strings mean the sampled pixels match.
        return string.Join(",", Enumerable.Range(0, 200).Select(i => bm.GetPixel(i * 7 % bm.Width, i * 13 % bm.Height).ToArgb()));
    }

    [Fact]
    public void OpeningShowsWoodGrainWithTheSawInTheButtonsTint()
    {
        Form1 form = Open();
        Assert.Equal(0, Find<ComboBox>(form, "ComboBox2").SelectedIndex);
        Assert.Equal(0, Find<ComboBox>(form, "ComboBox1").SelectedIndex);
        // The saw's entry 127 is 91 after smoothing; the tint is (226, 205, 122).
        Assert.Equal(Color.FromArgb(81, 73, 44).ToArgb(), Corner(form).ToArgb());
        // More than 50 distinct values among 200 samples shows grain rather than a flat fill.
        Assert.True(Signature(Preview(form)).Split(',').Distinct().Count() > 50);
        form.Close();
    }

    [Fact]
    public void EachGeneratorWaveAndScaleRendersThePreviewAgain()
    {
        Form1 form = Open();
        var seen = new HashSet<string> { Signature(Preview(form)) };
        for (int generator = 0; generator <= 2; generator++)
        {
            Find<ComboBox>(form, "ComboBox2").SelectedIndex = generator;
            // Generator 0 with wave 0 is the opening picture already in seen, so that pair starts
            // at wave 1. Every Add must return true.
            for (int wave = generator == 0 ? 1 : 0; wave <= 3; wave++)
            {
                Find<ComboBox>(form, "ComboBox1").SelectedIndex = wave;
                Assert.True(seen.Add(Signature(Preview(form))), "generator " + generator + ", wave " + wave);
            }
        }
        Find<NumericUpDown>(form, "NumericUpDown1").Value = 300;
        Assert.True(seen.Add(Signature(Preview(form))));
        form.Close();
    }

    [Fact]
    public void WaveTablesAreSmoothedFourTimes()
    {
        Form1 form = Open();
        // A white tint scales by 255/255, so each channel reads the table entry itself.
        Find<Button>(form, "Button3").BackColor = Color.White;
        // Entry 127 of each table after four passes of three-entry averaging (the first into a new
        // table, then in place): saw 248, 0, 8 -> 91; square 80 | 255 -> 155; sine -> 25; cutoff
        // 0, 12, 24 -> 8.
        int[] expected = { 91, 155, 25, 8 };
        // Counting down makes each assignment differ from the current index, which starts at 0.
        for (int wave = 3; wave >= 0; wave--)
        {
            Find<ComboBox>(form, "ComboBox1").SelectedIndex = wave;
            Assert.Equal(Color.FromArgb(expected[wave], expected[wave], expected[wave]).ToArgb(), Corner(form).ToArgb());
        }
        form.Close();
    }

    [Fact]
    public void OkRendersIntoTheHostAtItsSizeAndCancelLeavesIt()
    {
        byte[] before = File.ReadAllBytes(Path.Combine(folder, "picture.png"));
        Form1 form = Open();
        // Cancel disposes the form and leaves the picture file byte-for-byte the same.
        Find<Button>(form, "Button2").PerformClick();
        Assert.True(form.IsDisposed);
        Assert.Equal(before, File.ReadAllBytes(Path.Combine(folder, "picture.png")));

        form = Open();
        Find<ComboBox>(form, "ComboBox2").SelectedIndex = 1;
        Bitmap preview = Preview(form);
        Find<Button>(form, "Button1").PerformClick();
        Assert.True(form.IsDisposed);
        // A new host object reads the buffers that OK wrote, indexed [x, y].
        var host = new Dogwaffle.Dogwaffle_Class();
        byte[,] r = host.Dog_GetRBuffer(), g = host.Dog_GetGBuffer(), b = host.Dog_GetBBuffer();
        // The full-size render samples the noise where the preview does, and goes on past it.
        for (int y = 0; y < 171; y += 5)
            for (int x = 0; x < 247; x += 5)
                Assert.Equal(preview.GetPixel(x, y).ToArgb(), Color.FromArgb(r[x, y], g[x, y], b[x, y]).ToArgb());
        // Column 299 is the host's last; varying reds down it show the render filled the whole
        // width.
        Assert.True(Enumerable.Range(0, 200).Select(y => r[299, y]).Distinct().Count() > 10);
    }

    // Clicks the colour button and, in the picker, sets red, green and blue and presses a button.
    private static Color Pick(Form1 form, string button)
    {
        Color opened = Color.Empty;
        // ShowDialog blocks inside PerformClick, so a timer ticking in the dialog's message loop
        // finds the visible picker and drives it.
        var timer = new Timer { Interval = 100 };
        timer.Tick += (s, e) =>
        {
            Form picker = Application.OpenForms.Cast<Form>().FirstOrDefault(f => f.Name == "ColorPickerDialog" && f.Visible);
            // Until the picker shows, the tick does nothing and waits for the next one.
            if (picker == null) return;
            timer.Stop();
            // The picker's Color setter also paints Panel1, so the swatch holds the colour the
            // picker opened with.
            opened = Color.FromArgb(Find<Panel>(picker, "Panel1").BackColor.ToArgb());
            Find<NumericUpDown>(picker, "NumericUpDown1").Value = 10;
            Find<NumericUpDown>(picker, "NumericUpDown2").Value = 20;
            Find<NumericUpDown>(picker, "NumericUpDown3").Value = 250;
            Find<Button>(picker, button).PerformClick();
        };
        timer.Start();
        Find<Button>(form, "Button3").PerformClick();
        // Reached only after the picker has closed.
        timer.Dispose();
        return opened;
    }

    [Fact]
    public void ThePickerOpensWithTheTintOkTakesANewOneCancelKeepsIt()
    {
        Form1 form = Open();
        Bitmap preview = Preview(form);
        int tint = Color.FromArgb(226, 205, 122).ToArgb();
        Assert.Equal(tint, Pick(form, "Button2").ToArgb());
        Assert.Equal(tint, Find<Button>(form, "Button3").BackColor.ToArgb());
        // Cancel leaves the same Bitmap object in place, so nothing was rendered again.
        Assert.Same(preview, Preview(form));

        Assert.Equal(tint, Pick(form, "Button1").ToArgb());
        Assert.Equal(Color.FromArgb(10, 20, 250).ToArgb(), Find<Button>(form, "Button3").BackColor.ToArgb());
        // The new tint times 91 gives 10, 20 and 250 times 91/255, about 4, 7 and 89.
        Assert.Equal(Color.FromArgb(4, 7, 89).ToArgb(), Corner(form).ToArgb());
        form.Close();
    }
}
