// Example of the CustomButtons library: one FadeButton with its four images (drawn here at run time)
// and one TextButton with its four texts and colours; each answers Click with a message.
using System;
using System.Drawing;
using System.Windows.Forms;
using CustomButtons;

static class Program
{
    static Image Picture(string text, Color color)
    {
        var b = new Bitmap(120, 40);
        using (Graphics g = Graphics.FromImage(b))
        using (var brush = new SolidBrush(color))
        {
            g.FillRectangle(brush, 0, 0, 119, 39);
            g.DrawRectangle(Pens.Black, 0, 0, 119, 39);
            g.DrawString(text, SystemFonts.DefaultFont, Brushes.White, 10, 13);
        }
        return b;
    }

    [STAThread]
    static void Main()
    {
        var form = new Form { Text = "CustomButtons example", ClientSize = new Size(300, 170) };
        var fade = new FadeButton
        {
            Location = new Point(20, 20),
            DefaultImage = Picture("FadeButton", Color.SteelBlue),
            HoverImage = Picture("Hover", Color.SeaGreen),
            DownImage = Picture("Down", Color.DarkOrange),
            DisabledImage = Picture("Disabled", Color.Gray),
        };
        var text = new TextButton
        {
            Font = new Font(FontFamily.GenericSansSerif, 12, FontStyle.Bold),
            Location = new Point(20, 80), Size = new Size(160, 30),
            ForeColor = Color.SteelBlue, DefaultText = "TextButton",
            HoverText = "Hover", HoverColor = Color.SeaGreen,
            DownText = "Down", DownColor = Color.DarkOrange,
            DisabledText = "Disabled", DisabledColor = Color.Gray,
        };
        var enabled = new CheckBox { Text = "Enabled", Checked = true, Location = new Point(20, 130) };
        fade.Click += delegate { MessageBox.Show("FadeButton clicked", "CustomButtons"); };
        text.Click += delegate { MessageBox.Show("TextButton clicked", "CustomButtons"); };
        enabled.CheckedChanged += delegate { fade.Enabled = text.Enabled = enabled.Checked; };
        form.Controls.AddRange(new Control[] { fade, text, enabled });
        Application.Run(form);
    }
}
