/*
 * Tests drive a VisualBrowser form against a fresh temporary folder of sample pictures, a
 * non-picture file and a subfolder. The constructor builds that folder, points DOGWAFFLE_DIR at a
 * sibling "-dw" folder, makes the folder current and shows the form. The tests then call the
 * form's private event handlers by reflection and check the list items, thumbnails, information
 * label and files on disk. Dialogs opened with ShowDialog block the test, so WhenShown queues an
 * Application.Idle action that answers the next visible dialog from inside its modal loop.
 */
using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace Browser.Tests
{
    // One class, so the tests (which share the current folder and DOGWAFFLE_DIR) run one at a time.
    public class VisualBrowserTests : IDisposable
    {
        /// <summary>
        /// xUnit builds a new instance for each test, so every test gets its own uniquely named
        /// folder; the "-dw" and "-from" siblings reuse this name as a prefix.
        /// </summary>
        readonly string dir = Path.Combine(Path.GetTempPath(), "browser-tests-" + Guid.NewGuid().ToString("N"));
        VisualBrowser form;

        public VisualBrowserTests()
        {
            Directory.CreateDirectory(Path.Combine(dir, "sub"));
            // The double-click tests look for picture.png in this "-dw" folder.
            Environment.SetEnvironmentVariable("DOGWAFFLE_DIR", dir + "-dw");
            Picture("a.bmp", 200, 100, ImageFormat.Bmp);
            Picture("b.png", 50, 100, ImageFormat.Png);
            // 8 x 16, stored bottom row first: blue below, red on top.
            byte[] targa = new byte[18 + 8 * 16 * 3];
            targa[2] = 2; targa[12] = 8; targa[14] = 16; targa[16] = 24;
            // Pixel data starts at byte 18 in 3-byte groups; the first 8 * 8 pixels, the bottom
            // half here, get their first byte set, and the rest get their third byte set, which
            // gives blue below and red above in Targa's byte order.
            for (int i = 18; i < targa.Length; i += 3) targa[i < 18 + 8 * 8 * 3 ? i : i + 2] = 255;
            File.WriteAllBytes(Path.Combine(dir, "c.tga"), targa);
            File.WriteAllText(Path.Combine(dir, "d.xif"), "not a picture");
            File.WriteAllText(Path.Combine(dir, "notes.txt"), "text");
            // The folder must be current before the form is built, because the listing checks
            // expect the form to show the current folder's contents.
            Directory.SetCurrentDirectory(dir);
            form = new VisualBrowser();
            form.Show();
            // Lets the window messages queued by Show run before any test reads the form.
            Application.DoEvents();
        }

        /// <summary>
        /// Some tests dispose the form themselves or replace it; disposing a component twice is
        /// allowed.
        /// </summary>
        public void Dispose() => form.Dispose();

        /// <summary>
        /// Writes a w x h picture filled with one named colour; a later call with the same name
        /// overwrites the file.
        /// </summary>
        void Picture(string name, int w, int h, ImageFormat format, string color = "Red")
        {
            using (var bm = new Bitmap(w, h)) {
                using (var g = Graphics.FromImage(bm)) g.Clear(Color.FromName(color));
                bm.Save(Path.Combine(dir, name), format);
            }
        }

        /// <summary>
        /// Single throws unless exactly one item has this text, so a missing or duplicated entry
        /// fails the test.
        /// </summary>
        ListViewItem Item(string text) => form.ListView1.Items.Cast<ListViewItem>().Single(i => i.Text == text);
        /// <summary>
        /// Sorted so assertions do not depend on the order of the list's items or groups.
        /// </summary>
        string[] Names() => form.ListView1.Items.Cast<ListViewItem>().Select(i => i.Text).OrderBy(n => n).ToArray();
        /// <summary>
        /// Reads a pixel of the thumbnail stored in the image list at the item's ImageIndex.
        /// </summary>
        Color Thumb(string text, int x, int y) => ((Bitmap)form.ImageList1.Images[Item(text).ImageIndex]).GetPixel(x, y);
        /// <summary>
        /// Sums the absolute red, green and blue differences and ignores alpha, so scaling and
        /// compression pass; for example (128,128,128) against (120,130,128) differs by 10.
        /// </summary>
        static void Near(Color expected, Color actual) =>
            Assert.True(Math.Abs(expected.R - actual.R) + Math.Abs(expected.G - actual.G) + Math.Abs(expected.B - actual.B) < 40, expected + " != " + actual);

        /// <summary>
        /// Finds a private instance handler by name; an unknown name gives null and a
        /// NullReferenceException, and an exception inside the handler arrives wrapped in a
        /// TargetInvocationException.
        /// </summary>
        void Call(string handler, params object[] args) =>
            typeof(VisualBrowser).GetMethod(handler, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, args);
        /// <summary>
        /// Passes two left clicks at (-1, -1).
        /// </summary>
        void DoubleClick() => Call("ListView1_MouseDoubleClick", form.ListView1, new MouseEventArgs(MouseButtons.Left, 2, -1, -1, 0));

        void Drop(string file, Point at, DragDropEffects allowed)
        {
            // DragEventArgs takes screen coordinates, so the point given relative to the list is
            // converted first.
            at = form.ListView1.PointToScreen(at);
            // Key state 0 means no modifier is reported through the event.
            var e = new DragEventArgs(new DataObject(DataFormats.FileDrop, new[] { file }), 0, at.X, at.Y, allowed, DragDropEffects.None);
            Call("ListView1_DragOver", form.ListView1, e);
            // The same event object goes to DragOver and then DragDrop, so any Effect that
            // DragOver sets is what DragDrop sees.
            Call("ListView1_DragDrop", form.ListView1, e);
        }

        // Mono under X keeps the keys it has seen go down in its keyboard's state table; this
        // holds Ctrl there as a key press on the window would.
        static void HoldCtrl(bool down)
        {
            // Fetches Mono's static X11 keyboard object; on any other driver GetType returns null
            // and this line throws.
            object keyboard = typeof(Form).Assembly.GetType("System.Windows.Forms.XplatUIX11").GetField("Keyboard", BindingFlags.Static | BindingFlags.NonPublic).GetValue(null);
            byte[] keys = (byte[])keyboard.GetType().GetField("key_state_table", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(keyboard);
            // The table is indexed by virtual key, and the 0x80 bit marks a key as down.
            keys[(int)Keys.ControlKey] = (byte)(down ? 0x80 : 0);
        }

        // Acts on the next dialog or message box once it is up (ShowDialog blocks the test until it closes).
        static EventHandler WhenShown(Action<Form> act)
        {
            // Starts as null so the lambda can refer to itself and unsubscribe.
            EventHandler idle = null;
            idle = (s, e) => {
                // Takes the most recently opened visible form other than the browser; before the
                // dialog appears the handler just waits for the next idle.
                Form shown = Application.OpenForms.Cast<Form>().LastOrDefault(f => f.Visible && !(f is VisualBrowser));
                if (shown == null) return;
                // Unsubscribes before acting so it answers only one dialog.
                Application.Idle -= idle;
                act(shown);
            };
            Application.Idle += idle;
            // Returned so a caller can unsubscribe when no dialog appeared.
            return idle;
        }

        [Fact]
        public void OpeningListsFoldersAndPicturesInGroupsWithThumbnails()
        {
            // notes.txt is not expected in the list, while d.xif and the folder are.
            Assert.Equal(new[] { "a.bmp", "b.png", "c.tga", "d.xif", "sub" }, Names());
            // Headers line up with the sorted names: one group per picture type, plus Folders.
            Assert.Equal(new[] { "Bmp", "Png", "tga", "Xif", "Folders" }, Names().Select(n => Item(n).Group.Header));
            // 200 x 100 fills the width, 80 x 40 at y 20; 50 x 100 fills the height, 40 x 80 at x 20.
            Near(Color.Gray, Thumb("a.bmp", 40, 10));
            // With an 80 x 80 thumbnail, the red band of a.bmp covers rows 20 to 59, so y 30 is
            // red and y 10 is gray.
            Near(Color.Red, Thumb("a.bmp", 40, 30));
            Near(Color.Gray, Thumb("b.png", 10, 40));
            // c.tga scales to 40 x 80 at x 20, so its red top half is rows 0 to 39 and its blue
            // bottom half is rows 40 to 79.
            Near(Color.Red, Thumb("c.tga", 40, 10));
            Near(Color.Blue, Thumb("c.tga", 40, 70));
        }

        [Fact]
        public void DoubleClickUpAndPathBoxChangeFolder()
        {
            Item("sub").Selected = true;
            // Entering the empty subfolder also updates the path box.
            DoubleClick();
            Assert.Equal(Path.Combine(dir, "sub"), form.ToolStripTextBox2.Text);
            Assert.Empty(Names());
            // This button goes up to the parent folder.
            form.ToolStripButton2.PerformClick();
            Assert.Equal(dir, Directory.GetCurrentDirectory());
            Assert.Contains("a.bmp", Names());
            form.ToolStripTextBox2.Text = dir + "/nowhere";
            // A path that does not exist is rejected, and the box returns to the current folder.
            Call("ToolStripTextBox2_Leave", null, EventArgs.Empty);
            Assert.Equal(dir, form.ToolStripTextBox2.Text);
            form.ToolStripTextBox2.Text = Path.Combine(dir, "sub");
            Call("ToolStripTextBox2_Leave", null, EventArgs.Empty);
            Assert.Equal(Path.Combine(dir, "sub"), Directory.GetCurrentDirectory());
        }

        [Fact]
        public void RefreshAndReloadThumbnails()
        {
            Picture("e.gif", 10, 10, ImageFormat.Gif);
            // Refresh rereads the folder and picks up the new file.
            form.ToolStripMenuItem1.PerformClick();
            Assert.Contains("e.gif", Names());
            Picture("a.bmp", 200, 100, ImageFormat.Bmp, "Blue");
            // a.bmp was overwritten in blue; after the reload, the pixel that was red must be
            // blue.
            form.ReloadThumbnailsToolStripMenuItem.PerformClick();
            Near(Color.Blue, Thumb("a.bmp", 40, 30));
        }

        [Fact]
        public void AFavouriteIsKeptAndGoesThere()
        {
            form.AddCurrentPathAsFavoriteToolStripMenuItem.PerformClick();
            // Moving to sub and building a new form shows that the favourite survives the form and
            // is not simply the current path.
            Directory.SetCurrentDirectory(Path.Combine(dir, "sub"));
            form.Dispose();
            form = new VisualBrowser();
            form.Show();
            // The favourite is expected at index 2 of the drop-down.
            ToolStripItem favourite = form.ToolStripDropDownButton2.DropDownItems[2];
            Assert.Equal(dir, favourite.Text);
            Call("populateFavorites");
            // Filling the favourites again must not add a duplicate entry.
            Assert.Equal(3, form.ToolStripDropDownButton2.DropDownItems.Count);
            Call("toolStripDropDownButton2_DropDownItems_DropDownItemClicked", null, new ToolStripItemClickedEventArgs(favourite));
            Assert.Equal(dir, Directory.GetCurrentDirectory());
        }

        [Fact]
        public void FoldButtonFoldsAndUnfolds()
        {
            form.Button2.PerformClick();
            // Folding sets the second row to 27 and unfolding sets it back to 140.
            Assert.Equal(27, form.TableLayoutPanel1.RowStyles[1].Height);
            form.Button2.PerformClick();
            Assert.Equal(140, form.TableLayoutPanel1.RowStyles[1].Height);
        }

        [Fact]
        public void SelectionFillsOrClearsTheInformation()
        {
            Item("a.bmp").Selected = true;
            // The label holds the name, the size and the byte count, separated by CRLF; the
            // preview keeps the full 200-pixel width.
            Assert.Equal("a.bmp\r\n200 x 100 pixels\r\n" + new FileInfo("a.bmp").Length + " bytes", form.Label4.Text);
            Assert.Equal(200, form.PictureBox2.Image.Width);
            form.ListView1.SelectedItems.Clear();
            Item("sub").Selected = true;
            // Selecting a folder resets the label to "..." and clears the preview.
            Assert.Equal("...", form.Label4.Text);
            Assert.Null(form.PictureBox2.Image);
        }

        [Fact]
        public void SelectingATargaThatCantBeReadShowsTheCantLoadPicture()
        {
            File.WriteAllText("bad.tga", "not a picture");
            form.ToolStripMenuItem1.PerformClick();
            Item("bad.tga").Selected = true;
            Assert.Equal(form.CantLoadImage.Image.Size, form.PictureBox2.Image.Size);
            Assert.Equal("bad.tga\r\n" + form.PictureBox2.Image.Width + " x " + form.PictureBox2.Image.Height + " pixels\r\n13 bytes", form.Label4.Text);
        }

        [Fact]
        public void DoubleClickedPictureGoesToTheHost()
        {
            Item("b.png").Selected = true;
            DoubleClick();
            // Double-clicking a picture closes the form and writes picture.png in the "-dw" folder
            // at its original 50 x 100 size.
            Assert.True(form.IsDisposed);
            using (var picture = new Bitmap(Path.Combine(dir + "-dw", "picture.png")))
                Assert.Equal(new Size(50, 100), picture.Size);
        }

        [Fact]
        public void DoubleClickedTargaGoesToTheHostTopRowFirst()
        {
            // 2 x 2, 32-bit, stored bottom row first: a half-transparent blue row below, red on top.
            File.WriteAllBytes("e.tga", new byte[] { 0, 0, 2, 0, 0, 0, 0, 0, 0, 0, 0, 0, 2, 0, 2, 0, 32, 8,
                255, 0, 0, 128, 255, 0, 0, 128, 0, 0, 255, 255, 0, 0, 255, 255 });
            form.ToolStripMenuItem1.PerformClick();
            Item("e.tga").Selected = true;
            // A picture the host can't load gets a message box; closing it lets the test fail.
            EventHandler told = WhenShown(box => box.Close());
            DoubleClick();
            // Removes the handler in case no message box appeared.
            Application.Idle -= told;
            Assert.True(form.IsDisposed);
            using (var picture = new Bitmap(Path.Combine(dir + "-dw", "picture.png"))) {
                // Pixel (1,0) is in the top row and must be opaque red, so rows were flipped to
                // top first; the bottom row keeps its alpha of 128.
                Assert.Equal(Color.FromArgb(255, 255, 0, 0), picture.GetPixel(1, 0));
                Assert.Equal(Color.FromArgb(128, 0, 0, 255), picture.GetPixel(1, 1));
            }
        }

        [Fact]
        public void DropCopiesIntoSubfolderOrMovesHere()
        {
            // The sources live outside the listed folder, so a copy leaves them in place and a
            // move removes them.
            Directory.CreateDirectory(dir + "-from");
            string x = dir + "-from/x.png", y = dir + "-from/y.png";
            File.WriteAllText(x, "x");
            File.WriteAllText(y, "y");
            Rectangle sub = Item("sub").Bounds;
            // A source that allows only a copy (what X passes on for Ctrl) gets a copy.
            Drop(x, new Point(sub.X + sub.Width / 2, sub.Y + sub.Height / 2), DragDropEffects.Copy);
            // Dropping on the centre of the sub item with only Copy allowed copies into sub.
            Assert.True(File.Exists("sub/x.png") && File.Exists(x));
            // A drag from this list allows both; Ctrl is seen only as held down.
            HoldCtrl(true);
            try {
                Drop(y, new Point(sub.X + sub.Width / 2, sub.Y + sub.Height / 2), DragDropEffects.Copy | DragDropEffects.Move);
            }
            finally {
                HoldCtrl(false);
            }
            Assert.True(File.Exists("sub/y.png") && File.Exists(y));
            // About 30 pixels in from the list's lower-right corner is taken as a drop on the
            // current folder; with both effects allowed and no Ctrl, y.png is moved here and
            // listed.
            Drop(y, new Point(form.ListView1.Width - 30, form.ListView1.Height - 30), DragDropEffects.Copy | DragDropEffects.Move);
            Assert.True(File.Exists("y.png") && !File.Exists(y));
            Assert.Contains("y.png", Names());
        }

        [Fact]
        public void LabelEditRenamesAndAFailingRenameCancelsAndADeletedItemIsLeftAlone()
        {
            // Mono ends the edit of an item deleted while its edit box was open with Item -1.
            Call("ListView1_AfterLabelEdit", form.ListView1, new LabelEditEventArgs(-1, "gone.bmp"));
            // An edit ending with Item -1 leaves the files and the list unchanged.
            Assert.Equal(new[] { "a.bmp", "b.png", "c.tga", "d.xif", "sub" }, Names());
            // Mono's label editor leaves the Enter that ends the edit on the label.
            Call("ListView1_AfterLabelEdit", form.ListView1, new LabelEditEventArgs(Item("a.bmp").Index, "z.bmp\n"));
            // The trailing newline is dropped, so a.bmp becomes z.bmp on disk and in the list.
            Assert.True(File.Exists("z.bmp") && !File.Exists("a.bmp"));
            Assert.Contains("z.bmp", Names());
            bool told = false;
            WhenShown(box => { told = true; box.Close(); });
            // z.bmp now exists, so renaming b.png to it fails: the edit is cancelled, the file
            // keeps its name and a message box is shown.
            var failing = new LabelEditEventArgs(Item("b.png").Index, "z.bmp");
            Call("ListView1_AfterLabelEdit", form.ListView1, failing);
            Assert.True(failing.CancelEdit);
            Assert.True(File.Exists("b.png"));
            Assert.True(told);
        }

        [Fact]
        public void BatchRenameNumbersTheSelection()
        {
            foreach (string name in new[] { "a.bmp", "b.png", "c.tga" }) Item(name).Selected = true;
            WhenShown(d => ((BatchRename)d).Cancel_Button.PerformClick());
            Call("LinkLabel1_LinkClicked", null, null);
            // A cancelled dialog renames nothing.
            Assert.True(File.Exists("a.bmp"));
            WhenShown(d => { var rename = (BatchRename)d; rename.TextBox1.Text = "pic"; rename.NumericUpDown1.Value = 7; rename.OK_Button.PerformClick(); });
            Call("LinkLabel1_LinkClicked", null, null);
            string[] renamed = Directory.GetFiles(dir, "pic*").Select(Path.GetFileName).ToArray();
            // Base name "pic" with start number 7 gives pic7, pic8 and pic9, with each file's
            // extension kept; names and extensions are checked separately because the test does
            // not fix which file gets which number.
            Assert.Equal(new[] { "pic7", "pic8", "pic9" }, renamed.Select(Path.GetFileNameWithoutExtension).OrderBy(n => n));
            Assert.Equal(new[] { ".bmp", ".png", ".tga" }, renamed.Select(Path.GetExtension).OrderBy(n => n));
        }

        [Fact]
        public void ConvertWritesTargaAndBitmapAsPng()
        {
            Item("a.bmp").Selected = true;
            Item("c.tga").Selected = true;
            // The test picks the fourth format entry; the asserts then expect a.png and c.png
            // beside the sources.
            WhenShown(d => { var convert = (Convert)d; convert.ComboBox1.SelectedIndex = 3; convert.OK_Button.PerformClick(); });
            Call("LinkLabel2_LinkClicked", null, null);
            using (var a = new Bitmap("a.png")) {
                Assert.Equal(new Size(200, 100), a.Size);
                Near(Color.Red, a.GetPixel(100, 50));
            }
            using (var c = new Bitmap("c.png")) {
                // In c.png, row 2 is red and row 14 is blue, so the converted Targa is written top
                // row first.
                Near(Color.Red, c.GetPixel(4, 2));
                Near(Color.Blue, c.GetPixel(4, 14));
            }
        }

        [Fact]
        public void DeleteKeyAsksThenDeletes()
        {
            Item("a.bmp").Selected = true;
            Item("b.png").Selected = true;
            string asked = null;
            WhenShown(d => { asked = ((Delete)d).Label1.Text; ((Delete)d).Cancel_Button.PerformClick(); });
            Call("ListView1_KeyUp", form.ListView1, new KeyEventArgs(Keys.Delete));
            // The dialog's text must mention the count of 2 selected items.
            Assert.Contains("2", asked);
            // Cancel keeps both files.
            Assert.True(File.Exists("a.bmp") && File.Exists("b.png"));
            WhenShown(d => ((Delete)d).OK_Button.PerformClick());
            Call("ListView1_KeyUp", form.ListView1, new KeyEventArgs(Keys.Delete));
            Assert.False(File.Exists("a.bmp") || File.Exists("b.png"));
            // OK deletes both files and removes them from the list.
            Assert.Equal(new[] { "c.tga", "d.xif", "sub" }, Names());
        }
    }
}
