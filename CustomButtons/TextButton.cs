using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;

namespace CustomButtons
{
	/// <summary>
	/// Text version of FadeButton. It has a string and colour for each state, an optional one-pixel
	/// shadow and the same ten-step fade. The normal-state text is drawn in ForeColor.
	/// </summary>
	public class TextButton : UserControl
	{
		//the values that we use for our text
		private string _DefaultText = "TextButton";
		private string _HoverText = "TextButton";
		private string _DownText = "TextButton";
		private string _DisabledText = "TextButton";

		//our colors of our text on the visual states, we just set the default values
		//so that you only need set when you want something different
		private Color _HoverColor = SystemColors.ControlText;
		private Color _DownColor = SystemColors.ControlText;
		private Color _DisabledColor = SystemColors.ControlDark;
		private Color _ShadowColor = SystemColors.Control;

		private bool _DrawShadow = true;

		//the text alignment of our text
		private ContentAlignment _TextAlign = ContentAlignment.MiddleCenter;

		//our misc. values for our button, some are for internal purposes only
		private int _Opacity = 0; //0 - 10
		private bool _Hovering = false;
		private bool _Down = false;
		//Our string format that we use for setting text alignment
		private StringFormat _sf = new StringFormat();

		private System.Windows.Forms.Timer timFade;


		protected override void Dispose(bool disposing)
		{
			if (disposing)
			{
				if (!(components == null))
				{
					components.Dispose();
				}
			}
			base.Dispose(disposing);
		}

		#region Designer Generated Code

