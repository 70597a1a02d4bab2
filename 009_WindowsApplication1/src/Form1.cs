/*
 * Records audio through MCI command strings and plays saved recordings back. Record opens a
 * waveaudio device under the alias capture, sets its PCM format from the chosen sample rate, and
 * starts recording. Stop halts it, asks for a file name, saves if one is given, and closes the
 * alias. The alias is the state these steps share, so Stop must follow Record, and each recording
 * is closed before the next open reuses the name. The last saved path is kept in the label, which
 * Play reads, and Audio properties shows the derived format without using the device.
 */
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System;
using System.ComponentModel;
using System.Diagnostics;
using System.Drawing;
using System.Runtime.CompilerServices;
using System.Runtime.InteropServices;
using System.Windows.Forms;

namespace WindowsApplication1
{
    [DesignerGenerated()]
    public partial class Form1 : Form
    {
        public Form1()
        {
            // The handler is attached before the controls are built; Form1_Load itself does
            // nothing.
            Load += Form1_Load;
            // Assigning each control through its property here also wires its Click or FileOk
            // handler, because the property setters attach the handler to the new instance.
            InitializeComponent();
        }

        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try
            {
                // The designer container is released only on an explicit dispose, not when called
                // from a finalizer.
                if (disposing && components is object)
                {
                    components.Dispose();
                }
            }
            finally
            {
                // Runs in finally so the base form is disposed even if disposing the container
                // throws.
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer

        private IContainer components;
        [AccessedThroughProperty("Button1")]
        private Button _Button1;
        [AccessedThroughProperty("Button2")]
        private Button _Button2;
        [AccessedThroughProperty("SaveFileDialog1")]
        private SaveFileDialog _SaveFileDialog1;
        [AccessedThroughProperty("Button3")]
        private Button _Button3;
        [AccessedThroughProperty("Label1")]
        private Label _Label1;
        [AccessedThroughProperty("GroupBox1")]
        private GroupBox _GroupBox1;
        [AccessedThroughProperty("RadioButton3")]
        private RadioButton _RadioButton3;
        [AccessedThroughProperty("RadioButton2")]
        private RadioButton _RadioButton2;
        [AccessedThroughProperty("RadioButton1")]
        private RadioButton _RadioButton1;
        [AccessedThroughProperty("Button4")]
        private Button _Button4;
        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            var resources = new System.ComponentModel.ComponentResourceManager(typeof(Form1));
            Button1 = new Button();
            Button2 = new Button();
            SaveFileDialog1 = new SaveFileDialog();
            Button3 = new Button();
            Label1 = new Label();
            GroupBox1 = new GroupBox();
            RadioButton1 = new RadioButton();
            RadioButton2 = new RadioButton();
            RadioButton3 = new RadioButton();
            Button4 = new Button();
            GroupBox1.SuspendLayout();
            SuspendLayout();
            // 
            // Button1
            // 
            Button1.Image = (Image)resources.GetObject("Button1.Image");
            Button1.ImageAlign = ContentAlignment.MiddleLeft;
            Button1.Location = new Point(123, 43);
            Button1.Name = "Button1";
            Button1.Size = new Size(80, 32);
            Button1.TabIndex = 0;
            Button1.Text = "Record";
            Button1.TextAlign = ContentAlignment.MiddleRight;
            Button1.TextImageRelation = TextImageRelation.ImageBeforeText;
            Button1.UseVisualStyleBackColor = true;
            // 
            // Button2
            // 
            Button2.Enabled = false;
            Button2.Image = (Image)resources.GetObject("Button2.Image");
            Button2.ImageAlign = ContentAlignment.MiddleLeft;
            Button2.Location = new Point(209, 43);
            Button2.Name = "Button2";
            Button2.Size = new Size(80, 32);
            Button2.TabIndex = 1;
            Button2.Text = "Stop";
            Button2.TextAlign = ContentAlignment.MiddleRight;
            Button2.TextImageRelation = TextImageRelation.ImageBeforeText;
            Button2.UseVisualStyleBackColor = true;
            // 
            // SaveFileDialog1
            // 
            SaveFileDialog1.DefaultExt = "Wav";
            SaveFileDialog1.FileName = "My Sound";
            SaveFileDialog1.Filter = "Wave audio files (*.wav)|*.wav|All files (*.*)|*.*";
            // 
            // Button3
            // 
            Button3.Enabled = false;
            Button3.Image = (Image)resources.GetObject("Button3.Image");
            Button3.ImageAlign = ContentAlignment.MiddleLeft;
            Button3.Location = new Point(37, 43);
            Button3.Name = "Button3";
            Button3.Size = new Size(80, 32);
            Button3.TabIndex = 2;
            Button3.Text = "Play";
            Button3.TextAlign = ContentAlignment.MiddleRight;
            Button3.TextImageRelation = TextImageRelation.ImageBeforeText;
            Button3.UseVisualStyleBackColor = true;
            // 
            // Label1
            // 
            Label1.BorderStyle = BorderStyle.Fixed3D;
            Label1.Location = new Point(37, 9);
            Label1.Name = "Label1";
            Label1.Size = new Size(250, 19);
            Label1.TabIndex = 3;
            // 
            // GroupBox1
            // 
            GroupBox1.Controls.Add(RadioButton3);
            GroupBox1.Controls.Add(RadioButton2);
            GroupBox1.Controls.Add(RadioButton1);
            GroupBox1.Location = new Point(334, 43);
            GroupBox1.Name = "GroupBox1";
            GroupBox1.Size = new Size(101, 104);
            GroupBox1.TabIndex = 4;
            GroupBox1.TabStop = false;
            GroupBox1.Text = "Sample rate";
            // 
            // RadioButton1
            // 
            RadioButton1.AutoSize = true;
            RadioButton1.Location = new Point(21, 28);
            RadioButton1.Name = "RadioButton1";
            RadioButton1.Size = new Size(55, 17);
            RadioButton1.TabIndex = 0;
            RadioButton1.TabStop = true;
            RadioButton1.Text = "11025";
            RadioButton1.UseVisualStyleBackColor = true;
            // 
            // RadioButton2
            // 
            RadioButton2.AutoSize = true;
            RadioButton2.Checked = true;
            RadioButton2.Location = new Point(21, 51);
            RadioButton2.Name = "RadioButton2";
            RadioButton2.Size = new Size(55, 17);
            RadioButton2.TabIndex = 1;
            RadioButton2.TabStop = true;
            RadioButton2.Text = "22050";
            RadioButton2.UseVisualStyleBackColor = true;
            // 
            // RadioButton3
            // 
            RadioButton3.AutoSize = true;
            RadioButton3.Location = new Point(21, 74);
            RadioButton3.Name = "RadioButton3";
            RadioButton3.Size = new Size(55, 17);
            RadioButton3.TabIndex = 2;
            RadioButton3.TabStop = true;
            RadioButton3.Text = "44100";
            RadioButton3.UseVisualStyleBackColor = true;
            // 
            // Button4
            // 
            Button4.Location = new Point(37, 125);
            Button4.Name = "Button4";
            Button4.Size = new Size(131, 30);
            Button4.TabIndex = 5;
            Button4.Text = "Audio properties";
            Button4.UseVisualStyleBackColor = true;
            // 
            // Form1
            // 
            AutoScaleDimensions = new SizeF(6f, 13f);
            AutoScaleMode = AutoScaleMode.Font;
            ClientSize = new Size(461, 186);
            Controls.Add(Button4);
            Controls.Add(GroupBox1);
            Controls.Add(Label1);
            Controls.Add(Button3);
            Controls.Add(Button2);
            Controls.Add(Button1);
            Name = "Form1";
            ShowIcon = false;
            Text = "Audio recorder";
            GroupBox1.ResumeLayout(false);
            GroupBox1.PerformLayout();
            ResumeLayout(false);
        }

