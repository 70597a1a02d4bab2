/*
 * Keeps the Favorite places drop-down in step with a small binary file, Vbrowse.fav, in the host's
 * temp folder, and moves the browser to a favorite or a typed path. The first two drop-down
 * entries, "Add favorite" and a separator, are fixed, and every entry after them is one saved
 * path. Adding an entry, or removing one with a shift-click, rewrites the file from the drop-down,
 * and populateFavorites rebuilds the entries from that file. Navigation goes through tryTextEntry,
 * which changes the working directory and lists it, or puts the old path back on failure.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Browser {
    public partial class VisualBrowser {

        private void populateFavorites()
        {
            int numentries = 0;
            string[] myStrings;
            int FileNo;
            string filename;
            int i;

            // Removes entries from the end down to index 2, so the two fixed items stay and the
            // indexes of entries still to be removed don't shift.
            if (ToolStripDropDownButton2.DropDownItems.Count > 2) {
                for (i = ToolStripDropDownButton2.DropDownItems.Count - 1; i >= 2; i--) {
                    ToolStripDropDownButton2.DropDownItems.Remove(ToolStripDropDownButton2.DropDownItems[i]);
                }
            }

            filename = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "dog_GetTempDir", new object[] { }, null, null, null));

            FileNo = FileSystem.FreeFile();
            myStrings = new string[1];
            try {
                FileSystem.FileOpen(FileNo, filename + "\\Vbrowse.fav", OpenMode.Binary, OpenAccess.Read, OpenShare.Shared);
                // The file begins with the array's upper bound, not its length, as SaveFavorites
                // writes it; three favorites store 2, so the array is sized numentries + 1 = 3.
                FileSystem.FileGet(FileNo, ref numentries);
                myStrings = new string[numentries + 1];
                Array readStrings = myStrings;
                FileSystem.FileGet(FileNo, ref readStrings);
                myStrings = (string[])readStrings;
                FileSystem.FileClose(FileNo);
            }
            catch (Exception ex) {
                // A missing or unreadable file leaves only the two fixed items.
                FileSystem.FileClose(FileNo);
                return;
            }

            for (i = 0; i <= numentries; i++) {
                ToolStripDropDownButton2.DropDownItems.Add(myStrings[i]);
                // i + 2 skips the two fixed items.
                ToolStripDropDownButton2.DropDownItems[i + 2].ToolTipText = "To delete an entry, click it while holding the shift key.";
            }
        }

        private void SaveFavorites()
        {
            int numentries;
            string[] myStrings;
            int FileNo;
            string filename;
            int i;
            filename = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "dog_GetTempDir", new object[] { }, null, null, null));
            FileNo = FileSystem.FreeFile();
            // Count minus the two fixed items; with none saved this is 0, UBound of the empty
            // array writes -1, and populateFavorites reads that back as no entries.
            numentries = ToolStripDropDownButton2.DropDownItems.Count - 2;
            myStrings = new string[numentries];
            for (i = 0; i <= numentries - 1; i++) {
                myStrings[i] = ToolStripDropDownButton2.DropDownItems[i + 2].Text;
            }
            try {
                FileSystem.FileOpen(FileNo, filename + "\\Vbrowse.fav", OpenMode.Binary, OpenAccess.Write, OpenShare.Shared);
                FileSystem.FilePut(FileNo, Information.UBound(myStrings, 1));
                FileSystem.FilePut(FileNo, myStrings);
                FileSystem.FileClose(FileNo);
            }
            catch (Exception ex) {
                FileSystem.FileClose(FileNo);
            }
        }







        private void ToolStripTextBox2_Click(object sender, EventArgs e)
        {
        }

        private void ToolStripTextBox2_Leave(object sender, EventArgs e)
        {
            // Leaving the path box is what commits a typed path.
            tryTextEntry();

        }

        private void AddCurrentPathAsFavoriteToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ToolStripDropDownButton2.DropDownItems.Add(ToolStripTextBox2.Text);
            SaveFavorites();
        }

        private void toolStripDropDownButton2_DropDownItems_DropDownItemClicked(object sender, ToolStripItemClickedEventArgs e)
        {
            // The Add favorite item has its own Click handler, so this handler skips it by its
            // text.
            if (Operators.CompareString(e.ClickedItem.Text, "Add favorite", false) != 0) {
                if (My.MyProject.Computer.Keyboard.ShiftKeyDown) {
                    ToolStripDropDownButton2.DropDownItems.Remove(e.ClickedItem);
                    SaveFavorites();
                }
                else {
                    ToolStripTextBox2.Text = e.ClickedItem.Text;
                    tryTextEntry();
                    e.ClickedItem.ToolTipText = "To delete an entry, click it while holding the shift key.";
                }
            }
        }

        private void tryTextEntry()
        {
            string OldDir;
            // If ChDir or the new listing throws, the box is set back to the folder that was
            // current before the attempt.
            OldDir = FileSystem.CurDir();
            try {
                FileSystem.ChDir(ToolStripTextBox2.Text);
                PopulateFolder();
            }
            catch (Exception ex) {
                ToolStripTextBox2.Text = OldDir;
            }
        }
    }
}
