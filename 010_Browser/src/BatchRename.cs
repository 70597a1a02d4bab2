using System;
using System.IO;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace Browser {
    public partial class BatchRename {
        /// <summary>
        /// Renames the items selected in the browser that opened the dialog (its Owner) to the
        /// base name with a running number from the start number, each keeping its extension.
        /// One that fails is named in a message and the rest go on.
        /// </summary>
        private void OK_Button_Click(object sender, EventArgs e)
        {
            VisualBrowser browser = (VisualBrowser)Owner;
            int number = (int)NumericUpDown1.Value;
            foreach (ListViewItem item in browser.ListView1.SelectedItems) {
                string NewName = TextBox1.Text + number + Path.GetExtension(item.Text);
                try {
                    FileSystem.Rename(item.Text, NewName);
                    browser.DeleteThumb(item.Text);
                }
                catch (Exception ex) {
                    Interaction.MsgBox("Couldn't rename " + item.Text + ": " + ex.Message);
                }
                number = number + 1;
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
