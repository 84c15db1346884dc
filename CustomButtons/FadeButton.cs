using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System.Drawing.Imaging;

namespace CustomButtons
{

	/// <summary>
	/// Image button with a picture for each of four states. Between the normal and hover pictures
	/// it blends over ten timer steps instead of switching at once.
	/// </summary>
	public class FadeButton : UserControl
	{
		//these are our images that are displayed in the certain states
		private Image _DefaultImage;
		private Image _HoverImage;
		private Image _DownImage;
		private Image _DisabledImage;


		//our misc. values for our button, some are for internal purposes only
		private int _Opacity = 0; //0 - 10
		private bool _Hovering = false;
		private bool _Down = false;
		private int _MaxWidth = 0;
		private int _MaxHeight = 0;


		private System.Windows.Forms.Timer timFade;


		#region "Properties"

		//Below is our custom properties that we use to determine which images to use.
		//Setting a new default image we'll reset the height and width of the control
		//to the new images height and width and we'll call _MaxWidth and _MaxHeigth 
		//the new image's height and width. This lets us resize the control back to the max
		//size allowed by the images that we've loaded
		[Category("Appearance"), Description("The default image for the button")]
		public Image DefaultImage
		{
			// The control only grows. A smaller image leaves it at the largest size seen so far. A
			// null value throws on value.Height and the empty catch skips the resize, but the
			// field is still cleared.
			set
			{
				_DefaultImage = value;
				try
				{
					if (!(value.Height <= _MaxHeight))
					{
						_MaxHeight = value.Height;
						Height = _MaxHeight;
					}
					if (!(value.Width <= _MaxWidth))
					{
						_MaxWidth = value.Width;
						Width = _MaxWidth;
					}
				}
				catch
				{
				}
			}
			get
			{
				return _DefaultImage;
			}
		}

		[Category("Appearance"), Description("The image displayed when the mouse is hovering over the button")]
		public Image HoverImage
		{
			set
			{
				_HoverImage = value;
				try
				{
					if (!(value.Height <= _MaxHeight))
					{
						_MaxHeight = value.Height;
						Height = _MaxHeight;
					}
					if (!(value.Width <= _MaxWidth))
					{
						_MaxWidth = value.Width;
						Width = _MaxWidth;
					}
				}
				catch
				{
				}
			}
			get
			{
				return _HoverImage;
			}
		}

		[Category("Appearance"), Description("The image displayed when the button is being clicked")]
		public Image DownImage
		{
			set
			{
				_DownImage = value;
				try
				{
					if (!(value.Height <= _MaxHeight))
					{
						_MaxHeight = value.Height;
						Height = _MaxHeight;
					}
					if (!(value.Width <= _MaxWidth))
					{
						_MaxWidth = value.Width;
						Width = _MaxWidth;
					}
				}
				catch
				{
				}
			}
			get
			{
				return _DownImage;
			}
		}

		[Category("Appearance"), Description("The image for the button when it is disabled")]
		public Image DisabledImage
		{
			set
			{
				_DisabledImage = value;
				try
				{
					if (!(value.Height <= _MaxHeight))
					{
						_MaxHeight = value.Height;
						Height = _MaxHeight;
					}
					if (!(value.Width <= _MaxWidth))
					{
						_MaxWidth = value.Width;
						Width = _MaxWidth;
					}
				}
				catch
				{
				}
			}
			get
			{
				return _DisabledImage;
			}
		}
		#endregion

		private System.ComponentModel.IContainer components = null;

		public FadeButton()
		{
			// SupportsTransparentBackColor must be on before InitializeComponent sets BackColor to
			// Transparent, because Windows Forms rejects a transparent back colour otherwise.
			// Double buffering keeps the repaint on every tick from flickering.
			SetStyle(ControlStyles.SupportsTransparentBackColor | ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.UserPaint | ControlStyles.ResizeRedraw, true);
			// Not selectable, so clicking the button never takes keyboard focus.
			SetStyle(ControlStyles.Selectable, false);
			InitializeComponent();
		}

		/// <summary>
		/// Moves _Opacity one step toward 10 while hovering and toward 0 otherwise, and stops the
		/// timer at the end. At the 15 ms interval a full fade is ten ticks, so about 150 ms or
		/// longer. A fade reversed midway goes on from the current step.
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

		private void FadeButton_MouseEnter(System.Object sender, System.EventArgs e)
		{
			if (!_Hovering)
			{
				_Hovering = true;
				timFade.Enabled = true; //start the fade
			}
		}

		private void FadeButton_MouseLeave(System.Object sender, System.EventArgs e)
		{
			if (_Hovering)
			{
				_Hovering = false;
				// A press that leaves the button must not still be drawn as pressed later.
				_Down = false;
				timFade.Enabled = true; //reverse the fade
			}
		}

