/*
 * Lists the working directory's folders and image files in ListView1 with cached thumbnails, or
 * the machine's drives, and handles selection, rename, double-click navigation and drag and drop
 * on that list. PopulateFolder and PopulateVolumes clear the list and both image lists and add one
 * image per item, so item index and image index stay equal. Each item gets a SomeDirInfo tag,
 * whose attribute steers the double-click and selection handlers. Thumbnails are drawn at 80 x 80,
 * saved in VThumbs under the host's temp folder under a key built from the folder path and file
 * name, and read back on later listings. Item names are relative to the process working directory,
 * so the handlers resolve them against FileSystem.CurDir.
 */
using System;
using System.Windows.Forms;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Drawing2D;

namespace Browser {
    public partial class VisualBrowser {
        private void VisualBrowser_Load(object sender, EventArgs e)
        {
            // The host object is created from its COM ProgID and kept in dogwaffle; its
            // dog_GetTempDir supplies the cache and favorites folder, and Dog_Load_IM takes the
            // image the user opens. It must exist before any other call below that uses it.
            dogwaffle = Interaction.CreateObject("Dogwaffle.Dogwaffle_Class", "");
            string ThumbsPath = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "dog_GetTempDir", new object[] { }, null, null, null));
            ThumbsPath += "\\VThumbs\\";
            // The cache folder is made once up front; if that fails the browser still runs, and
            // SaveThumb's swallowed errors mean thumbnails are redrawn on each listing.
            if (My.MyProject.Computer.FileSystem.DirectoryExists(ThumbsPath) == false) {
                try {
                    My.MyProject.Computer.FileSystem.CreateDirectory(ThumbsPath);
                }
                catch (Exception ex) {
                    Interaction.MsgBox("Couldnt' create temp folder");
                }
            }
            // Tile view gives each item a 160 x 100 cell.
            ListView1.TileSize = new Size(160, 100);

            // Captures the designer row heights (115, 140 and 100) before any +/- button collapses
            // a row, so those buttons know the size to grow back to.
            Panel1Height = (int)Math.Round(TableLayoutPanel1.RowStyles[0].Height);
            Panel2Height = (int)Math.Round(TableLayoutPanel1.RowStyles[1].Height);
            Panel3height = (int)Math.Round(TableLayoutPanel1.RowStyles[2].Height);

            ToolStripTextBox2.Text = FileSystem.CurDir();
            // Mono lays a ToolStripTextBox out as wide as its text; this keeps the designed width.
            ToolStripTextBox2.TextBox.MinimumSize = new Size(360, 0);

