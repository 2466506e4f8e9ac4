using System;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using VSGridMapF35;
using Xunit;

// The tests share one display and one message loop per thread, so they run one at a time.
[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace VS2017CSF35.Tests
{
    /// <summary>FrmMain as Program starts it, driven as a user drives it.</summary>
    sealed class App : IDisposable
    {
        public readonly FrmMain Form = new FrmMain();
        public int Notices;
        public SylazoGridMap Grid => Get<SylazoGridMap>("SylazoGridMap1");
        public Control Pic => Grid.Controls.Find("PicGrid", true)[0];

        /// <summary>Shows the main window and passes the trial notice with OK, as a user does.</summary>
        public App()
        {
            var timer = new Timer { Interval = 50 };
            timer.Tick += (s, e) =>
            {
                foreach (var f in Application.OpenForms.Cast<Form>().Where(f => f.Modal && f.Text == "Attention!").ToList())
                {
                    Notices++;
                    f.Controls.OfType<Button>().Single(b => b.Text == "OK").PerformClick();
                }
            };
            timer.Start();
            Form.Show();
            Application.DoEvents();
            timer.Dispose();
        }

        public T Get<T>(string field) =>
            (T)typeof(FrmMain).GetField(field, BindingFlags.Instance | BindingFlags.NonPublic).GetValue(Form);

        public void Click(string button) => Get<Button>(button).PerformClick();

        /// <summary>Raises a mouse event of the grid picture box, as the window system does.</summary>
        public void Mouse(string method, int x, int y) =>
            typeof(Control).GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic)
                .Invoke(Pic, new object[] { new MouseEventArgs(MouseButtons.Left, 1, x, y, 0) });

        public void Drag(params int[] xs)
        {
            Mouse("OnMouseDown", 5, 5);
            foreach (int x in xs) Mouse("OnMouseMove", x, 5);
            Mouse("OnMouseUp", xs.Last(), 5);
        }

        /// <summary>The colour the grid paints at a point of the map.</summary>
        public int Pixel(int x, int y)
        {
            using (var bmp = new Bitmap(Pic.Width, Pic.Height))
            {
                Pic.DrawToBitmap(bmp, new Rectangle(0, 0, Pic.Width, Pic.Height));
                return bmp.GetPixel(x, y).ToArgb();
            }
        }

        /// <summary>The colour the screen shows at a visible point of the map, once pending paints are done.</summary>
        public int ScreenPixel(int x, int y)
        {
            Application.DoEvents();
            using (var bmp = new Bitmap(1, 1))
            {
                using (var g = Graphics.FromImage(bmp))
                    g.CopyFromScreen(Pic.PointToScreen(new Point(x, y)), Point.Empty, bmp.Size);
                return bmp.GetPixel(0, 0).ToArgb();
            }
        }

        public void Dispose() => Form.Dispose();
    }
}
