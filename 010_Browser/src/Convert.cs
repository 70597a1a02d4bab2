using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Browser {
    public partial class Convert {
        /// <summary>
        /// Writes each picture selected in the browser that opened the dialog (its Owner) as a new
        /// file with the same name and the chosen extension; folders are passed over. One that
        /// fails is named in a message and the rest go on.
        /// </summary>
        private void OK_Button_Click(object sender, EventArgs e)
        {
            VisualBrowser browser = (VisualBrowser)Owner;
            // In the order of ComboBox1's items.
            ImageFormat[] formats = { ImageFormat.Bmp, ImageFormat.Gif, ImageFormat.Jpeg, ImageFormat.Png, ImageFormat.Tiff };
            foreach (ListViewItem item in browser.ListView1.SelectedItems) {
                if (((VisualBrowser.SomeDirInfo)item.Tag).attribute != 2) {
                    continue;
                }
                try {
                    // A copy is saved, so the file that was read is closed before the new one is
                    // written, also where the two have the same name.
                    Bitmap picture;
                    using (Bitmap loaded = browser.LoadFromFile(item.Text)) {
                        picture = new Bitmap(loaded);
                    }
                    picture.Save(Path.ChangeExtension(item.Text, ComboBox1.Text), formats[ComboBox1.SelectedIndex]);
                    picture.Dispose();
                }
                catch (Exception ex) {
                    Interaction.MsgBox("Couldn't convert " + item.Text + ": " + ex.Message);
                }
            }
            DialogResult = DialogResult.OK;
            Close();
        }

        private void Cancel_Button_Click(object sender, EventArgs e)
        {
            DialogResult = DialogResult.Cancel;
            Close();
        }
    }
}
