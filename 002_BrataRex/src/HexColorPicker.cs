/*
 * Shows a color as an HTML-style hex string in a bordered label, with a caption label and a copy
 * button laid out in one row. Setting Value stores the color and rewrites the label through
 * Byte2Hex. ValueString reads that label text back, and the copy button and ContentToClipBoard put
 * it on the clipboard. Styling properties forward to the labels, while TabStop and TabIndex
 * forward to the copy button.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace BrataRex
{
	internal class HexColorPicker : Control
	{
		private System.ComponentModel.Container components = null;
		private Label labelStat = new Label();
		private Label labelVar = new Label();
		private CopyButton buttonCopy = new CopyButton();

		/// <summary>
		/// Starts as black to match the initial label text #000000; alpha is kept here but never
		/// shown.
		/// </summary>
		private Color mColor = Color.Black;

	    private bool mShowCopyButton = true;

		public HexColorPicker()
		{
			//create controlss
			SetupComponents() ;

			// add controls to control
			Controls.Add(labelStat);
			Controls.Add(labelVar);
			Controls.Add(buttonCopy);

            buttonCopy.Click += OnButtonCopyClick;
		}

		private void SetupComponents()
		{
			labelStat.Location = new Point(0,1);
			labelStat.Size = new Size(32,16);
			labelStat.Text = "HTML:";
			labelStat.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);
			
			// Each child sits at the Right edge of the one before it, so a control's size must be
			// set before the next Location is computed.
			labelVar.Location = new Point(labelStat.Right, 0);
			labelVar.Size = new Size(86,16);
			labelVar.BorderStyle = BorderStyle.FixedSingle;
			labelVar.BackColor = Color.White;

			labelVar.ForeColor = Color.Indigo;
			labelVar.Text = "#000000";
			labelVar.Font = new Font("Microsoft Sans Serif", 7.5F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

			buttonCopy.Location = new Point(labelVar.Right + 4, 0);
			buttonCopy.Size = new Size(18, 16);
			// The bitmap comes from an embedded resource looked up relative to the runtime type,
			// which is a subclass's type if one is used.
			buttonCopy.ButtonImage = new Bitmap(base.GetType(), "CopyBitmap.bmp");

			// Caption spans 0 to 32, value label 32 to 118, then a gap of 4 and the button 122 to
			// 140, so Width is 140.
			Width = buttonCopy.Right;

			base.TabStop = false;
		}

		protected void OnButtonCopyClick(object sender, EventArgs e)
		{
			 ContentToClipBoard();
		}

		protected string Byte2Hex(byte byteValue)
		{
			// Pads to two upper-case digits: 10 gives a, then A, then 0A, and 255 gives FF.
			return String.Format("{0:x}",byteValue).ToUpper().PadLeft(2,'0');
		}

		protected override void Dispose( bool disposing )
		{
			if( disposing )
			{
				if(components != null)
				{
					components.Dispose();
				}
			}
			base.Dispose( disposing );
		}

	    public void ContentToClipBoard()
	    {
	        Clipboard.SetDataObject(ValueString);
	    }

		public Color StaticForeColor
		{
			set
			{
				labelStat.ForeColor = value;
			}

			get
			{
				return labelStat.ForeColor;
			}
		}

		public Color StaticBackColor
		{
			set
			{
				labelStat.BackColor = value;
			}
			get
			{
				return labelStat.BackColor;
			}
		}

		public Font StaticFont
		{
			set
			{
				labelStat.Font = value;
			}
			get
			{
				return labelStat.Font;
			}
		}

		public Color EditForeColor
		{
			set
			{
				labelVar.ForeColor = value;
			}
			get
			{
				return labelVar.ForeColor;
			}
		}

		public Color EditBackColor
		{
			set
			{
				labelVar.BackColor = value;
			}
			get
			{
				return labelVar.BackColor;
			}
		}

		public Font EditFont
		{
			set
			{
				labelVar.Font = value;
			}
			get
			{
				return labelVar.Font;
			}
		}

        public Color Value
        {
            get
            {
                return mColor;
            }
            set
            {
                mColor = value;
                // Only R, G and B are written, so Color.FromArgb(255, 128, 0) shows #FF8000 and
                // alpha is dropped.
                labelVar.Text = "#" + Byte2Hex(value.R) + Byte2Hex(value.G) + Byte2Hex(value.B);
            }
        }

		public string ValueString
		{
			get {return labelVar.Text; }
		}

        public bool ShowCopyButton
        {
            set
            {
                mShowCopyButton = value;
                buttonCopy.Visible = value;
                // Hiding the button narrows the control from 140 to the value label's right edge
                // at 118.
                if (mShowCopyButton)
                    Width = buttonCopy.Right;
                else
                    Width = labelVar.Right;

                Invalidate();
            }
            get
            {
                return mShowCopyButton;
            }
        }

		public BorderStyle DesignStyle
		{
			set
			{
				labelVar.BorderStyle = value;
				if (value == BorderStyle.FixedSingle)
					buttonCopy.DefaultState = ButtonState.Flat;
				else
					buttonCopy.DefaultState = ButtonState.Normal;
				buttonCopy.Invalidate();
			}
			get
			{
				return labelVar.BorderStyle;
			}
		}

		/// <summary>
		/// Hides the base TabStop with new, so only callers holding a HexColorPicker reach the
		/// button; through a Control reference the base value, set false in SetupComponents,
		/// applies.
		/// </summary>
		public new bool TabStop
		{
			set
			{
				buttonCopy.TabStop = value;
			}
			get
			{
				return buttonCopy.TabStop;
			}
		}

		public new int TabIndex
		{
			set
			{
				buttonCopy.TabIndex = value;
			}
			get
			{
				return buttonCopy.TabIndex;
			}
		}
	}
}
