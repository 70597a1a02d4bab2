using System;
using System.Windows.Forms;
using System.Diagnostics;
using System.Drawing;

namespace Browser {
    [Microsoft.VisualBasic.CompilerServices.DesignerGenerated()]
    public partial class Delete : Form {
        public Delete()
        {
            Load += new EventHandler(Delete_Load);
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
            OK_Button = new Button();
            Cancel_Button = new Button();
            SuspendLayout();
            // 
            // Label1
            // 
            Label1.AutoSize = true;
            Label1.Location = new Point(12, 20);
            Label1.Name = "Label1";
            Label1.Size = new Size(160, 13);
            Label1.TabIndex = 0;
            Label1.Text = "Delete the selected items?";
            // 
            // OK_Button
            // 
            OK_Button.Location = new Point(104, 56);
            OK_Button.Name = "OK_Button";
            OK_Button.Size = new Size(75, 23);
            OK_Button.TabIndex = 1;
            OK_Button.Text = "OK";
            // 
            // Cancel_Button
            // 
            Cancel_Button.DialogResult = DialogResult.Cancel;
            Cancel_Button.Location = new Point(185, 56);
            Cancel_Button.Name = "Cancel_Button";
            Cancel_Button.Size = new Size(75, 23);
            Cancel_Button.TabIndex = 2;
            Cancel_Button.Text = "Cancel";
            // 
            // Delete
            // 
            AcceptButton = OK_Button;
            AutoScaleDimensions = new SizeF(6.0F, 13.0F);
            AutoScaleMode = AutoScaleMode.Font;
            CancelButton = Cancel_Button;
            ClientSize = new Size(272, 91);
            Controls.Add(Cancel_Button);
            Controls.Add(OK_Button);
            Controls.Add(Label1);
            FormBorderStyle = FormBorderStyle.FixedDialog;
            MaximizeBox = false;
            MinimizeBox = false;
            this.Name = "Delete";
            ShowInTaskbar = false;
            StartPosition = FormStartPosition.CenterParent;
            this.Text = "Delete";
            ResumeLayout(false);
            PerformLayout();
        }
        internal Label Label1;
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
