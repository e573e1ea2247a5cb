/*
 * Shows free and total space for the machine's logical drives, read through WMI Win32_LogicalDisk
 * objects keyed by a two-character device id such as "C:". Loading fills the drive combo box and
 * lists the property names of drive C, and choosing a drive shows its free space. The button
 * builds one text label per drive and stores the figures in shared arrays, then sets flag and
 * drvnum and refreshes GroupBox1. GroupBox1's Paint handler reads those arrays to draw one bar per
 * drive, so the arrays must be filled before flag is set.
 */
using System;
using System.Drawing;
using System.Management;
using System.Windows.Forms;
using Microsoft.VisualBasic;

namespace DriveSpace {
    public partial class Form1 : Form
    {

        public Form1() : base()
        {
            this.Load += new System.EventHandler(Form1_Load);

            // x and y place the next result label; y is never reset, so each further button click
            // stacks new labels 50 pixels below the previous ones.
            x = 20;
            y = 40;
            flag = false;
            InitializeComponent();
        }

        //Form は Dispose をオーバーライドしてコンポーネント一覧を後処理します。
        protected override void Dispose(bool disposing)
        {
            if (disposing) {
                if (components != null) {
                    components.Dispose();
                }
            }
            base.Dispose(disposing);
        }
        int x;
        int y;
        double[] drvspace;
        double[] drvsize;
        double[] percent;
        byte drvnum;
        bool flag;

        [STAThread()]
        public static void Main()
        {
            Application.Run(new Form1());
        }

        private void Form1_Load(object sender, System.EventArgs e)
        {
            string[] ddrive = System.Environment.GetLogicalDrives();
            byte i;
            //ドライブ名を取得して、コンボボックスに納めます
            
            for (i = 0; i <= Information.UBound(ddrive, 1); i++) {
                ComboBox1.Items.Add(ddrive[i]);
            }
            //c:ドライブのプロパティを表示します
            ManagementObject mngtobj = new ManagementObject("win32_logicaldisk.deviceid=\"c:\"");

            // Only the property names are listed, not their values.
            foreach (PropertyData pd in mngtobj.Properties) {
                ListBox1.Items.Add(pd.Name);
            }
        }
        //-----------------
        private void Button1_Click(object sender, System.EventArgs e)
        {
            string[] ddrive = Environment.GetLogicalDrives();
            byte a;
            byte j;
            a = Convert.ToByte(Information.UBound(ddrive, 1));
            j = 0;
            string path;
            for (j = 0; j <= a; j++) {

                // The arrays grow by one slot per drive; Array.Resize creates the array when it is
                // still null.
                Array.Resize(ref drvspace, j + 1);
                Array.Resize(ref drvsize, j + 1);
                Array.Resize(ref percent, j + 1);

                // Strings.Left keeps the first two characters, so a root such as "D:\" becomes the
                // device id "D:".
                path = "win32_logicaldisk.deviceid=\"" + Strings.Left(ddrive[j], 2) + "\"";
                ManagementObject mngtObj = new ManagementObject(path);

                //ドライブの空き容量を返します。
                drvspace[j] = Convert.ToDouble(mngtObj.Properties["FreeSpace"].Value);

                //ドライブの総サイズを返します。
                drvsize[j] = Convert.ToDouble(mngtObj.Properties["Size"].Value);
                mngtObj.Dispose();
                
                // A drive with zero free space or zero size gets 0 percent; for example, 50 GB
                // free of 200 GB gives 25.
                if (drvspace[j] != 0 & drvsize[j] != 0) {
                    percent[j] = (drvspace[j] / drvsize[j]) * 100.0;
                } else {
                    percent[j] = 0;
                }
                var lbl = new Label();
                lbl.Width = 200;
                // Sizes are divided by 1,000,000,000 for decimal gigabytes, giving text such as
                // "C:\ : 50.00GB / 200.00GB : 25.00%".
                lbl.Text = (ddrive[j] + " : "
                    + Strings.Format(drvspace[j] / 1000000000.0, "##0.00")) + "GB" + " / "
                    + Strings.Format((drvsize[j] / 1000000000.0), "##0.00") + "GB" + " : "
                    + Strings.Format(percent[j], "##0.00") + "%";
                y = y + 50;
                lbl.Location = new Point(x, y);
                GroupBox1.Controls.Add(lbl);
            }
            flag = true;
            // After the loop j is one past the last index, so drvnum equals the drive count.
            drvnum = Convert.ToByte(j);
            // Refresh repaints GroupBox1 so its Paint handler draws the bars now that flag is
            // true.
            GroupBox1.Refresh();
        }

        private void ComboBox1_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            string path;
            string Selected_Drive = Strings.Left(Convert.ToString(ComboBox1.SelectedItem), 2);

            path = "win32_logicaldisk.deviceid=\"" + Selected_Drive + "\"";

            ManagementObject mngtObj = new ManagementObject(path);

            // Free space is converted to decimal before dividing, and the value is shown in
            // gigabytes with two decimals.
            Label1.Text = Strings.Format((Convert.ToDecimal(mngtObj.Properties["FreeSpace"].Value)) / 1000000000m, "###.00") + "GB";
            mngtObj.Dispose();
       
        }

        private void GroupBox1_Paint(object sender, System.Windows.Forms.PaintEventArgs e)
        {
            short x = 250;
            short y = 30;
            Brush brush;

            byte i;
            var drawbrush = new SolidBrush(Color.Azure);
            Rectangle drawrect;
            Rectangle drawrect1;
            // Nothing is drawn until a button click has filled the arrays; bars start at y 80 and
            // step down 50 pixels per drive.
            if (flag) {
                for (i = 0; i <= drvnum - 1; i++) {
                    y += 50;
                    drawrect1 = new Rectangle(x, y, 100, 30);
                    e.Graphics.FillRectangle(drawbrush, drawrect1);
                    if (percent[i] <= 0) {
                        brush = new SolidBrush(Color.LightBlue);
                    } else {
                        brush = new SolidBrush(Color.BlueViolet);
                    }
                    // The bar width is the used percentage: 25 percent free gives width 75 on the
                    // 100-pixel azure background, while a drive at 0 percent is drawn full width
                    // in light blue.
                    drawrect = new Rectangle(x, y, (int)Math.Round(100.0 - percent[i]), 30);
                    e.Graphics.FillRectangle(brush, drawrect);
                    brush.Dispose();
                }
            }
            drawbrush.Dispose();
        }


    }

}