        // Sends a command string to the MCI device
        [DllImport("Winmm.dll", SetLastError = true, CharSet = CharSet.Ansi, EntryPoint = "mciSendStringA", ExactSpelling = true)]
        private static extern int mciSendString([MarshalAs(UnmanagedType.VBByRefStr)] ref string lpstrCommand, [MarshalAs(UnmanagedType.VBByRefStr)] ref string lpstrReturnString, int uReturnLength, int hwndCallback);

        internal virtual Button Button1
        {
            get
            {
                return _Button1;
            }

            // The setter detaches Button1_Click from the old button before attaching it to the new
            // one, so reassigning the property never leaves the handler on two buttons or attached
            // twice. The same pattern is used by the other event-bearing control properties below.
            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler obj = Button1_Click;
                if (_Button1 is object)
                {
                    _Button1.Click -= obj;
                }

                _Button1 = value;
                if (_Button1 is object)
                {
                    _Button1.Click += obj;
                }
            }
        }

        internal virtual Button Button2
        {
            get
            {
                return _Button2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler obj = Button2_Click;
                if (_Button2 is object)
                {
                    _Button2.Click -= obj;
                }

                _Button2 = value;
                if (_Button2 is object)
                {
                    _Button2.Click += obj;
                }
            }
        }

