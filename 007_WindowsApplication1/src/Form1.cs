/*
 * Builds a tinted procedural texture from the noise functions in Module1 and shows it as a preview
 * or writes it into a host image. A 257-entry wave table is filled from the chosen wave shape and
 * smoothed. Each pixel's noise value is mapped to 0..254 and interpolated through that table to
 * get a brightness. The brightness is multiplied by the tint in Button3's background colour. In
 * preview mode the pixels go into a bitmap the size of PictureBox1. In final mode, reached only
 * through Ok, three channel arrays sized to the host buffer are filled and handed to the
 * late-bound object created at load.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace WindowsApplication1
{
    public partial class Form1 : Form
    {
        /// <summary>
        /// Late-bound host object set in Form1_Load; every host call names its member as a string
        /// through NewLateBinding, so a misspelt name fails only at run time.
        /// </summary>
        public object Dogwaffle;
        public int tw;
        public int th;

        private void Button1_Click(object sender, EventArgs e)
        {
            // Renders the full-size result into the host before closing; the on-screen preview is
            // not reused.
            RenderWoodGrain(false);
            this.Close();
        }

        private void Button2_Click(object sender, EventArgs e)
        {
            this.Close();
        }

        private void Button3_Click(object sender, EventArgs e)
        {
            // The picker is the shared default instance, so it is seeded with the current tint
            // each time it opens.
            My.MyProject.Forms.ColorPickerDialog.Color = Button3.BackColor;

            // A cancelled picker keeps the old tint and does not re-render.
            if (My.MyProject.Forms.ColorPickerDialog.ShowDialog(this) == DialogResult.OK)
            {
                Button3.BackColor = My.MyProject.Forms.ColorPickerDialog.Color;
                RenderWoodGrain(true);
            }

        }

        private void Form1_Load(object sender, EventArgs e)
        {
            // The object is created before the try, so a failure here is not handled by the catch
            // below.
            Dogwaffle = Interaction.CreateObject("Dogwaffle.Dogwaffle_Class", "");
            ProjectData.ClearProjectError();
            try
            {
                // If the wallpaper cannot be read or loaded, the catch still renders the preview;
                // the error is only recorded in the Visual Basic error state and then cleared.
                string w = Conversions.ToString(NewLateBinding.LateGet(Dogwaffle, null, "dog_Wallpaperfilename", new object[0], null, null, null));
                this.BackgroundImage = Image.FromFile(w);
                RenderWoodGrain(true);
            }
            catch (Exception e1)
            {
                ProjectData.SetProjectError(e1);
                RenderWoodGrain(true);
                ProjectData.ClearProjectError();
            }
        }

        public void RenderWoodGrain(bool preview)
        {
            float x, v;
            byte[,] rb;
            byte[,] gb;
            byte[,] bb;
            // One-element placeholders; they are replaced only in final mode.
            rb = new byte[1, 1];
            gb = new byte[1, 1];
            bb = new byte[1, 1];

            // Scale runs from 0.01 to 10 over the 1..1000 range, and the default of 100 gives 1.0;
            // the per-pixel noise steps are divided by it, so a larger Scale gives larger
            // features.
            float Scale = Convert.ToSingle(decimal.Divide(NumericUpDown1.Value, 100));

            float[] Pt;
            int i, h, ww;
            Bitmap preview_map;
            float vert;
            // r, g and b hold the tint channels as fractions 0..1. Multiplying a table value of at
            // most 255 by them therefore keeps every channel within a byte.
            float r = (float)(Button3.BackColor.R / 255.0d);
            float g = (float)(Button3.BackColor.G / 255.0d);
            float b = (float)(Button3.BackColor.B / 255.0d);

            int sum;
            byte[] table, table2;
            float w, wx;
            float X0, X;
            int ht;
            ww = PictureBox1.Width;
            ht = PictureBox1.Height;
            preview_map = new Bitmap(ww, ht);

            Pt = new float[4];

            // Both tables have 257 entries so that interpolation can read index X0+1 when X0 is
            // 255; index 256 is never written and stays 0.
            table = new byte[256 + 1];
            table2 = new byte[256 + 1];

            // Any selected index outside 0..3 leaves the table all zeros, so the output is black.
            if (ComboBox1.SelectedIndex == 0)
            {
                // Saw
                for (i = 0, h = 0; i <= 255; i++)
                {
                    // Saw ramp: h goes 8, 16, …, 248, then 256 wraps to 0, so entries 0..31 hold
                    // 8..248 and 0, and the ramp repeats every 32 entries.
                    h = h + 8;
                    if (h > 255)
                        h = 0;

                    table[i] = (byte)h;
                }
            }
            if (ComboBox1.SelectedIndex == 1)
            {
                //square
                for (i = 0, h = 0; i <= 255; i++)
                {
                    // Square wave: h climbs by 4 and wraps after passing 255, so entries 0..31
                    // hold 255 and entries 32..63 hold 80, repeating every 64 entries.
                    h = h + 4;
                    if (h > 128)
                    {
                        table[i] = 80;
                    }
                    else
                    {
                        table[i] = 255;
                    }
                    if (h > 255)
                        h = 0;
                }
            }
            // Each hump of |sin(i/20)| spans about 63 entries.
            if (ComboBox1.SelectedIndex == 2)
            {
                // sine

                for (i = 0; i <= 255; i++)
                    table[i] = (byte)Math.Round(Math.Abs(Math.Sin(i / 20.0d) * 255.0d));
            }
            if (ComboBox1.SelectedIndex == 3)
            {
                //cutoff

                for (i = 0; i <= 255; i++)
                {
                    // Zero up to i = 127, then a slope of 12: i = 128 gives 12, i = 148 gives 252,
                    // and from i = 149 on the value is clamped to 255.
                    h = (i - 127) * 12;
                    if (h > 255)
                        h = 255;
                    else if (h < 0)
                        h = 0;
                    table[i] = (byte)h;

                }
            }
            // Four passes of a three-point average, run while h counts from 1 to 4. Entries 0 and
            // 255 of table2 are never written and stay 0. After the first pass table and table2
            // are the same array, so later passes average in place, each using its left
            // neighbour's already-updated value.
            h = 1;

            do
            {
                for (i = 1; i <= 254; i++)
                {
                    x = table[i - 1];
                    vert = table[i];
                    v = table[i + 1];
                    table2[i] = (byte)Math.Round((x + vert + v) / 3.0f);
                }
                table = table2;
                h++;
            }
            while (!(h == 5));

            if (preview == false)
            {
                // Final mode switches to the host buffer size; the arrays are indexed [column,
                // row] and have one spare row and column that the loops never fill.
                ww = Conversions.ToInteger(NewLateBinding.LateGet(Dogwaffle, null, "Dog_BufferWidth", new object[0], null, null, null));
                ht = Conversions.ToInteger(NewLateBinding.LateGet(Dogwaffle, null, "Dog_BufferHeight", new object[0], null, null, null));
                rb = new byte[ww + 1, ht + 1];
                gb = new byte[ww + 1, ht + 1];
                bb = new byte[ww + 1, ht + 1];
            }

            int Col, Row, j;

            if (ComboBox2.SelectedIndex == 0)
            {
                //Woodgrain
                w = (float)(0.1d / Scale);
                // Wood grain steps 0.1/Scale across and 0.005/Scale down, 20 times smaller, so
                // features are 20 times longer down the image than across it.
                wx = (float)(0.005d / Scale);

                for (Row =0; Row <= ht - 1; Row++)
                {
                    Pt[1] = Row * wx;
                for (Col =0; Col <= ww - 1; Col++)
                    {
                        Pt[0] = Col * w;
                        vert = Module1.noise2(ref Pt[0]);
                        // The noise is mapped to about 127 ± 127 and interpolated linearly: for
                        // example, 130.4 gives X0 = 130 and X = 0.4, so the result is
                        // 0.4·table[131] + 0.6·table[130].
                        vert = 127 + vert * 127.0f;
                        X0 = (float)Math.Floor(vert);
                        X = vert - X0;
                        vert = table[(int)Math.Round(X0 + 1.0f)] * X + table[(int)Math.Round(X0)] * (1 - X);

                        if (preview == true)
                        {
                            // The three-argument FromArgb gives an opaque pixel; the tint
                            // fractions keep each channel at most 255.
                            preview_map.SetPixel(Col, Row, Color.FromArgb((int)Math.Round(vert * r), (int)Math.Round(vert * g), (int)Math.Round(vert * b)));
                        }
                        else
                        {
                            rb[Col, Row] = (byte)Math.Round(vert * r); // Red  Wood color
                            gb[Col, Row] = (byte)Math.Round(vert * g); //green 
                            bb[Col, Row] = (byte)Math.Round(vert * b); // Blue 
                        }
                    }
                }
            }

            if (ComboBox2.SelectedIndex == 1)
            {
                //Antique
                w = (float)(0.03d / Scale);
                // Antique uses the same 0.03/Scale step on both axes. Pt[2] is filled from the
                // noise2 result scaled by 15 before noise3 is called.
                wx = (float)(0.03d / Scale);

                for (Row = 0; Row <= ht - 1; Row++)
                {
                    Pt[1] = Row * wx;
                    for (Col = 0; Col <= ww - 1; Col++)
                    {
                        Pt[0] = Col * w;
                        vert = Module1.noise2(ref Pt[0]);
                        Pt[2] = vert * 15; // Grain
                        vert = Module1.noise3(ref Pt[0]);
                        vert = 127 + vert * 127.0f;
                        X0 = (float)Math.Floor(vert);
                        X = vert - X0;
                        vert = table[(int)Math.Round(X0 + 1.0f)] * X + table[(int)Math.Round(X0)] * (1 - X);

                        if (preview == true)
                        {
                            preview_map.SetPixel(Col, Row, Color.FromArgb((int)Math.Round(vert * r), (int)Math.Round(vert * g), (int)Math.Round(vert * b)));
                        }
                        else
                        {
                            rb[Col, Row] = (byte)Math.Round(vert * r); // Red  Wood color
                            gb[Col, Row] = (byte)Math.Round(vert * g); //green 
                            bb[Col, Row] = (byte)Math.Round(vert * b); // Blue 
                        }
                    }
                }
            }

            if (ComboBox2.SelectedIndex == 2)
            {
                //Sponge
                w = (float)(0.1d / Scale);
                wx = (float)(0.1d / Scale);

                for (Row = 0; Row <= ht - 1; Row++)
                {
                    for (Col = 0; Col <= ww - 1; Col++)
                    {
                        sum = 0;
                        // Two rounds, j = 1 and 2, each add noise2 at steps j and 2j times the
                        // base. The sum is clamped to 0..255 before it indexes the table.
                        for (j = 1; j <= 2; j++)
                        {
                            Pt[1] = Row * wx * j;
                            Pt[0] = Col * w * j;
                            vert = Module1.noise2(ref Pt[0]);
                            Pt[1] = Row * wx * j * 2;
                            Pt[0] = Col * w * j * 2;
                            vert = vert + Module1.noise2(ref Pt[0]);
                            vert = 127 + vert * 127.0f;
                            if (vert > 255)
                            {
                                vert = 255;
                            }
                            else if (vert < 0)
                            {
                                vert = 0;
                            }
                            X0 = (float)Math.Floor(vert);
                            X = vert - X0;
                            vert = table[(int)Math.Round(X0 + 1.0f)] * X + table[(int)Math.Round(X0)] * (1 - X);
                            sum = (int)Math.Round(sum + vert);
                        }
                        // Averages the two table lookups; for example, 200 and 100 give a sum of
                        // 300 and a value of 150.
                        sum = (int)Math.Round((sum) * 0.5d);
                        vert = sum;
                        if (preview == true)
                        {
                            preview_map.SetPixel(Col, Row, Color.FromArgb((int)Math.Round(vert * r), (int)Math.Round(vert * g), (int)Math.Round(vert * b)));
                        }
                        else
                        {
                            rb[Col, Row] = (byte)Math.Round(vert * r); // Red  Wood color
                            gb[Col, Row] = (byte)Math.Round(vert * g); //green 
                            bb[Col, Row] = (byte)Math.Round(vert * b); // Blue 
                        }
                    }
                }
            }

            if (preview == true)
            {
                // The preview it replaces is let go.
                if (PictureBox1.Image != null) PictureBox1.Image.Dispose();
                PictureBox1.Image = preview_map;
            }
            else
            {
                // Only the channel arrays are sent to the host in final mode, so the bitmap is
                // released here.
                preview_map.Dispose();
                // dog_Refresh is called only after all three channel buffers are set.
                NewLateBinding.LateCall(Dogwaffle, null, "dog_SetRbuffer", new object[] { rb }, null, null, null, true);
                NewLateBinding.LateCall(Dogwaffle, null, "dog_SetGbuffer", new object[] { gb }, null, null, null, true);
                NewLateBinding.LateCall(Dogwaffle, null, "dog_SetBBuffer", new object[] { bb }, null, null, null, true);
                NewLateBinding.LateCall(Dogwaffle, null, "dog_Refresh", new object[0], null, null, null, true);
            }

        }

        private void NumericUpDown1_ValueChanged(object sender, EventArgs e)
        {
            // Each control change re-renders the whole preview synchronously with SetPixel, so the
            // cost grows with PictureBox1's area.
            RenderWoodGrain(true);
        }

        private void ComboBox1_SelectedIndexChanged(object sender, EventArgs e)
        {
            RenderWoodGrain(true);
        }

        private void ComboBox2_SelectedIndexChanged(object sender, EventArgs e)
        {
            RenderWoodGrain(true);
        }
    }
}