		private void InitializeComponent()
		{
			this.components = new System.ComponentModel.Container();
			this.timFade = new System.Windows.Forms.Timer(this.components);
			this.SuspendLayout();
			//
			//timFade
			//
			this.timFade.Interval = 15;
			this.timFade.Tick += new System.EventHandler(this.timFade_Tick);
			//
			//TextButton
			//
			this.AutoScaleDimensions = new System.Drawing.SizeF(6.0F, 13.0F);
			this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
			this.BackColor = System.Drawing.Color.Transparent;
			this.Name = "TextButton";
			this.Size = new System.Drawing.Size(66, 18);
			this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.TextButton_MouseDown);
			this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.TextButton_MouseMove);
			this.MouseEnter += new System.EventHandler(this.TextButton_MouseEnter);
			this.MouseLeave += new System.EventHandler(this.TextButton_MouseLeave);
			this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.TextButton_MouseUp);
			this.ResumeLayout(false);
		}
		#endregion

		#region "Properties"

		//Below are a lot of properties that we define so that the code looks clean as well as allow the user
		//the ability of changes thier own opion. These are self explanitory, except for TextAlign, that is
		//confusingly named becuase really, a ContentAlignment does just change the text alignment. TextAlign
		//has to be handled separately becuase if this is the case then we need to redraw everything because
		//the center of the text is different on each corner
		[Category("Appearance"), Description("The default text for the button"), RefreshProperties(RefreshProperties.All), DefaultValue("TextButton")]
		public string DefaultText
		{
			// None of these setters repaint the control; a change shows at the next paint.
			set
			{
				_DefaultText = value;
			}
			get
			{
				return _DefaultText;
			}
		}

		[Category("Appearance"), Description("The text displayed when the mouse is hovering over the button"), DefaultValue("TextButton")]
		public string HoverText
		{
			set
			{
				_HoverText = value;
			}
			get
			{
				return _HoverText;
			}
		}

		[Category("Appearance"), Description("The text displayed when the button is being clicked"), DefaultValue("TextButton")]
		public string DownText
		{
			set
			{
				_DownText = value;
			}
			get
			{
				return _DownText;
			}
		}

		[Category("Appearance"), Description("The text displayed when the button is disabled"), DefaultValue("TextButton")]
		public string DisabledText
		{
			set
			{
				_DisabledText = value;
			}
			get
			{
				return _DisabledText;
			}
		}

		[Category("Behavior"), Description("Indicates whether the button should draw a shadow behind the text"), DefaultValue(true)]
		public bool DrawShadow
		{
			set
			{
				_DrawShadow = value;
			}
			get
			{
				return _DrawShadow;
			}
		}

		[Category("Appearance"), Description("The color of the text displayed when the mouse is hovering over the button"), DefaultValue(typeof(Color), "ControlText")]
		public Color HoverColor
		{
			set
			{
				_HoverColor = value;
			}
			get
			{
				return _HoverColor;
			}
		}

		[Category("Appearance"), Description("The color of the text displayed when the button is being clicked"), DefaultValue(typeof(Color), "ControlText")]
		public Color DownColor
		{
			set
			{
				_DownColor = value;
			}
			get
			{
				return _DownColor;
			}
		}

		[Category("Appearance"), Description("The color of the text displayed when the button is disabled"), DefaultValue(typeof(Color), "ControlDark")]
		public Color DisabledColor
		{
			set
			{
				_DisabledColor = value;
			}
			get
			{
				return _DisabledColor;
			}
		}

		[Category("Appearance"), Description("The color of the text's shadow"), DefaultValue(typeof(Color), "Control")]
		public Color ShadowColor
		{
			set
			{
				_ShadowColor = value;
			}
			get
			{
				return _ShadowColor;
			}
		}

		[Category("Appearance"), Description("The alignment of the text that will be displayed on the button"), DefaultValue(ContentAlignment.MiddleCenter)]
		public ContentAlignment TextAlign
		{
			set
			{
				_TextAlign = value;
			}
			get
			{
				return _TextAlign;
			}
		}
		#endregion

		private System.ComponentModel.IContainer components = null;

		public TextButton()
		{
			// As in FadeButton, the transparent-colour style must be set before
			// InitializeComponent assigns a Transparent BackColor.
			SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
			SetStyle(ControlStyles.Selectable, false);
			InitializeComponent();
		}

		/// <summary>
		/// Same stepping as FadeButton. Step 0 shows DefaultText in ForeColor, and step 10 shows
		/// HoverText in HoverColor.
		/// </summary>
		private void timFade_Tick(System.Object sender, System.EventArgs e)
		{
			if (_Hovering)
			{
				_Opacity += 1;
				if (_Opacity >= 10)
				{
					_Opacity = 10;
					timFade.Enabled = false;
				}
				Refresh();
			}
			else
			{
				_Opacity -= 1;
				if (_Opacity <= 0)
				{
					_Opacity = 0;
					timFade.Enabled = false;
				}
				Refresh();
			}
		}

		private void TextButton_MouseEnter(object sender, System.EventArgs e)
		{
			if (!_Hovering)
			{
				_Hovering = true;
				timFade.Enabled = true;
			}
		}

		private void TextButton_MouseLeave(object sender, System.EventArgs e)
		{
			if (_Hovering)
			{
				_Hovering = false;
				_Down = false;
				timFade.Enabled = true; //reverse the fade
			}
		}

		//we repaint since Down is a state that isn't dependent on opacity
		private void TextButton_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			_Down = true;
			Refresh();
		}

		private void TextButton_MouseUp(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			_Down = false;
			Refresh();
		}

		private void TextButton_MouseMove(object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// Catches leaving while a held button keeps the mouse captured. _Down stays set, so
			// coming back in while still held shows DownText again.
			if (e.X > Width | e.X < 0 | e.Y > Height | e.Y < 0)
			{
				_Hovering = false;
				timFade.Enabled = true;
			}
			else if (!_Hovering)
			{
				_Hovering = true;
				timFade.Enabled = true;
			}
		}
		
		/// <summary>
		/// _sf is one instance reused by every paint, so each value set here carries over to later
		/// paints until it is set again.
		/// </summary>
		protected override void OnPaint(PaintEventArgs e)
		{
			//the alignments below are mapped for a right to left string format, so we set it when the control itself isn't right to left
			if (RightToLeft == System.Windows.Forms.RightToLeft.No)
				_sf.FormatFlags = StringFormatFlags.DirectionRightToLeft;
			//Decide the text alignment, this doesn't really set the text alignment, so we actually need to set LineAlignment and
			//Alignment which are different, but do what you'd expect
			switch (_TextAlign)
			{
				// Under DirectionRightToLeft, Near is the right edge and Far the left, so the Left
				// cases use Far and the Right cases use Near. Vertical LineAlignment is not
				// affected. TopLeft, for example, becomes Near line alignment with Far alignment.
				case ContentAlignment.BottomLeft:
					_sf.LineAlignment = StringAlignment.Far;
					_sf.Alignment = StringAlignment.Far;
					break;
				case ContentAlignment.BottomCenter:
					_sf.LineAlignment = StringAlignment.Far;
					_sf.Alignment = StringAlignment.Center;
					break;
				case ContentAlignment.BottomRight:
					_sf.LineAlignment = StringAlignment.Far;
					_sf.Alignment = StringAlignment.Near;
					break;
				case ContentAlignment.MiddleLeft:
					_sf.LineAlignment = StringAlignment.Center;
					_sf.Alignment = StringAlignment.Far;
					break;
				case ContentAlignment.MiddleCenter:
					_sf.LineAlignment = StringAlignment.Center;
					_sf.Alignment = StringAlignment.Center;
					break;
				case ContentAlignment.MiddleRight:
					_sf.LineAlignment = StringAlignment.Center;
					_sf.Alignment = StringAlignment.Near;
					break;
				case ContentAlignment.TopLeft:
					_sf.LineAlignment = StringAlignment.Near;
					_sf.Alignment = StringAlignment.Far;
					break;
				case ContentAlignment.TopCenter:
					_sf.LineAlignment = StringAlignment.Near;
					_sf.Alignment = StringAlignment.Center;
					break;
				case ContentAlignment.TopRight:
					_sf.LineAlignment = StringAlignment.Near;
					_sf.Alignment = StringAlignment.Near;
					break;
			}

			//our controls is currently disabled, so we only draw our disabled text
			if (!Enabled)
			{
				// The shadow is drawn first at (1,1), so the text at (0,0) covers it and leaves a
				// one-pixel edge below and to the right.
				if (DrawShadow)
					//we draw our text in the shadow color slightly offset
					e.Graphics.DrawString(_DisabledText, Font, new SolidBrush(_ShadowColor), new RectangleF(1, 1, Width, Height), _sf);
				//then draw our text in the proper state color
				e.Graphics.DrawString(_DisabledText, Font, new SolidBrush(_DisabledColor), new RectangleF(0, 0, Width, Height), _sf);
			}
			else if (_Down & _Hovering)
			{
				// Pressed text has no shadow and sits at the shadow's offset, so it moves one
				// pixel down and right while held.
				e.Graphics.DrawString(_DownText, Font, new SolidBrush(_DownColor), new RectangleF(1, 1, Width, Height), _sf);
			}
			else if (_Opacity == 0)
			{
				// fully transparent
				if (DrawShadow)
					e.Graphics.DrawString(_DefaultText, Font, new SolidBrush(_ShadowColor), new RectangleF(1, 1, Width, Height), _sf);
				e.Graphics.DrawString(_DefaultText, Font, new SolidBrush(ForeColor), new RectangleF(0, 0, Width, Height), _sf);
			}
			else if (_Opacity == 10)
			{
				//  fully opaque
				if (DrawShadow)
					e.Graphics.DrawString(_HoverText, Font, new SolidBrush(_ShadowColor), new RectangleF(1, 1, Width, Height), _sf);
				e.Graphics.DrawString(_HoverText, Font, new SolidBrush(_HoverColor), new RectangleF(0, 0, Width, Height), _sf);
			}
			else
			{
				// in between
				if (DrawShadow)
					//here we draw the hover shadow, and then the default shadow, with colors proportional to the opacity
					e.Graphics.DrawString(_HoverText, Font, new SolidBrush(Color.FromArgb(_Opacity * 25, _ShadowColor)), new RectangleF(1, 1, Width, Height), _sf);
				// In this branch _Opacity is 1 to 9, so every alpha stays between 25 and 225,
				// inside the 0 to 255 that Color.FromArgb accepts. Hover text gets _Opacity × 25
				// and default text 250 − _Opacity × 25. At 4 that is 100 and 150, and the pair
				// always sums to 250.
				e.Graphics.DrawString(_HoverText, Font, new SolidBrush(Color.FromArgb(_Opacity * 25, _HoverColor)), new RectangleF(0, 0, Width, Height), _sf);

				// Each shadow takes its own text's alpha and is drawn just before its own text,
				// so the default shadow lands on top of the hover text.
				if (DrawShadow)
					e.Graphics.DrawString(_DefaultText, Font, new SolidBrush(Color.FromArgb(250 - _Opacity * 25, _ShadowColor)), new RectangleF(1, 1, Width, Height), _sf);
				e.Graphics.DrawString(_DefaultText, Font, new SolidBrush(Color.FromArgb(250 - _Opacity * 25, ForeColor)), new RectangleF(0, 0, Width, Height), _sf);
			}
		}
	}

}