        internal virtual SaveFileDialog SaveFileDialog1
        {
            get
            {
                return _SaveFileDialog1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                // FileOk is wired the same way as the button clicks, but its handler is empty, so
                // choosing a file has no effect beyond closing the dialog.
                CancelEventHandler obj = SaveFileDialog1_FileOk;
                if (_SaveFileDialog1 is object)
                {
                    _SaveFileDialog1.FileOk -= obj;
                }

                _SaveFileDialog1 = value;
                if (_SaveFileDialog1 is object)
                {
                    _SaveFileDialog1.FileOk += obj;
                }
            }
        }

        internal virtual Button Button3
        {
            get
            {
                return _Button3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler obj = Button3_Click;
                if (_Button3 is object)
                {
                    _Button3.Click -= obj;
                }

                _Button3 = value;
                if (_Button3 is object)
                {
                    _Button3.Click += obj;
                }
            }
        }

        internal virtual Label Label1
        {
            get
            {
                return _Label1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _Label1 = value;
            }
        }

        internal virtual GroupBox GroupBox1
        {
            get
            {
                return _GroupBox1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _GroupBox1 = value;
            }
        }

        internal virtual RadioButton RadioButton3
        {
            get
            {
                return _RadioButton3;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RadioButton3 = value;
            }
        }

        internal virtual RadioButton RadioButton2
        {
            get
            {
                return _RadioButton2;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RadioButton2 = value;
            }
        }

        internal virtual RadioButton RadioButton1
        {
            get
            {
                return _RadioButton1;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                _RadioButton1 = value;
            }
        }

        internal virtual Button Button4
        {
            get
            {
                return _Button4;
            }

            [MethodImpl(MethodImplOptions.Synchronized)]
            set
            {
                EventHandler obj = Button4_Click;
                if (_Button4 is object)
                {
                    _Button4.Click -= obj;
                }

                _Button4 = value;
                if (_Button4 is object)
                {
                    _Button4.Click += obj;
                }
            }
        }

        private void Form1_Load(object sender, EventArgs e)
        {
        }

        // Plays a sound via Background
        private void PlayIt()
        {
            // Background mode returns at once while the file plays, so the form stays responsive;
            // the path comes from Label1, which holds the last saved file.
            My.MyProject.Computer.Audio.Play(Label1.Text, AudioPlayMode.Background);
        }

        // Starts recording command
        private void StartRecording()
        {
            int mlSamplingRate = 0;
            string mscommand, msreturn;
            // Opening a new waveaudio device under the alias capture must come first, because
            // every later command in this method and in StopRecording refers to that alias.
            mscommand = "open new type waveaudio alias capture ";
            msreturn = "";
            mciSendString(ref mscommand, ref msreturn, 0, 0);
            // The three radio buttons share one group box, so at most one is checked; 22050 is
            // checked by default.
            if (RadioButton1.Checked)
                mlSamplingRate = 11025;
            if (RadioButton2.Checked)
                mlSamplingRate = 22050;
            if (RadioButton3.Checked)
                mlSamplingRate = 44100;
            // The format is set after open and before record, so the recording uses the chosen
            // rate; the boolean result is not checked here.
            SetAudioData("capture", 16, 1, mlSamplingRate);
            // The position is moved to the start before recording begins.
            mscommand = "seek capture to start ";
            msreturn = "";
            mciSendString(ref mscommand, ref msreturn, 0, 0);
            mscommand = "record capture";
            msreturn = "";
            mciSendString(ref mscommand, ref msreturn, 0, 0);
        }

        // Stop recording command and display a dialog box to ask for a file name
        private void StopRecording()
        {
            string msSaveCommand, msFilename;
            string mscommand = "stop capture";
            string msreturn = "0";
            mciSendString(ref mscommand, ref msreturn, 0, 0);
            // A cancelled dialog gives an empty name, which skips the save.
            msFilename = SaveFileDialog1.ShowDialog() == DialogResult.OK ? SaveFileDialog1.FileName : "";
            if ((msFilename ?? "") != "")
            {
                Label1.Text = msFilename;
                Button3.Enabled = true;
                // The path is wrapped in double quotes so that a path with spaces stays one
                // argument in the MCI command string.
                msFilename = "\"" + msFilename + "\"";
                msSaveCommand = "save capture " + msFilename;
                msreturn = "0";
                mciSendString(ref msSaveCommand, ref msreturn, 0, 0);
            }

            // Closing always runs, saved or not, which frees the capture alias so the next Record
            // can open it again.
            mscommand = "close capture";
            msreturn = "0";
            mciSendString(ref mscommand, ref msreturn, 0, 0);
        }

