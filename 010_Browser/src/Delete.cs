using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.FileIO;

namespace Browser {
    public partial class Delete {
        /// <summary>
        /// Asks about the items selected in the browser that opened the dialog (its Owner).
        /// </summary>
        private void Delete_Load(object sender, EventArgs e)
        {
            Label1.Text = "Delete the " + ((VisualBrowser)Owner).ListView1.SelectedItems.Count + " selected items?";
        }

        /// <summary>
        /// Deletes each selected file with its thumbnail, and each selected folder if it is empty;
        /// one that fails is named in a message and the rest go on.
        /// </summary>
        private void OK_Button_Click(object sender, EventArgs e)
        {
            VisualBrowser browser = (VisualBrowser)Owner;
            foreach (ListViewItem item in browser.ListView1.SelectedItems) {
                try {
                    if (((VisualBrowser.SomeDirInfo)item.Tag).attribute == 1) {
                        My.MyProject.Computer.FileSystem.DeleteDirectory(item.Text, DeleteDirectoryOption.ThrowIfDirectoryNonEmpty);
                    }
                    else {
                        My.MyProject.Computer.FileSystem.DeleteFile(item.Text);
                        browser.DeleteThumb(item.Text);
                    }
                }
                catch (Exception ex) {
                    Interaction.MsgBox("Couldn't delete " + item.Text + ": " + ex.Message);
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
