using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.Drawing;

namespace Browser {
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class BatchRename : Form {
        public BatchRename()
        {
            InitializeComponent();
        }

        // Form overrides dispose to clean up the component list.
        [DebuggerNonUserCode()]
        protected override void Dispose(bool disposing)
        {
            try {
                if (disposing && components != null) {
                    components.Dispose();
                }
            }
            finally {
                base.Dispose(disposing);
            }
        }

        // Required by the Windows Form Designer
        private System.ComponentModel.IContainer components = null;

        // NOTE: The following procedure is required by the Windows Form Designer
        // It can be modified using the Windows Form Designer.  
        // Do not modify it using the code editor.
        [DebuggerStepThrough()]
        private void InitializeComponent()
        {
            Label1 = new Label();
            TextBox1 = new TextBox();
            Label2 = new Label();
            NumericUpDown1 = new NumericUpDown();
            OK_Button = new Button();
            Cancel_Button = new Button();
            ((System.ComponentModel.ISupportInitialize)NumericUpDown1).BeginInit();
            SuspendLayout();
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(12, 15);
            Label1.Name = "Label1";
            Label1.Size = new Size(59, 13);
            Label1.TabIndex = 0;
            Label1.Text = "Base name";
            // 
            // TextBox1
            // 
            TextBox1.Location = new Point(95, 12);
            TextBox1.Name = "TextBox1";
            TextBox1.Size = new Size(165, 20);
            TextBox1.TabIndex = 1;
            TextBox1.Text = "picture";
            // 
            // Label2
            // 
            Label2.AutoSize = true;
            Label2.Location = new Point(12, 41);
            Label2.Name = "Label2";
            Label2.Size = new Size(69, 13);
            Label2.TabIndex = 2;
            Label2.Text = "Start number";
            // 
            // NumericUpDown1
            // 
            NumericUpDown1.Location = new Point(95, 39);
            NumericUpDown1.Maximum = new decimal(new int[] { 99999, 0, 0, 0 });
            NumericUpDown1.Name = "NumericUpDown1";
            NumericUpDown1.Size = new Size(80, 20);
            NumericUpDown1.TabIndex = 3;
            NumericUpDown1.Value = new decimal(new int[] { 1, 0, 0, 0 });
            // 
            // OK_Button
            // 
            OK_Button.Location = new Point(104, 72);
            OK_Button.Name = "OK_Button";
            OK_Button.Size = new Size(75, 23);
            OK_Button.TabIndex = 4;
            OK_Button.Text = "OK";
            // 
            // Cancel_Button
            // 
            Cancel_Button.DialogResult = DialogResult.Cancel;
            Cancel_Button.Location = new Point(185, 72);
            Cancel_Button.Name = "Cancel_Button";
            Cancel_Button.Size = new Size(75, 23);
            Cancel_Button.TabIndex = 5;
            Cancel_Button.Text = "Cancel";
            // 
            // BatchRename
            // 
            AcceptButton = OK_Button;
            AutoScaleDimensions = new SizeF(6.0F, 13.0F);
            AutoScaleMode = AutoScaleMode.Font;
            CancelButton = Cancel_Button;
            ClientSize = new Size(272, 107);
            Controls.Add(Cancel_Button);
            Controls.Add(OK_Button);
            Controls.Add(NumericUpDown1);
            Controls.Add(Label2);
            Controls.Add(TextBox1);
            Controls.Add(Label1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            this.Name = "BatchRename";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            this.Text = "Batch rename";
            ((System.ComponentModel.ISupportInitialize)NumericUpDown1).EndInit();
            ResumeLayout(false);
            PerformLayout();
        }
        internal Label Label1;
        internal TextBox TextBox1;
        internal Label Label2;
        internal NumericUpDown NumericUpDown1;
        private Button _OK_Button;

        internal virtual Button OK_Button {
            get { return _OK_Button; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __OK_Button_Click = OK_Button_Click;
                if (_OK_Button != null) {
                    _OK_Button.Click -= __OK_Button_Click;
                }
                _OK_Button = value;
                if (_OK_Button != null) {
                    _OK_Button.Click += __OK_Button_Click;
                }
            }
        }
        private Button _Cancel_Button;

        internal virtual Button Cancel_Button {
            get { return _Cancel_Button; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                EventHandler __Cancel_Button_Click = Cancel_Button_Click;
                if (_Cancel_Button != null) {
                    _Cancel_Button.Click -= __Cancel_Button_Click;
                }
                _Cancel_Button = value;
                if (_Cancel_Button != null) {
                    _Cancel_Button.Click += __Cancel_Button_Click;
                }
            }
        }
    }
}
