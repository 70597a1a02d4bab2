/*
 * Handles the browser window's toolbar, menu and side-panel commands, and holds the state shared
 * with the listing and drag code in the other parts of this class. View menu items only switch
 * ListView1.View. Commands that change place move the process working directory with
 * FileSystem.ChDir, copy FileSystem.CurDir into the path box, and then rebuild the list with
 * PopulateFolder, or show drives with PopulateVolumes. Refresh commands choose between those two
 * by BrowseVolumes. The +/- buttons grow or shrink one TableLayoutPanel1 row between 27 and a
 * height captured at load, and the file dialogs reload the list only when they return OK.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Browser {
    public partial class VisualBrowser {
        /// <summary>
        /// True once a drag has left ListView1 (set in DragLeave, cleared in DragEnter);
        /// QueryContinueDrag then takes the moved items off the list.
        /// </summary>
        private bool DragedOffControll;
        /// <summary>
        /// Name of the folder item under the pointer during a drag, set on every DragOver; empty
        /// means a drop lands in the current working directory.
        /// </summary>
        private string DropTarget;
        /// <summary>
        /// Last drag effect reported by GiveFeedback; only a Move here lets QueryContinueDrag
        /// remove the dragged items from the view.
        /// </summary>
        private DragDropEffects lasteffect;
        /// <summary>
        /// True while the list shows drives (set by PopulateVolumes, cleared by PopulateFolder), so
        /// refresh, F5 and drop handlers know which view is showing.
        /// </summary>
        bool BrowseVolumes;
        /// <summary>
        /// While true, ThumbExists reports no cached thumbnail, so PopulateFolder redraws and
        /// re-saves every one.
        /// </summary>
        bool RefreshTheThumbs;
        /// <summary>
        /// Expanded heights of table rows 0, 1 and 2, read at load from the designer row styles
        /// (115, 140 and 100); the +/- buttons grow the rows back to these.
        /// </summary>
        int Panel1Height;
        int Panel2Height;
        int Panel3height;



        private void ToolStripButton2_Click(object sender, EventArgs e)
        {
        }




        private void VisualBrowser_Resize(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// Large icon and Tile views draw from ImageList1 (80 x 80), while Small icon and List draw
        /// from ImageList2 (40 x 40), so switching view needs no reload of the images.
        /// </summary>
        private void LargeIconToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.LargeIcon;
        }

        private void ListToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.List;
        }

        private void SmallIconToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.SmallIcon;
        }

        private void ListToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.Tile;
        }

        private void DetailsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.Details;
        }

        private void ShowGroupsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // Turning groups on rebuilds the folder listing so every item is placed in its group
            // again; turning them off only hides the grouping.
            if (ShowGroupsToolStripMenuItem.Checked) {
                ListView1.ShowGroups = true;
                PopulateFolder();
            }
            else {
                ListView1.ShowGroups = false;
            }
        }

        private void LinkLabel3_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            string FileName;
            // documents
            FileName = My.MyProject.Computer.FileSystem.SpecialDirectories.MyDocuments;
            // ChDir moves the process working directory, which every later relative name relies
            // on: the Dir calls in PopulateFolder, renames, drops and the thumbnail cache key.
            FileSystem.ChDir(FileName);
            // The path box mirrors CurDir, so Go up one and the favorites code read the real
            // folder back from it.
            ToolStripTextBox2.Text = FileSystem.CurDir();
            PopulateFolder();
        }

        private void LinkLabel4_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            string FileName;
            // desktop
            FileName = My.MyProject.Computer.FileSystem.SpecialDirectories.Desktop;
            // Same steps as the Documents link, for the desktop folder.
            FileSystem.ChDir(FileName);
            ToolStripTextBox2.Text = FileSystem.CurDir();
            PopulateFolder();
        }

        private void LinkLabel5_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            string FileName;
            // pictures
            FileName = My.MyProject.Computer.FileSystem.SpecialDirectories.MyPictures;
            // Same steps again, for the pictures folder.
            FileSystem.ChDir(FileName);
            ToolStripTextBox2.Text = FileSystem.CurDir();
            PopulateFolder();
        }

        private void LinkLabel6_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // "Computer" is the path-box marker that the Go up handler tests for, meaning the
            // drive list is showing.
            ToolStripTextBox2.Text = "Computer";
            PopulateVolumes();
        }



        private void Button2_Click(object sender, EventArgs e)
        {
            // Any text other than "+" counts as expanded; the designer text is "-`", so the first
            // click collapses the row. Button2 sits in Panel3, which the designer puts in row 1,
            // so it sizes RowStyles[1] with Panel2Height. Expanding steps the height up by one
            // from 27, e.g. 27 to 140 in 114 assignments.
            if (Operators.CompareString(Button2.Text, "+", false) == 0) {
                Button2.Text = "-";
                for (int i = 27; i <= Panel2Height; i++) {
                    TableLayoutPanel1.RowStyles[1].Height = i;
                }
            }
            else {
                // Collapsing walks back down to 27, the same collapsed height for all three rows,
                // and only then flips the label to "+".
                for (int i = Panel2Height; i >= 27; i--) {
                    TableLayoutPanel1.RowStyles[1].Height = i;
                }
                Button2.Text = "+";
            }
        }

        private void Button1_Click(object sender, EventArgs e)
        {

            // Works like Button2_Click, on row 0 (Panel1, the Common tasks panel) with
            // Panel1Height.
            if (Operators.CompareString(Button1.Text, "+", false) == 0) {
                Button1.Text = "-";
                for (int i = 27; i <= Panel1Height; i++) {
                    TableLayoutPanel1.RowStyles[0].Height = i;
                }
            }
            else {
                for (int i = Panel1Height; i >= 27; i--) {
                    TableLayoutPanel1.RowStyles[0].Height = i;
                }
                Button1.Text = "+";
            }

        }

        private void Button3_Click(object sender, EventArgs e)
        {
            // Button3 sits in Panel2, which is placed in row 2, so it sizes RowStyles[2] with
            // Panel3height.
            if (Operators.CompareString(Button3.Text, "+", false) == 0) {
                Button3.Text = "-";
                for (int i = 27; i <= Panel3height; i++) {
                    TableLayoutPanel1.RowStyles[2].Height = i;
                }
            }
            else {
                for (int i = Panel3height; i >= 27; i--) {
                    TableLayoutPanel1.RowStyles[2].Height = i;
                }
                Button3.Text = "+";
            }
        }

        private void LinkLabel1_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            // if multiple selected, show a batch renamer.
            // if single item, just allow rename on that item.
            // if no selection, do nothing.
            if (ListView1.SelectedItems.Count > 1) {
                // batch
                // get batch rename dialog
                if (Browser.My.MyProject.Forms.BatchRename.ShowDialog(this) == DialogResult.OK) {
                    // Only DialogResult.OK reloads the folder; Cancel leaves the listing as it is.
                    PopulateFolder();
                }
            }
            else if (ListView1.SelectedItems.Count == 1) {
                // BeginEdit opens the in-place editor (LabelEdit is on in the designer);
                // ListView1_AfterLabelEdit renames the file on disk when the edit ends.
                ListView1.SelectedItems[0].BeginEdit();
            }
        }

        private void LinkLabel2_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            if (ListView1.SelectedItems.Count == 0) {
                return;
            }
            // Scrolls the first selected item into view before the modal Convert dialog opens.
            ListView1.SelectedItems[0].EnsureVisible();
            if (Browser.My.MyProject.Forms.Convert.ShowDialog(this) == DialogResult.OK) {
                PopulateFolder();
            }
        }

        private void LinkLabel7_LinkClicked(object sender, LinkLabelLinkClickedEventArgs e)
        {
            MultiDelete();
        }

        /// <summary>
        /// Shared by the Delete link and the Delete key in ListView1_KeyUp; the list is reloaded
        /// only when the dialog returns OK.
        /// </summary>
        private void MultiDelete()
        {
            if (Browser.My.MyProject.Forms.Delete.ShowDialog(this) == DialogResult.OK) {
                PopulateFolder();
            }
        }

        /// <summary>
        /// Owner-draws the Common tasks header: a horizontal gradient from white at the left edge
        /// to light gray at the right, then the label text in black at the top-left corner.
        /// Label2_Paint and Label3_Paint repeat this for the other two headers.
        /// </summary>
        private void Label1_Paint(object sender, PaintEventArgs e)
        {
            int lHeight;
            int lWidth;
            lWidth = Label1.Width;
            // The brush runs along x from 0 to the label width, so the colour change spans the
            // whole width, and the fill covers the full height.
            lHeight = Label1.Height;

            // fill the background with gradient
            using (System.Drawing.Drawing2D.LinearGradientBrush GradientBrush = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(), new Point(lWidth, 0), Color.White, Color.LightGray))
                e.Graphics.FillRectangle(GradientBrush, 0, 0, lWidth, lHeight);
            // write the text
            e.Graphics.DrawString(Label1.Text, Label1.Font, Brushes.Black, 0f, 0f);
        }

        private void Label2_Paint(object sender, PaintEventArgs e)
        {
            int lHeight;
            int lWidth;
            lWidth = Label2.Width;
            lHeight = Label2.Height;

            // fill the background with gradient
            using (System.Drawing.Drawing2D.LinearGradientBrush GradientBrush = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(), new Point(lWidth, 0), Color.White, Color.LightGray))
                e.Graphics.FillRectangle(GradientBrush, 0, 0, lWidth, lHeight);
            // write the text
            e.Graphics.DrawString(Label2.Text, Label2.Font, Brushes.Black, 0f, 0f);
        }

        private void Label3_Paint(object sender, PaintEventArgs e)
        {
            int lHeight;
            int lWidth;
            lWidth = Label3.Width;
            lHeight = Label3.Height;

            // fill the background with gradient
            using (System.Drawing.Drawing2D.LinearGradientBrush GradientBrush = new System.Drawing.Drawing2D.LinearGradientBrush(new Point(), new Point(lWidth, 0), Color.White, Color.LightGray))
                e.Graphics.FillRectangle(GradientBrush, 0, 0, lWidth, lHeight);
            // write the text
            e.Graphics.DrawString(Label3.Text, Label3.Font, Brushes.Black, 0f, 0f);
        }

        private void Label1_Click(object sender, EventArgs e)
        {
        }

        private void ToolStripButton2_Click_1(object sender, EventArgs e)
        {
            // In the drive view there is no parent folder, so nothing happens.
            if (Operators.CompareString(ToolStripTextBox2.Text, "Computer", false) == 0) {
                return;
            }
            // "?:\" matches a bare drive root such as "D:\", which is one character, a colon and a
            // backslash; from there the command shows the drive list. "D:\Photos" does not match
            // and goes up a folder instead.
            if (LikeOperator.LikeString(ToolStripTextBox2.Text, "?:\\", CompareMethod.Binary)) {
                ToolStripTextBox2.Text = "Computer";
                PopulateVolumes();
                return;
            }

            // ".." is resolved against the working directory, so this relies on CurDir and the
            // path box being in step.
            FileSystem.ChDir("..");
            ToolStripTextBox2.Text = FileSystem.CurDir();
            PopulateFolder();
        }

        /// <summary>
        /// Handlers for the View drop-down on ToolStrip1; they repeat the assignments of the first
        /// View menu.
        /// </summary>
        private void LargeIconToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.LargeIcon;
        }

        private void SmallIconToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.SmallIcon;
        }

        private void TileToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.Tile;
        }

        private void SplitToolStripMenuItem_Click(object sender, EventArgs e)
        {
            ListView1.View = System.Windows.Forms.View.List;
        }

        private void ShowGroupsToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            // Same rule as ShowGroupsToolStripMenuItem_Click, for the copy of the item in the
            // ToolStrip1 menu.
            if (ShowGroupsToolStripMenuItem1.Checked) {
                ListView1.ShowGroups = true;
                PopulateFolder();
            }
            else {
                ListView1.ShowGroups = false;
            }
        }

        private void FileSystemWatcher1_Changed(object sender, System.IO.FileSystemEventArgs e)
        {
        }

        private void ToolStripMenuItem1_Click(object sender, EventArgs e)
        {
            // F5 in ListView1_KeyUp makes the same choice.
            if (BrowseVolumes) {
                PopulateVolumes();
            }
            else {
                PopulateFolder();
            }
        }

        private void ReloadThumbnailsToolStripMenuItem_Click(object sender, EventArgs e)
        {
            // The flag must be set before the rebuild, because ThumbExists reads it for every
            // file, and it is reset afterward so later listings use the cache again. In the drive
            // view it has no effect, because PopulateVolumes uses no thumbnails.
            RefreshTheThumbs = true;
            if (BrowseVolumes) {
                PopulateVolumes();
            }
            else {
                PopulateFolder();
            }
            RefreshTheThumbs = false;
        }
    }
}
