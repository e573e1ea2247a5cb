/*
 * Tests Form1 by building the form, raising its events through the controls, and comparing the
 * displayed text with System.IO.DriveInfo for the same drive. Sizes are read as decimal gigabytes
 * and compared within 0.1. The bar checks render GroupBox1 to a bitmap and read single pixels. The
 * last test skips the button and sets Form1's private fields by reflection, so it can reproduce a
 * drive with a size of 0.
 */
using System;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace DriveSpace
{
    public class Form1Tests
    {
        /// <summary>
        /// Divides by 10^9, not 2^30, so 1,500,000,000 bytes gives 1.5.
        /// </summary>
        private static double GB(long bytes)
        {
            return bytes / 1000000000.0;
        }

        // Free space moves a little while the tests run.
        private static void AssertNear(double expected, string actual)
        {
            Assert.InRange(double.Parse(actual), expected - 0.1, expected + 0.1);
        }

        [Fact]
        public void LoadListsTheDrivesAndTheDriveCProperties()
        {
            using (var form = new Form1())
            {
                // Show raises the Load event, which fills the combo box and list box checked
                // below.
                form.Show();
                Assert.Equal("ドライブ情報", form.Text);
                Assert.Equal(Environment.GetLogicalDrives(), form.ComboBox1.Items.Cast<string>());
                Assert.Contains("FreeSpace", form.ListBox1.Items.Cast<string>());
                Assert.Contains("Size", form.ListBox1.Items.Cast<string>());
            }
        }

        [Fact]
        public void ChoosingADriveShowsItsFreeSpaceInDecimalGB()
        {
            using (var form = new Form1())
            {
                form.Show();
                // Setting SelectedIndex raises SelectedIndexChanged, and that handler is what
                // writes Label1.
                form.ComboBox1.SelectedIndex = 0;
                var drive = new DriveInfo((string)form.ComboBox1.Items[0]);
                Assert.EndsWith("GB", form.Label1.Text);
                AssertNear(GB(drive.AvailableFreeSpace), form.Label1.Text.Replace("GB", ""));
            }
        }

        [Fact]
        public void SearchAddsALabelAndABarPerDrive()
        {
            using (var form = new Form1())
            {
                form.Show();
                form.Button1.PerformClick();
                string[] drives = Environment.GetLogicalDrives();
                Label[] labels = form.GroupBox1.Controls.OfType<Label>().ToArray();
                Assert.Equal(drives.Length, labels.Length);
                var drive = new DriveInfo(drives[0]);
                // Removing these separators leaves the drive name, free GB, total GB and free
                // percent, in that order, as parts 0 to 3.
                string[] parts = labels[0].Text.Split(new[] { " : ", "GB / ", "GB", "%" }, StringSplitOptions.RemoveEmptyEntries);
                Assert.Equal(drives[0], parts[0]);
                AssertNear(GB(drive.AvailableFreeSpace), parts[1]);
                AssertNear(GB(drive.TotalSize), parts[2]);
                double percent = 100.0 * drive.AvailableFreeSpace / drive.TotalSize;
                AssertNear(percent, parts[3]);

                // The first bar is at y 80: the used share of 100 px in BlueViolet, the rest Azure.
                using (var bmp = new Bitmap(form.GroupBox1.Width, form.GroupBox1.Height))
                {
                    form.GroupBox1.DrawToBitmap(bmp, new Rectangle(Point.Empty, bmp.Size));
                    // The used width in pixels is 100 minus the free percent, so 30.4 percent free
                    // gives 70, and pixels 318 and 322 are checked, two either side of the colour
                    // boundary.
                    int used = (int)Math.Round(100.0 - percent);
                    Assert.Equal(Color.BlueViolet.ToArgb(), bmp.GetPixel(250 + used - 2, 95).ToArgb());
                    Assert.Equal(Color.Azure.ToArgb(), bmp.GetPixel(250 + used + 2, 95).ToArgb());
                }
            }
        }

        [Fact]
        public void ADriveWithoutSizeGetsAFullLightBlueBar()
        {
            using (var form = new Form1())
            {
                // What Button1_Click leaves for one drive whose size or free space is 0.
                foreach (var field in new[] { ("percent", (object)new double[] { 0 }), ("drvnum", (byte)1), ("flag", true) })
                {
                    // The field names must match Form1's private instance fields, because GetField
                    // returns null for a name it cannot find and SetValue would then throw.
                    typeof(Form1).GetField(field.Item1, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, field.Item2);
                }
                using (var bmp = new Bitmap(form.GroupBox1.Width, form.GroupBox1.Height))
                {
                    form.GroupBox1.DrawToBitmap(bmp, new Rectangle(Point.Empty, bmp.Size));
                    // Pixels 250 and 349 are the first and last columns of the 100-pixel bar, so
                    // both being LightBlue means the bar is one colour along its whole length.
                    Assert.Equal(Color.LightBlue.ToArgb(), bmp.GetPixel(250, 95).ToArgb());
                    Assert.Equal(Color.LightBlue.ToArgb(), bmp.GetPixel(349, 95).ToArgb());
                }
            }
        }
    }
}