            // Favorites load first; PopulateFolder then lists whatever folder the process started
            // in.
            populateFavorites();
            PopulateFolder();
        }

        public System.Drawing.Bitmap LoadFromFile(string Filename)
        {
            Bitmap ReturnBitmap = null;

            // Lower-casing the name sends ".TGA" down the Targa route as well; other formats go
            // through GDI+.
            if (Strings.LCase(Filename).EndsWith(".tga")) {
                return Targa.LoadTarga(Filename);
            }


            try {
                // Image.FromFile keeps the file open until the image is disposed, so callers
                // dispose the result. A file GDI+ can't decode, or one that fails the cast to
                // Bitmap, lands in the catch.
                ReturnBitmap = (Bitmap)System.Drawing.Image.FromFile(Filename);
            }
            catch (Exception ex) {
                // The placeholder is a copy, so callers may dispose it without harming
                // CantLoadImage.Image.
                ReturnBitmap = new Bitmap(CantLoadImage.Image);
            }

            return ReturnBitmap;
        }

        /// <summary>
        /// Per-item record stored in ListViewItem.Tag. attribute is 0 for a drive, 1 for a folder
        /// and 2 for an image. filename is the drive root or a name relative to the working
        /// directory, and volume and volumesize are filled only for drives.
        /// </summary>
        public struct SomeDirInfo
        {
            public int attribute;
            public string filename;
            public string volume;
            public long volumesize;
            public bool RefreshThumb;
        }


        public void PopulateFolder()
        {
            // Cleared first, so refresh, F5 and drop handlers treat the list as a folder view.
            BrowseVolumes = false;
            // ImageList1's 80 x 80 size sets the canvas; ImageList2 is 40 x 40 and scales the same
            // bitmaps down for Small icon and List views.
            int ThumbSize = ImageList1.ImageSize.Width;
            string FileName;
            Graphics MyGraphics;
            int newWidth;
            int newHeight;
            int pictureXOffset;
            int pictureYOffset;

            System.Drawing.Image LoadImage;

            // One reusable canvas of ThumbSize x ThumbSize (80 x 80) for freshly drawn thumbnails;
            // each item's image lists get a copy of it, so redrawing it for the next file doesn't
            // change earlier icons.
            Bitmap ScaledBitmap = new Bitmap(ThumbSize, ThumbSize);
            Bitmap DrawnBitmap = ScaledBitmap;
            MyGraphics = Graphics.FromImage(ScaledBitmap);
            MyGraphics.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias;

            ListView1.Clear();
            ImageList1.Images.Clear();
            ImageList2.Images.Clear();
            Cursor = Cursors.AppStarting;


            SomeDirInfo filedata = default(SomeDirInfo);
            int I;

            // First pass: folders only, all placed in the Folders group (index 0).
            FileName = FileSystem.Dir("*", FileAttribute.Directory);
            I = 0;
            while (Operators.CompareString(FileName, "", false) != 0) {

                // The equality test admits only entries whose whole attribute set is Directory.
                if (FileSystem.GetAttr(FileName) == FileAttribute.Directory) {
                    // Every folder uses PictureBox1's image, added to both lists so the indices
                    // keep step.
                    ImageList1.Images.Add(PictureBox1.Image);
                    ImageList2.Images.Add(PictureBox1.Image);
                    ListView1.Items.Add(FileName, I);
                    ListView1.Items[I].Group = ListView1.Groups[0];
                    filedata.filename = FileName;
                    filedata.attribute = 1;
                    filedata.volume = "";
                    filedata.volumesize = 0;
                    ListView1.Items[I].Tag = filedata;
                    I = I + 1;
                }
                FileName = FileSystem.Dir();
            }

            // Second pass: image files. Binary comparison makes these Like patterns
            // case-sensitive, so only lower-case extensions are picked up.
            FileName = FileSystem.Dir("*.*", FileAttribute.Normal);
            while (Operators.CompareString(FileName, "", false) != 0) {
                if (LikeOperator.LikeString(FileName, "*.jpg", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.bmp", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.tif", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.xif", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.gif", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.png", CompareMethod.Binary) | LikeOperator.LikeString(FileName, "*.tga", CompareMethod.Binary)) {
                    // On a cache hit the saved thumbnail is read; otherwise the file is scaled
                    // onto the shared canvas and saved for next time.
                    if (ThumbExists(FileName)) {
                        filedata.RefreshThumb = false;
                        //This checks to see if a thumbnail image has already been made and loads it if it has.
                        ScaledBitmap = (Bitmap)LoadThumb(FileName);
                    }
                    else {
                        // Points back at the shared canvas, because an earlier cache hit may have
                        // left ScaledBitmap on a loaded bitmap.
                        ScaledBitmap = DrawnBitmap;
                        try {
                            LoadImage = LoadFromFile(FileName);
                        }
                        catch (Exception ex) {
                            LoadImage = new Bitmap(CantLoadImage.Image);
                        }


                        try {
                            MyGraphics.Clear(Color.Gray);
                            // The longer side fills 80 and the other keeps the aspect ratio,
                            // centred on gray. For 640 x 480 the width is 80, the height is
                            // round(480 / 640 * 80) = 60 and the y offset is round(40 - 30) = 10.
                            // For 300 x 600 the height is 80, the width 40 and the x offset 20. A
                            // square image takes the else branch and fills the canvas.
                            if (LoadImage.Width > LoadImage.Height) {
                                newWidth = ThumbSize;
                                newHeight = (int)Math.Round(LoadImage.Height / (double)LoadImage.Width * ThumbSize);
                                pictureYOffset = (int)Math.Round(ThumbSize / 2d - newHeight / 2d);
                                MyGraphics.DrawImage(LoadImage, 0, pictureYOffset, newWidth, newHeight);
                            }
                            else {
                                newHeight = ThumbSize;
                                newWidth = (int)Math.Round(LoadImage.Width / (double)LoadImage.Height * ThumbSize);
                                pictureXOffset = (int)Math.Round(ThumbSize / 2d - newWidth / 2d);
                                MyGraphics.DrawImage(LoadImage, pictureXOffset, 0, newWidth, newHeight);
                            }
                            // Saved before the source is disposed; SaveThumb draws the canvas into
                            // its own bitmap, so later redraws don't touch the cached file.
                            SaveThumb(FileName, ScaledBitmap);

                            LoadImage.Dispose();
                            LoadImage = null;
                        }
                        catch (Exception ex) {
                            // A drawing failure still disposes the source and skips saving a
                            // thumbnail.
                            LoadImage.Dispose();
                        }
                    }


                    // A loaded thumb is let go once copied, so its cache file is closed again.
                    Bitmap ThumbBitmap = ScaledBitmap;
                    ScaledBitmap = new Bitmap(ScaledBitmap);
                    if (ThumbBitmap != DrawnBitmap) ThumbBitmap.Dispose();
                    // Both lists take the same copy, one image per item, as in the folder pass.
                    ImageList1.Images.Add(ScaledBitmap);
                    ImageList2.Images.Add(ScaledBitmap);
                    ListView1.Items.Add(FileName, I);

                    // Group indexes follow the designer order: 1 Bmp, 2 Gif, 3 Jpg, 4 Xif, 5 Png,
                    // 6 Tif, 7 tga.
                    if (LikeOperator.LikeString(FileName, "*.bmp", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[1];
                    }

                    if (LikeOperator.LikeString(FileName, "*.gif", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[2];
                    }

                    if (LikeOperator.LikeString(FileName, "*.jpg", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[3];
                    }

                    if (LikeOperator.LikeString(FileName, "*.xif", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[4];
                    }

                    if (LikeOperator.LikeString(FileName, "*.png", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[5];
                    }

                    if (LikeOperator.LikeString(FileName, "*.tif", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[6];
                    }

                    if (LikeOperator.LikeString(FileName, "*.tga", CompareMethod.Binary)) {
                        ListView1.Items[I].Group = ListView1.Groups[7];
                    }



                    filedata.filename = FileName;
                    // 2 marks an image file for the selection and double-click handlers.
                    filedata.attribute = 2;
                    filedata.volume = "";
                    filedata.volumesize = 0;
                    ListView1.Items[I].Tag = filedata;
                    I = I + 1;
                }
                FileName = FileSystem.Dir();
            }
            // The canvas and its Graphics are freed only at the end, because every drawn thumbnail
            // reuses them; the image lists hold their own copies.
            MyGraphics.Dispose();
            DrawnBitmap.Dispose();
            Cursor = Cursors.Default;
        }

        private bool ThumbExists(string filename)
        {
            string ThumbsPath;
            // Reload thumbnails sets this flag to force every file to be redrawn.
            if (RefreshTheThumbs) {
                return false;
            }


            ThumbsPath = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "Dog_GetTempDir", new object[] { }, null, null, null));
            ThumbsPath += "\\VThumbs\\";
            // Cache key: the working directory and the file name, with ":" and "\" turned into
            // "_". In C:\Pics, a.jpg maps to VThumbs\C__Pics_a.jpg, so the same name in another
            // folder gets its own entry.
            string mykey = FileSystem.CurDir() + "\\";
            // DOS filenames can't contain a backslash or a ":".  But a fullpath does.  So, replace with _
            mykey = mykey.Replace(":", "_");
            mykey = mykey.Replace("\\", "_");
            filename = filename.Replace(":", "_");
            filename = filename.Replace("\\", "_");

            filename = ThumbsPath + mykey + filename;
            if (My.MyProject.Computer.FileSystem.FileExists(filename)) {

                return true;
            }
            return false;

        }


        /// <summary>
        /// Uses the same key as ThumbExists. The returned image keeps the cache file open until it
        /// is disposed, which PopulateFolder does after copying it. The file holds BMP data under
        /// the image's own extension, and FromFile identifies it by content.
        /// </summary>
        public Image LoadThumb(string filename)
        {
            string ThumbsPath;

            ThumbsPath = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "Dog_GetTempDir", new object[] { }, null, null, null));
            ThumbsPath += "\\VThumbs\\";
            string mykey = FileSystem.CurDir() + "\\";
            mykey = mykey.Replace(":", "_");
            mykey = mykey.Replace("\\", "_");
            filename = filename.Replace(":", "_");
            filename = filename.Replace("\\", "_");

            filename = ThumbsPath + mykey + filename;
            return Image.FromFile(filename);
        }
        /// <summary>
        /// Writes the thumbnail as a 16-bit RGB565 BMP, drawn into a new bitmap of the same size,
        /// under the key ThumbExists looks for. A save failure, such as a missing VThumbs folder,
        /// is ignored, and the thumbnail is simply drawn again on the next listing.
        /// </summary>
        public void SaveThumb(string filename, Image MyImage)
        {
            Graphics iGraph;
            Bitmap iBitmap;
            string ThumbsPath;
            ThumbsPath = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "Dog_GetTempDir", new object[] { }, null, null, null));
            ThumbsPath += "\\VThumbs\\";
            string mykey = FileSystem.CurDir() + "\\";
            mykey = mykey.Replace(":", "_");
            mykey = mykey.Replace("\\", "_");
            filename = filename.Replace(":", "_");
            filename = filename.Replace("\\", "_");

            iBitmap = new Bitmap(MyImage.Width, MyImage.Height, System.Drawing.Imaging.PixelFormat.Format16bppRgb565);
            iGraph = Graphics.FromImage(iBitmap);
            iGraph.DrawImage(MyImage, 0, 0);
            iGraph.Dispose();
            filename = ThumbsPath + mykey + filename;
            try {
                iBitmap.Save(filename, System.Drawing.Imaging.ImageFormat.Bmp);
            }
            catch (Exception ex) {
            }
            iBitmap.Dispose();
        }
        /// <summary>
        /// Removes a file's cached thumbnail from the current folder's key; AfterLabelEdit calls it
        /// with the old name, and a missing cache file is ignored.
        /// </summary>
        public void DeleteThumb(string filename)
        {
            string ThumbsPath;
            ThumbsPath = Conversions.ToString(NewLateBinding.LateGet(dogwaffle, null, "Dog_GetTempDir", new object[] { }, null, null, null));
            ThumbsPath += "\\VThumbs\\";
            string mykey = FileSystem.CurDir() + "\\";
            mykey = mykey.Replace(":", "_");
            mykey = mykey.Replace("\\", "_");
            filename = filename.Replace(":", "_");
            filename = filename.Replace("\\", "_");

            filename = ThumbsPath + mykey + filename;
            try {
                FileSystem.Kill(filename);
            }
            catch (Exception ex) {
            }
        }


        private void PopulateVolumes()
        {
            BrowseVolumes = true;
            int ThumbSize = ImageList1.ImageSize.Width;
            ListView1.Clear();
            ImageList1.Images.Clear();
            ImageList2.Images.Clear();
            Cursor = Cursors.AppStarting;
            string volumename;
            SomeDirInfo filedata = default(SomeDirInfo);
            // Reading VolumeLabel throws for a drive that isn't ready, such as an empty optical
            // drive, and the catch leaves that drive out.
            DriveInfo[] drives = DriveInfo.GetDrives();
            int I = 0;
            foreach (DriveInfo drive in drives) {
                try {
                    volumename = drive.VolumeLabel + " (" + drive.Name + ")";
                    ImageList1.Images.Add(HardDriveImage.Image);
                    ImageList2.Images.Add(HardDriveImage.Image);
                    ListView1.Items.Add(volumename, I);
                    // Group 8 is Volumes in the designer order.
                    ListView1.Items[I].Group = ListView1.Groups[8];
                    // filename holds the root, such as "C:\", which the double-click handler
                    // passes to ChDrive; 0 marks a drive.
                    filedata.filename = drive.Name;
                    filedata.volume = drive.VolumeLabel;
                    filedata.volumesize = drive.TotalSize;
                    filedata.attribute = 0;
                    ListView1.Items[I].Tag = filedata;
                    I = I + 1;
                }
                catch (Exception ex) {
                }
            }
            Cursor = Cursors.Default;
        }





        private void ListView1_DoubleClick(object sender, EventArgs e)
        {
        }

        /// <summary>
        /// A selected picture is shown in PictureBox2 with its name, pixel size and file size in
        /// Label4; a folder, a volume or no selection clears both.
        /// </summary>
        private void ListView1_SelectedIndexChanged(object sender, EventArgs e)
        {
            // Disposing the previous preview releases the file that LoadFromFile kept open, so the
            // picture can be renamed, moved or deleted.
            if (PictureBox2.Image != null) {
                PictureBox2.Image.Dispose();
            }
            PictureBox2.Image = null;
            Label4.Text = "...";
            // Only images (attribute 2) get a preview; a folder, a drive or no selection keeps the
            // cleared state.
            if (ListView1.SelectedItems.Count == 0 || ((SomeDirInfo)ListView1.SelectedItems[0].Tag).attribute != 2) {
                return;
            }
            string FileName = ListView1.SelectedItems[0].Text;
            try {
                PictureBox2.Image = LoadFromFile(FileName);
            }
            catch (Exception ex) {
                PictureBox2.Image = new Bitmap(CantLoadImage.Image);
            }
            // FileLen resolves the relative name against the working directory, the folder the
            // list shows.
            Label4.Text = FileName + Constants.vbCrLf + PictureBox2.Image.Width + " x " + PictureBox2.Image.Height + " pixels" + Constants.vbCrLf + FileSystem.FileLen(FileName) + " bytes";
        }

        /// <summary>
        /// Renames the file or folder on disk to the new label; a failed rename cancels the edit
        /// and says why.
        /// </summary>
        private void ListView1_AfterLabelEdit(object sender, LabelEditEventArgs e)
        {
            // Mono passes Item -1 when the edited item was deleted while its edit box was open.
            if (e.Label == null || e.Item < 0) {
                return;
            }
            ListViewItem item = ListView1.Items[e.Item];
            // Mono's label editor keeps the Enter that ends the edit as a line break, so the new
            // name is taken without it and put on the item here rather than by the edit.
            string NewName = e.Label.Replace(Constants.vbCr, "").Replace(Constants.vbLf, "");
            // Cancelling keeps the old label on every early return; the new name goes on the item
            // at the end, only after the rename on disk succeeds.
            e.CancelEdit = true;
            if (Operators.CompareString(NewName, item.Text, false) == 0) {
                return;
            }
            try {
                // Both names are relative, so the rename happens inside the working directory.
                FileSystem.Rename(item.Text, NewName);
            }
            catch (Exception ex) {
                Interaction.MsgBox("Couldn't rename " + item.Text + ": " + ex.Message);
                return;
            }
            // The old cache entry is removed while item.Text still holds the old name; the renamed
            // file gets a fresh thumbnail on the next listing.
            DeleteThumb(item.Text);
            item.Text = NewName;
            // SomeDirInfo is a struct, so the Tag is unboxed, changed and stored back; changing
            // the copy alone would not reach the item.
            SomeDirInfo filedata = (SomeDirInfo)item.Tag;
            filedata.filename = NewName;
            item.Tag = filedata;
        }

        private void ListView1_DragDrop(object sender, DragEventArgs e)
        {
            // don't drag and drop onto the volumes folder!!!
            if (BrowseVolumes) {
                return;
            }
            // Only file drops carry paths; other data continue with a single empty entry.
            if (!(e.Data.GetDataPresent(DataFormats.FileDrop) | e.Data.GetDataPresent(DataFormats.StringFormat))) {
                return;
            }

            FileAttribute newFileData;
            string[] tempstrings = new string[1];
            tempstrings[0] = "";
            if (e.Data.GetDataPresent(DataFormats.FileDrop)) {
                tempstrings = (string[])e.Data.GetData(DataFormats.FileDrop);
            }

            // DragOver picks Copy or Move. The destination is the folder item under the pointer,
            // or the working directory when DropTarget is empty: dropping D:\x\a.jpg on folder
            // item "Sub" copies it to Sub\a.jpg in the current folder. Each item's failure is
            // swallowed, so the rest are still copied.
            if (e.Effect == DragDropEffects.Copy) {
                for (int Incr = 0; Incr <= Information.UBound(tempstrings, 1); Incr++) // loop through the dragged things
                {
                    try {
                        newFileData = FileSystem.GetAttr(tempstrings[Incr]);
                        if ((newFileData & FileAttribute.Directory) == FileAttribute.Directory) {
                            // if it's a directory
                            try {
                                if (DropTarget != "") {
                                    My.MyProject.Computer.FileSystem.CopyDirectory(tempstrings[Incr], DropTarget + "\\" + Path.GetFileName(tempstrings[Incr]));
                                }
                                else {
                                    My.MyProject.Computer.FileSystem.CopyDirectory(tempstrings[Incr], Path.GetFileName(tempstrings[Incr]));
                                }
                            }
                            catch (Exception ex) {
                            }
                        }
                        else // if it's a file
                        {
                            try {
                                if (DropTarget != "") {
                                    My.MyProject.Computer.FileSystem.CopyFile(tempstrings[Incr], DropTarget + "\\" + Path.GetFileName(tempstrings[Incr]));
                                }
                                else {
                                    My.MyProject.Computer.FileSystem.CopyFile(tempstrings[Incr], Path.GetFileName(tempstrings[Incr]));
                                }
                            }
                            catch (Exception ex) {
                            }
                        }
                    }
                    catch (Exception ex) {
                    }
                }
                // Reload so the copied files appear.
                PopulateFolder();

            }

            // Same paths and per-item error handling as the copy branch, using move operations.
            if (e.Effect == DragDropEffects.Move) {
                for (int Incr = 0; Incr <= Information.UBound(tempstrings, 1); Incr++) // loop through the dragged things
                {
                    try {
                        newFileData = FileSystem.GetAttr(tempstrings[Incr]);
                        if ((newFileData & FileAttribute.Directory) == FileAttribute.Directory) {
                            // if it's a directory
                            try {
                                if (DropTarget != "") {
                                    My.MyProject.Computer.FileSystem.MoveDirectory(tempstrings[Incr], DropTarget + "\\" + Path.GetFileName(tempstrings[Incr]));
                                }
                                else {
                                    My.MyProject.Computer.FileSystem.MoveDirectory(tempstrings[Incr], Path.GetFileName(tempstrings[Incr]));
                                }
                            }
                            catch (Exception ex) {
                            }
                        }
                        else // if it's a file
                        {
                            try {
                                if (DropTarget != "") {
                                    My.MyProject.Computer.FileSystem.MoveFile(tempstrings[Incr], DropTarget + "\\" + Path.GetFileName(tempstrings[Incr]));
                                }
                                else {
                                    My.MyProject.Computer.FileSystem.MoveFile(tempstrings[Incr], Path.GetFileName(tempstrings[Incr]));
                                }
                            }
                            catch (Exception ex) {
                            }
                        }
                    }
                    catch (Exception ex) {
                    }
                }
                PopulateFolder();

            }
        }


        private void ListView1_DragEnter(object sender, DragEventArgs e)
        {
            // Cleared on entry, so a drag that leaves and comes back counts as being inside again.
            DragedOffControll = false;

            // Only file drops are accepted; anything else shows the no-drop cursor.
            if (e.Data.GetDataPresent(DataFormats.FileDrop)) {
                e.Effect = DragDropEffects.Copy | DragDropEffects.Move;
            }
            else {
                e.Effect = DragDropEffects.None;
            }
        }

        private void ListView1_DragLeave(object sender, EventArgs e)
        {
            // Leaving marks a possible drop elsewhere, which QueryContinueDrag checks at the drop.
            DragedOffControll = true;
        }



        private void ListView1_DragOver(object sender, DragEventArgs e)
        {
            ListViewItem DropListViewItem;

            Point PointOnView = new Point(e.X, e.Y);

            // Translate drop screen coordinate into the client coordinate of ListView
            Point clientPoint = ListView1.PointToClient(PointOnView);

            // Get the drop target ListViewItem
            DropListViewItem = ListView1.GetItemAt(clientPoint.X, clientPoint.Y);
            // Reset on every move, so only a folder item becomes a target; a file or an empty spot
            // means the current folder.
            DropTarget = "";

            if (DropListViewItem != null) {
                try {
                    // select the item that the source is being dropped on.
                    if ((FileSystem.GetAttr(DropListViewItem.Text) & FileAttribute.Directory) == FileAttribute.Directory) {
                        DropTarget = DropListViewItem.Text;
                        DropListViewItem.Focused = true;
                        DropListViewItem.EnsureVisible();
                    }
                }
                catch (Exception ex) {
                }
            }

            e.Effect = DragDropEffects.Move;
            // KeyState bit 8 is Ctrl and bit 2 is the right mouse button; either makes the drop a
            // copy. Under X, Mono leaves KeyState 0: Ctrl on a drag from another program comes as a
            // source that allows no move, and on one from this window only in ModifierKeys.
            if ((e.KeyState & 8) == 8 || (e.KeyState & 2) == 2 || (e.AllowedEffect & DragDropEffects.Move) == 0 || (Control.ModifierKeys & Keys.Control) == Keys.Control) {
                e.Effect = DragDropEffects.Copy;
            }
        }

        private void ListView1_GiveFeedback(object sender, GiveFeedbackEventArgs e)
        {
            // Raised on this list as drag source, so it records the effect of drags started in
            // ItemDrag.
            lasteffect = e.Effect;

        }

        private void ListView1_ItemDrag(object sender, ItemDragEventArgs e)
        {
            string[] FileList = new string[ListView1.SelectedItems.Count];

            for (int I = 0; I <= ListView1.SelectedItems.Count - 1; I++) {
                FileList[I] = ListView1.SelectedItems[I].Text;
                // Full paths, so a drop into another folder or program can find the files.
                FileList[I] = FileSystem.CurDir() + "\\" + FileList[I];
            }

            DataObject db = new DataObject(DataFormats.FileDrop, FileList);
            // DoDragDrop returns only when the drop ends or is cancelled; meanwhile GiveFeedback
            // and QueryContinueDrag fire on this list.
            ListView1.DoDragDrop(db, DragDropEffects.Copy | DragDropEffects.Move);
        }

        private void ListView1_KeyPress(object sender, KeyPressEventArgs e)
        {
        }

        private void ListView1_KeyUp(object sender, KeyEventArgs e)
        {
            // Delete opens the same dialog as the Delete link.
            if (e.KeyCode == Keys.Delete) {
                MultiDelete();
            }

            // F5 refreshes whichever view is showing.
            if (e.KeyCode == Keys.F5) {
                if (BrowseVolumes) {
                    PopulateVolumes();
                }
                else {
                    PopulateFolder();
                }
            }
        }

        private void ListView1_MouseDoubleClick(object sender, MouseEventArgs e)
        {
            SomeDirInfo ItemData;
            // Mono's ListView drops the selection on the second click of a double click on an
            // item whose place among the groups differs from its index, so the item under the
            // pointer is selected again.
            ListViewItem ClickedItem = ListView1.GetItemAt(e.X, e.Y);
            if (ClickedItem != null) {
                ClickedItem.Selected = true;
            }
            object ItemTag = ListView1.SelectedItems[0].Tag;
            ItemData = ItemTag == null ? default(SomeDirInfo) : (SomeDirInfo)ItemTag;
            string filename;
            string chosenFile;
            filename = ItemData.filename;

            // 0 is a drive: ChDrive takes the root, such as "C:\", then ChDir moves to its top
            // folder. If that fails, the message shows and the folder that is still current is
            // listed again.
            if (ItemData.attribute == 0) {
                // change volumes
                try {
                    FileSystem.ChDrive(filename);
                    FileSystem.ChDir("\\");
                }
                catch (Exception ex) {
                    Interaction.MsgBox("Can't change volumes.");
                }
                ToolStripTextBox2.Text = FileSystem.CurDir();
                PopulateFolder();
                return;
            }

            // 1 is a folder; ChDir takes the name relative to the working directory.
            if (ItemData.attribute == 1) {
                // The item is a subfolder
                try {
                    FileSystem.ChDir(filename);
                }
                catch (Exception ex) {
                    Interaction.MsgBox("The folder doesn't exist");
                }

                ToolStripTextBox2.Text = FileSystem.CurDir();
                PopulateFolder();
                return;
            }

            // 2 is an image: the full path goes to the host's Dog_Load_IM, with the window
            // minimized first, and the browser then closes.
            if (ItemData.attribute == 2) {
                // The item is an image
                try {
                    chosenFile = ListView1.SelectedItems[0].Text;
                    chosenFile = FileSystem.CurDir() + "\\" + chosenFile;
                    WindowState = FormWindowState.Minimized;
                    NewLateBinding.LateCall(dogwaffle, null, "Dog_Load_IM", new object[] { chosenFile }, null, null, null, true);

                    Close();
                }
                catch (Exception ex) {
                    Interaction.MsgBox("couldn't load image");
                }

            }

        }

        private void ListView1_MouseMove(object sender, MouseEventArgs e)
        {
        }
        private void ListView1_QueryContinueDrag(object sender, QueryContinueDragEventArgs e)
        {
            // Only a drop after leaving the list with Move feedback removes the items, since the
            // files now live elsewhere; a drop inside the list is handled by DragDrop's reload.
            if (e.Action == DragAction.Drop && DragedOffControll && lasteffect == DragDropEffects.Move) {
                // Removing in reverse keeps the indexes of the selected items still to be removed
                // valid.
                for (int i = ListView1.SelectedItems.Count - 1; i >= 0; i--) {
                    ListView1.Items.Remove(ListView1.SelectedItems[i]);
                }
            }
        }
    }
}
