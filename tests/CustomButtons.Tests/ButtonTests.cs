using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

namespace CustomButtons.Tests
{
    /// <summary>Raises the mouse events, runs fade timer ticks and paints into a bitmap.</summary>
    static class Drive
    {
        public static void Enter(Control c) { Call(c, "OnMouseEnter", EventArgs.Empty); }
        public static void Leave(Control c) { Call(c, "OnMouseLeave", EventArgs.Empty); }
        public static void Down(Control c) { Call(c, "OnMouseDown", new MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)); }
        public static void Up(Control c) { Call(c, "OnMouseUp", new MouseEventArgs(MouseButtons.Left, 1, 2, 2, 0)); }

        public static void Ticks(Control c, int n)
        {
            for (int i = 0; i < n; i++) Call(c, "timFade_Tick", null, EventArgs.Empty);
        }

        public static Bitmap Paint(Control c)
        {
            var b = new Bitmap(c.Width, c.Height);
            using (Graphics g = Graphics.FromImage(b))
                Call(c, "OnPaint", new PaintEventArgs(g, c.ClientRectangle));
            return b;
        }

        static void Call(Control c, string method, params object[] args)
        {
            c.GetType().GetMethod(method, BindingFlags.NonPublic | BindingFlags.Instance).Invoke(c, args);
        }
    }

    public class FadeButtonTests
    {
        static Bitmap Solid(int w, int h, Color color)
        {
            var b = new Bitmap(w, h);
            using (Graphics g = Graphics.FromImage(b)) g.Clear(color);
            return b;
        }

        static Color Shown(FadeButton b) { return Drive.Paint(b).GetPixel(5, 5); }

        static FadeButton Button()
        {
            return new FadeButton
            {
                DefaultImage = Solid(10, 10, Color.Blue), HoverImage = Solid(10, 10, Color.Red),
                DownImage = Solid(10, 10, Color.Green), DisabledImage = Solid(10, 10, Color.Gray),
            };
        }

        [Fact]
        public void C1_PaintsTheImageOfItsMouseAndEnabledState()
        {
            FadeButton b = Button();
            Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb());
            Drive.Enter(b);
            Drive.Ticks(b, 10);
            Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb());
            Drive.Down(b);
            Assert.Equal(Color.Green.ToArgb(), Shown(b).ToArgb());
            Drive.Up(b);
            Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb());
            Drive.Leave(b);
            Drive.Ticks(b, 10);
            Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb());
            b.Enabled = false;
            Assert.Equal(Color.Gray.ToArgb(), Shown(b).ToArgb());
        }

        [Fact]
        public void FadesInTenStepsBetweenTheNormalAndHoverImages()
        {
            FadeButton b = Button();
            Drive.Enter(b);
            for (int step = 1; step < 10; step++)
            {
                Drive.Ticks(b, 1);
                Assert.NotEqual(Color.Red.ToArgb(), Shown(b).ToArgb());
                Assert.NotEqual(Color.Blue.ToArgb(), Shown(b).ToArgb());
            }
            Drive.Ticks(b, 1);
            Assert.Equal(Color.Red.ToArgb(), Shown(b).ToArgb());
            Drive.Leave(b);
            Drive.Ticks(b, 9);
            Assert.NotEqual(Color.Blue.ToArgb(), Shown(b).ToArgb());
            Drive.Ticks(b, 1);
            Assert.Equal(Color.Blue.ToArgb(), Shown(b).ToArgb());
        }
    }

    public class TextButtonTests
    {
        /// <summary>Width of the columns that hold pixels of exactly this colour (0 if none).</summary>
        static int Ink(Bitmap b, Color color)
        {
            int left = b.Width, right = -1;
            for (int x = 0; x < b.Width; x++)
                for (int y = 0; y < b.Height; y++)
                    if (b.GetPixel(x, y).ToArgb() == color.ToArgb()) { left = Math.Min(left, x); right = x; break; }
            return right < 0 ? 0 : right - left + 1;
        }

        [Fact]
        public void C2_PaintsTheTextAndColourOfItsMouseAndEnabledState()
        {
            var t = new TextButton
            {
                Size = new Size(400, 40), Font = new Font(FontFamily.GenericSansSerif, 20, FontStyle.Bold), DrawShadow = false,
                ForeColor = Color.Blue, DefaultText = "I",
                HoverColor = Color.Red, HoverText = "IIII",
                DownColor = Color.Green, DownText = "IIIIIII",
                DisabledColor = Color.Orange, DisabledText = "IIIIIIIIII",
            };
            int normal = Ink(Drive.Paint(t), Color.Blue);
            Assert.True(normal > 0);
            Drive.Enter(t);
            Drive.Ticks(t, 10);
            Bitmap shown = Drive.Paint(t);
            int hover = Ink(shown, Color.Red);
            Assert.Equal(0, Ink(shown, Color.Blue));
            Assert.True(hover > normal);
            Drive.Down(t);
            int down = Ink(Drive.Paint(t), Color.Green);
            Assert.True(down > hover);
            Drive.Up(t);
            Drive.Leave(t);
            Drive.Ticks(t, 10);
            Assert.Equal(normal, Ink(Drive.Paint(t), Color.Blue));
            t.Enabled = false;
            Assert.True(Ink(Drive.Paint(t), Color.Orange) > down);
        }

        [Fact]
        public void C2_WhileFadingEachShadowIsAsFaintAsItsText()
        {
            var t = new TextButton { Size = new Size(100, 40), DefaultText = "", HoverText = "IIII", ShadowColor = Color.Black };
            Drive.Enter(t);
            Drive.Ticks(t, 1);
            Bitmap shown = Drive.Paint(t);
            for (int x = 0; x < shown.Width; x++)
                for (int y = 0; y < shown.Height; y++)
                    Assert.True(shown.GetPixel(x, y).A < 100);
        }
    }
}
