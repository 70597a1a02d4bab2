using System;
using System.Drawing;
using System.Windows.Forms;

namespace WindowsApplication1
{
    public partial class ColorPickerDialog : Form
    {
        // The colour the dialog opens with; after OK, the one chosen.
        public Color Color
        {
            get
            {
                return Color.FromArgb((int)NumericUpDown1.Value, (int)NumericUpDown2.Value, (int)NumericUpDown3.Value);
            }
            set
            {
                NumericUpDown1.Value = value.R;
                NumericUpDown2.Value = value.G;
                NumericUpDown3.Value = value.B;
                Panel1.BackColor = value;
            }
        }

        // The swatch shows the red, green and blue values as they change.
        private void NumericUpDown1_ValueChanged(object sender, EventArgs e)
        {
            Panel1.BackColor = this.Color;
        }
    }
}
