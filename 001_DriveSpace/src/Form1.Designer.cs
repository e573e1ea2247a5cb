namespace DriveSpace {

    public partial class Form1 : System.Windows.Forms.Form
    {

        private System.ComponentModel.IContainer components;
        private System.Windows.Forms.Button _Button1;
        private System.Windows.Forms.GroupBox _GroupBox1;
        private System.Windows.Forms.GroupBox _GroupBox2;
        private System.Windows.Forms.ListBox _ListBox1;
        private System.Windows.Forms.GroupBox _GroupBox3;
        private System.Windows.Forms.Label _Label1;
        private System.Windows.Forms.ComboBox _ComboBox1;

        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.Button1 = new System.Windows.Forms.Button();
            this.GroupBox1 = new System.Windows.Forms.GroupBox();
            this.GroupBox2 = new System.Windows.Forms.GroupBox();
            this.ListBox1 = new System.Windows.Forms.ListBox();
            this.GroupBox3 = new System.Windows.Forms.GroupBox();
            this.Label1 = new System.Windows.Forms.Label();
            this.ComboBox1 = new System.Windows.Forms.ComboBox();
            this.GroupBox1.SuspendLayout();
            this.GroupBox2.SuspendLayout();
            this.GroupBox3.SuspendLayout();
            this.SuspendLayout();
            //
            //Button1
            //
            this.Button1.Location = new System.Drawing.Point(228, 15);
            this.Button1.Name = "Button1";
            this.Button1.Size = new System.Drawing.Size(113, 34);
            this.Button1.TabIndex = 4;
            this.Button1.Text = "空き容量の検索";
            //
            //GroupBox1
            //
            this.GroupBox1.Controls.Add(this.Button1);
            this.GroupBox1.Location = new System.Drawing.Point(26, 172);
            this.GroupBox1.Name = "GroupBox1";
            this.GroupBox1.Size = new System.Drawing.Size(381, 441);
            this.GroupBox1.TabIndex = 5;
            this.GroupBox1.TabStop = false;
            this.GroupBox1.Text = "検索結果";
            //
            //GroupBox2
            //
            this.GroupBox2.Controls.Add(this.ListBox1);
            this.GroupBox2.Location = new System.Drawing.Point(23, 10);
            this.GroupBox2.Name = "GroupBox2";
            this.GroupBox2.Size = new System.Drawing.Size(199, 146);
            this.GroupBox2.TabIndex = 6;
            this.GroupBox2.TabStop = false;
            this.GroupBox2.Text = "ドライブCの情報";
            //
            //ListBox1
            //
            this.ListBox1.ItemHeight = 12;
            this.ListBox1.Location = new System.Drawing.Point(12, 21);
            this.ListBox1.Name = "ListBox1";
            this.ListBox1.Size = new System.Drawing.Size(173, 100);
            this.ListBox1.TabIndex = 1;
            //
            //GroupBox3
            //
            this.GroupBox3.Controls.Add(this.Label1);
            this.GroupBox3.Controls.Add(this.ComboBox1);
            this.GroupBox3.Location = new System.Drawing.Point(228, 17);
            this.GroupBox3.Name = "GroupBox3";
            this.GroupBox3.Size = new System.Drawing.Size(176, 140);
            this.GroupBox3.TabIndex = 7;
            this.GroupBox3.TabStop = false;
            this.GroupBox3.Text = "ドライブの空き容量";
            //
            //Label1
            //
            this.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.Label1.Location = new System.Drawing.Point(14, 66);
            this.Label1.Name = "Label1";
            this.Label1.Size = new System.Drawing.Size(139, 31);
            this.Label1.TabIndex = 4;
            this.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            //
            //ComboBox1
            //
            this.ComboBox1.Location = new System.Drawing.Point(15, 28);
            this.ComboBox1.Name = "ComboBox1";
            this.ComboBox1.Size = new System.Drawing.Size(143, 20);
            this.ComboBox1.TabIndex = 3;
            this.ComboBox1.Text = "ドライブを選択";
            //
            //Form1
            //
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 12);
            this.ClientSize = new System.Drawing.Size(466, 634);
            this.Controls.Add(this.GroupBox3);
            this.Controls.Add(this.GroupBox2);
            this.Controls.Add(this.GroupBox1);
            this.Name = "Form1";
            this.Text = "ドライブ情報";
            this.GroupBox1.ResumeLayout(false);
            this.GroupBox2.ResumeLayout(false);
            this.GroupBox3.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        internal virtual System.Windows.Forms.Button Button1 {
            get { return _Button1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_Button1 != null) {
                    _Button1.Click -= Button1_Click;
                }
                _Button1 = value;
                if (_Button1 != null) {
                    _Button1.Click += Button1_Click;
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox GroupBox1 {
            get { return _GroupBox1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_GroupBox1 != null) {
                    _GroupBox1.Paint -= GroupBox1_Paint;
                }
                _GroupBox1 = value;
                if (_GroupBox1 != null) {
                    _GroupBox1.Paint += GroupBox1_Paint;
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox GroupBox2 {
            get { return _GroupBox2; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_GroupBox2 != null) {
                }
                _GroupBox2 = value;
                if (_GroupBox2 != null) {
                }
            }
        }

        internal virtual System.Windows.Forms.ListBox ListBox1 {
            get { return _ListBox1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_ListBox1 != null) {
                }
                _ListBox1 = value;
                if (_ListBox1 != null) {
                }
            }
        }

        internal virtual System.Windows.Forms.GroupBox GroupBox3 {
            get { return _GroupBox3; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_GroupBox3 != null) {
                }
                _GroupBox3 = value;
                if (_GroupBox3 != null) {
                }
            }
        }

        internal virtual System.Windows.Forms.Label Label1 {
            get { return _Label1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_Label1 != null) {
                }
                _Label1 = value;
                if (_Label1 != null) {
                }
            }
        }

        internal virtual System.Windows.Forms.ComboBox ComboBox1 {
            get { return _ComboBox1; }
            [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.Synchronized)]
            set {
                if (_ComboBox1 != null) {
                    _ComboBox1.SelectedIndexChanged -= ComboBox1_SelectedIndexChanged;
                }
                _ComboBox1 = value;
                if (_ComboBox1 != null) {
                    _ComboBox1.SelectedIndexChanged += ComboBox1_SelectedIndexChanged;
                }
            }
        }
    }
}
