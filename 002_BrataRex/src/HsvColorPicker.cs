/*
 * Shows a color's hue, saturation and value as three rounded numbers in bordered labels, with
 * caption labels and a copy button in one row. Setting Value converts RGB to HSV, keeps the
 * results in the H, S and V fields and writes their rounded text to the labels. ValueHSV rebuilds
 * a ColorHSV from those fields, and the copy button or ContentToClipBoard puts its text on the
 * clipboard. Styling setters fan out to all three labels of a kind, and TabStop and TabIndex
 * forward to the copy button.
 */
using System;
using System.Drawing;
using System.Windows.Forms;

namespace BrataRex
{
	internal class HsvColorPicker : Control
	{
	    private System.ComponentModel.Container components = null;
		private Label labelStatH;
		private Label labelStatS;
		private Label labelStatV;

	    private Label labelVarH;
	    private Label labelVarS;
	    private Label labelVarV;

		private CopyButton buttonCopy;

		private Color mColor;

	    private bool mShowCopyButton = true;

		/// <summary>
		/// Hue is in degrees from 0 to below 360, and saturation and value are percents from 0 to
		/// 100; all stay 0, matching black, until Value is set.
		/// </summary>
		private double H;
		private double S;
		private double V;

		public HsvColorPicker()
		{
		    labelStatH = new Label();
		    labelVarH = new Label();
		    labelStatS = new Label();
		    labelStatV = new Label();
		    labelVarS = new Label();
		    labelVarV = new Label();

		    buttonCopy = new CopyButton();

		    mColor = Color.Black;
		    mShowCopyButton = true;

		    H = 0;
		    S = 0;
		    V = 0;

		    //create controlss
			SetupComponents() ;

			// add controls to control
			Controls.Add(labelStatH);
			Controls.Add(labelVarH);
			Controls.Add(labelStatS);
			Controls.Add(labelVarS);
			Controls.Add(labelStatV);
			Controls.Add(labelVarV);

            Controls.Add(buttonCopy);

            buttonCopy.Click += OnButtonCopyClick;
		}

		private void SetupComponents()
		{
			labelStatH.Location = new Point(0, 1);
			labelStatH.Size = new Size(14, 16);
            labelStatH.Text = "H:";
            labelStatH.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);
			
		    labelVarH.Location = new Point(labelStatH.Right, 0);
			labelVarH.Size = new Size(24, 16);
			labelVarH.BorderStyle = BorderStyle.FixedSingle;
			labelVarH.BackColor = Color.White;