		//repaint so the down sub is fired as soon as you press down
		private void FadeButton_MouseDown(System.Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			_Down = true;
			Refresh();
		}

		private void FadeButton_MouseUp(System.Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			_Down = false;
			Refresh();
		}

		private void FadeButton_MouseMove(System.Object sender, System.Windows.Forms.MouseEventArgs e)
		{
			// While a mouse button is held, the control keeps getting moves outside its bounds, so
			// this catches leaving during a press. _Down stays set here, so coming back in while
			// still held shows the down image again.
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

		//Here we have our custom OnPaint method. Below are our three different types of opacity values.
		//  1) We're currently either fully faded in or faded out, and we draw our images normally.
		//  2) We're at some opacity in between our faded states, so we do our fancy ColorMatrix stuff and draw the images back to back
		protected override void OnPaint(PaintEventArgs e)
		{
			// Disabled wins first, then pressed, then the fade. The down image shows only while
			// the pointer is also over the button. A null image makes DrawImage throw, and the
			// catch leaves that state blank.
			if (!Enabled)
			{
				try
				{
					e.Graphics.DrawImage(_DisabledImage, 0, 0);
				}
				catch
				{
				}
			}
			else if (_Down & _Hovering)
			{
				try
				{
					e.Graphics.DrawImage(_DownImage, 0, 0);
				}
				catch
				{
				}
			}
			else if (_Opacity == 0)
			{
				// fully transparent
				try
				{
					e.Graphics.DrawImage(_DefaultImage, 0, 0);
				}
				catch
				{
				}
			}
			else if (_Opacity == 10)
			{
				//  fully opaque
				try
				{
					e.Graphics.DrawImage(_HoverImage, 0, 0);
				}
				catch
				{
				}
			}
			else
			{
				// A value that will be used as part of a
				// ColorMatrix to adjust the transparency
				//  of the HoverImage and the DefaultImage
				float[][] mat ={
				                   new float[] {1,0,0,0,0},
				                   new float[] {0,1,0,0,0},
				                   new float[] {0,0,1,0,0},
				                   new float[] {0,0,0,0.1F*_Opacity,0},
				                   new float[] {0,0,0,0,1}
				               };

				// Create an ImageAttributes object that uses our ColorMatrix
				ImageAttributes iImageAttributesHover = new ImageAttributes();
				// Row 3, column 3 scales alpha. At _Opacity 3 the hover image is drawn at 0.3
				// alpha, then the default image is drawn over it at 0.7.
				iImageAttributesHover.SetColorMatrix(new ColorMatrix(mat), ColorMatrixFlag.Default, ColorAdjustType.Bitmap);

				// Create an ImageAttributes object that uses an inverse
				// of our ColorMatrix
				mat[3][3] = 1 - mat[3][3];
				ImageAttributes iImageAttributesDefault = new ImageAttributes();
				iImageAttributesDefault.SetColorMatrix(new ColorMatrix(mat), ColorMatrixFlag.Default, ColorAdjustType.Bitmap);

				//  In between
				//  Here we draw both images (Default and Hover).
				//  The two images are drawn with an inverse ColorMatrix
				//  to give it that cool fading effect
				try
				{
					// Both images are drawn at their own pixel size from the top-left corner, not
					// stretched to the control.
					e.Graphics.DrawImage(_HoverImage, new Rectangle(0, 0, _HoverImage.Width, _HoverImage.Height), 0, 0, _HoverImage.Width, _HoverImage.Height, GraphicsUnit.Pixel, iImageAttributesHover);
				}
				catch
				{
				}
				try
				{
					e.Graphics.DrawImage(_DefaultImage, new Rectangle(0, 0, _DefaultImage.Width, _DefaultImage.Height), 0, 0, _DefaultImage.Width, _DefaultImage.Height, GraphicsUnit.Pixel, iImageAttributesDefault);
				}
				catch
				{
				}
			}
		}
	
		#region Designer Generated Code

		/// <summary>
		/// components owns timFade, so disposing it also stops and releases the timer.
		/// </summary>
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
			//FadeButton
			//
			this.BackColor = System.Drawing.Color.Transparent;
			this.DoubleBuffered = true;
			this.Name = "FadeButton";
			this.Size = new System.Drawing.Size(16, 16);
			this.MouseDown += new System.Windows.Forms.MouseEventHandler(this.FadeButton_MouseDown);
			this.MouseMove += new System.Windows.Forms.MouseEventHandler(this.FadeButton_MouseMove);
			this.MouseEnter += new System.EventHandler(this.FadeButton_MouseEnter);
			this.MouseLeave += new System.EventHandler(this.FadeButton_MouseLeave);
			this.MouseUp += new System.Windows.Forms.MouseEventHandler(this.FadeButton_MouseUp);
			this.ResumeLayout(false);
		}
		#endregion
	}
}