        // Start recording


        private void Button1_Click(object sender, EventArgs e)
        {
            // Stop is enabled and Record disabled, so only one recording can be open under the
            // capture alias at a time.
            Button2.Enabled = true;
            Button1.Enabled = false;
            // Play plays the path shown in Label1, which is only set after a save, so it stays off
            // until a file has been saved; while recording it plays the earlier file.
            Button3.Enabled = Label1.Text != "";
            StartRecording();
        }

        // Stops recording

        private void Button2_Click(object sender, EventArgs e)
        {
            // StopRecording blocks on the save dialog, so the buttons are swapped back only after
            // the user has answered it.
            StopRecording();
            Button2.Enabled = false;
            Button1.Enabled = true;
        }
        // Play sound

        private void Button3_Click(object sender, EventArgs e)
        {
            PlayIt();
        }

        // Shows the format that Record sets up
        private void Button4_Click(object sender, EventArgs e)
        {
            int miBits = 16, miChannels = 1, mlSamplingRate = 0;
            if (RadioButton1.Checked)
                mlSamplingRate = 11025;
            if (RadioButton2.Checked)
                mlSamplingRate = 22050;
            if (RadioButton3.Checked)
                mlSamplingRate = 44100;
            // Derived as SetAudioData derives them.
            int mlBytesPerSecond = System.Convert.ToInt32(Math.Round((double)miBits * miChannels * mlSamplingRate / 8));
            // Block alignment is the bytes per sample frame: 16 × 1 / 8 = 2.
            short miBlockAlign = System.Convert.ToInt16(Math.Round((double)miBits * miChannels / 8));
            Interaction.MsgBox("Sample rate: " + Conversions.ToString(mlSamplingRate) + " Hz" + ControlChars.CrLf + "Bits per sample: " + Conversions.ToString(miBits) + ControlChars.CrLf + "Channels: " + Conversions.ToString(miChannels) + ControlChars.CrLf + "Block alignment: " + Conversions.ToString(miBlockAlign) + ControlChars.CrLf + "Bytes per second: " + Conversions.ToString(mlBytesPerSecond), MsgBoxStyle.Information, "Audio properties");
        }

        private void SaveFileDialog1_FileOk(object sender, CancelEventArgs e)
        {
        }

        // AUDIO test SETTINGS START

        private bool SetAudioData(string msAlias, int miBits, int miChannels, int mlSamplingRate)
        {
            int mlBytesPerSecond;
            short miBlockAlign;
            int i;
            string mscommand, msreturn;
            // Bytes per second is bits × channels × rate / 8, rounded; at 44100 Hz, 16 bits and
            // one channel this gives 88200.
            mlBytesPerSecond = System.Convert.ToInt32(Math.Round((double)miBits * miChannels * mlSamplingRate / 8));
            // Alignment is bits × channels / 8, the size of one sample frame in bytes; 16-bit mono
            // gives 2.
            miBlockAlign = System.Convert.ToInt16(Math.Round((double)miBits * miChannels / 8));
            // With the capture alias at 22050 Hz this builds "set capture bitspersample 16
            // channels 1 alignment 2 samplespersec 22050 bytespersec 44100 format tag pcm wait";
            // wait makes the call return only after the device has applied the settings.
            mscommand = "set " + msAlias + " bitspersample " + Conversions.ToString(miBits) + " channels " + Conversions.ToString(miChannels) + " alignment " + Conversions.ToString(miBlockAlign) + " samplespersec " + Conversions.ToString(mlSamplingRate) + " bytespersec " + Conversions.ToString(mlBytesPerSecond) + " format tag pcm wait";
            msreturn = "";
            i = mciSendString(ref mscommand, ref msreturn, 0, 0);
            // mciSendString returns zero on success, so any nonzero code is reported as false.
            if (i != 0)
            {
                return false;
            }
            else
            {
                return true;
            }
        }
        // AUDIO test SETTINGS END
    }
}