		    labelVarH.ForeColor = Color.Indigo;
			labelVarH.Text = "0";
			labelVarH.Font = new Font("Microsoft Sans Serif", 7.5F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

		    labelStatS.Location = new Point(labelVarH.Right + 2, 1);
			labelStatS.Size = new Size(14, 16);
			labelStatS.Text = "S:";
			labelStatS.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

		    labelVarS.Location = new Point(labelStatS.Right, 0);
			labelVarS.Size = new Size(24, 16);
			labelVarS.BorderStyle = BorderStyle.FixedSingle;
			labelVarS.BackColor = Color.White;

		    labelVarS.ForeColor = Color.Indigo;
			labelVarS.Text = "0";
			labelVarS.Font = new Font("Microsoft Sans Serif", 7.5F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

		    labelStatV.Location = new Point(labelVarS.Right + 2, 1);
			labelStatV.Size = new Size(14, 16);
			labelStatV.Text = "V:";
			labelStatV.Font = new Font("Microsoft Sans Serif", 7F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

		    labelVarV.Location = new Point(labelStatV.Right, 0);
			labelVarV.Size = new Size(24, 16);
			labelVarV.BorderStyle = BorderStyle.FixedSingle;
			labelVarV.BackColor = Color.White;

		    labelVarV.ForeColor = Color.Indigo;
			labelVarV.Text = "0";
			labelVarV.Font = new Font("Microsoft Sans Serif", 7.5F, FontStyle.Regular, GraphicsUnit.Point, 0xCC);

			// Caption H spans 0 to 14, its value 14 to 38, S 40 to 54 and 54 to 78, V 80 to 94 and
			// 94 to 118, and the button 122 to 140, so Width is 140.
			buttonCopy.Location = new Point(labelVarV.Right + 4, 0);
			buttonCopy.Size = new Size(18, 16);
			buttonCopy.ButtonImage = new Bitmap(base.GetType(), "CopyBitmap.bmp");

			Width = buttonCopy.Right;

			base.TabStop = false;
		}

		protected void OnButtonCopyClick(object sender, EventArgs e)
		{
			 ContentToClipBoard();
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
	        // Copies the text of a ColorHSV built from the rounded fields, not the label text.
	        Clipboard.SetDataObject(ValueHSV.ToString());
	    }

		public Color StaticForeColor
		{
			set
			{
				labelStatH.ForeColor = value;
				labelStatS.ForeColor = value;
				labelStatV.ForeColor = value;
			}
			get
			{
				// The setters give all three caption labels the same value, so the H label speaks
				// for them.
				return labelStatH.ForeColor;
			}
		}

		public Color StaticBackColor
		{
			set
			{
				labelStatH.BackColor = value;
				labelStatS.BackColor = value;
				labelStatV.BackColor = value;
			}
			get
			{
				return labelStatH.BackColor;
			}
		}

		public Font StaticFont
		{
			set
			{
				labelStatH.Font = value;
				labelStatS.Font = value;
				labelStatV.Font = value;
			}
			get
			{
				return labelStatH.Font;
			}
		}

		public Color EditForeColor
		{
			set
			{
				labelVarH.ForeColor = value;
				labelVarS.ForeColor = value;
				labelVarV.ForeColor = value;
			}
            get 
            {
            	return labelVarH.ForeColor;
            }
		}

		public Color EditBackColor
		{
			set
			{
				labelVarH.BackColor = value;
				labelVarS.BackColor = value;
				labelVarV.BackColor = value;
			}
			get
			{
				return labelVarH.BackColor;
			}
		}

		public Font EditFont
		{
			set
			{
				labelVarH.Font = value;
				labelVarS.Font = value;
				labelVarV.Font = value;
			}
			get
			{
				return labelVarH.Font;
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
				H = 0;

				double rh, gs, bv, max, min, del_max ;

				// Channels are scaled to percents rather than 0 to 1, so V and the span come out
				// as percents; the hue formulas divide by the span, so the scale cancels there.
				rh = value.R / 255.0 * 100 ;    //RGB values = 0 - 255
				gs = value.G / 255.0 * 100 ;
				bv = value.B / 255.0 * 100 ;

				min = Math.Min(Math.Min(rh, gs), bv);
				max = Math.Max(Math.Max(rh, gs), bv);

				V = max;

				del_max = max - min;

				// Black has max 0 and would divide by zero in the saturation step, so it maps to S
				// and H of 0.
				if (max == 0)
				{
					S = 0;
					H = 0;
				}
				else 
				{
					S = del_max / max * 100;

					// S is 0 only for a gray with equal channels, whose hue is reported as 0.
					// Otherwise the first matching channel wins ties. For example, 255,128,0 gives
					// rh 100, gs about 50.2, bv 0, a span of 100, S 100 and H about 30.1.
					if (S == 0)
						H = 0;
					else if ( rh == max ) H = 60 * (gs - bv) / del_max;
					else if ( gs == max ) H = 120 + 60 * (bv - rh) / del_max;
					else if ( bv == max ) H = 240 + 60 * (rh - gs) / del_max;
				}

				// Only the red branch goes negative, when blue exceeds green: 255,0,128 gives H
				// about -30.1, which becomes 329.9 and shows as 330.
				if (H < 0.0) H = H + 360;

				// Math.Round sends halves to the even neighbor, and 359.6 rounds to 360, so the
				// shown hue can read 360.
				labelVarH.Text = Math.Round(H).ToString();
				labelVarS.Text = Math.Round(S).ToString();
				labelVarV.Text = Math.Round(V).ToString();
			}
		}

		public ColorHSV ValueHSV
		{
			get
			{
				// Uses the same rounding as the labels, so copied values match what is shown.
				return new ColorHSV((int)Math.Round(H), (int)Math.Round(S), (int)Math.Round(V));
			}
		}

        public bool ShowCopyButton
        {
            set
            {
                mShowCopyButton = value;
                buttonCopy.Visible = value;
                // Without the button the control narrows from 140 to the V value label's right
                // edge at 118.
                if (mShowCopyButton)
                    Width = buttonCopy.Right;
                else
                    Width = labelVarV.Right;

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
				labelVarH.BorderStyle = value;
				labelVarS.BorderStyle = value;
				labelVarV.BorderStyle = value;
				// A single border pairs with a flat copy button and any other style with a normal
				// one; the button is repainted to show the change.
				if (value == BorderStyle.FixedSingle)
					buttonCopy.DefaultState = ButtonState.Flat;
				else
					buttonCopy.DefaultState = ButtonState.Normal;
				buttonCopy.Invalidate();
			}
			get
			{
				return labelVarH.BorderStyle;
			}
		}

		/// <summary>
		/// Hides the base TabStop with new and forwards to the copy button; the control's own base
		/// tab stop stays false.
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
