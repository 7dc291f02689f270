/*
 * Displays a Color as a hex string in a bordered label next to a "HEX:" caption, with an optional
 * copy button that puts that same string on the clipboard. After construction, only the Value
 * setter changes the shown text. ValueString and the clipboard copy read the label back instead of
 * reformatting the color. The other properties forward styling, border and tab settings to the
 * child controls.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System;

namespace BrataRex
{
    internal class HexColorEditor : System.Windows.Forms.Control
    {
        private System.ComponentModel.Container components = null;
        private Label label1;
        private Label label2;
        private CopyButton ButtonCopy1;
        private Color colorValue;
        private bool _ShowCopyButton;

        public HexColorEditor()
        {
            components = null;
            label1 = new System.Windows.Forms.Label();
            label2 = new System.Windows.Forms.Label();
            ButtonCopy1 = new CopyButton();
            // Black matches the "0x000000" text that InitializeComponent gives label2, so Value
            // and ValueString agree before Value is ever set.
            colorValue = Color.Black;
            _ShowCopyButton = true;
            InitializeComponent();
            Controls.Add(label1);
            Controls.Add(label2);
            Controls.Add(ButtonCopy1);
            ButtonCopy1.Click += new EventHandler(OnButtonCopyClick);
        }
        /// <summary>
        /// Each child starts at the previous one's Right, so the order of these blocks matters:
        /// label1 spans 0-32, label2 spans 32-118 and the button spans 122-140, which gives a Width
        /// of 140. The button image is an embedded resource looked up relative to the runtime type
        /// of this control.
        /// </summary>
        private void InitializeComponent()
        {
            label1.Location = new Point(0, 1);
            label1.Size = new System.Drawing.Size(32, 16);
            label1.Text = "HEX:";
            label1.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            label2.Location = new Point(label1.Right, 0);
            label2.Size = new System.Drawing.Size(86, 16);
            label2.BorderStyle = BorderStyle.FixedSingle;
            label2.BackColor = Color.White;
            label2.ForeColor = Color.Indigo;
            label2.Text = "0x000000";
            label2.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            ButtonCopy1.Location = new Point(label2.Right + 4, 0);
            ButtonCopy1.Size = new System.Drawing.Size(18, 16);
            ButtonCopy1.ButtonImage = new Bitmap(base.GetType(), "CopyBitmap.bmp");

            base.Width = ButtonCopy1.Right;
            base.TabStop = false;
        }

        protected void OnButtonCopyClick(object sender, System.EventArgs e)
        {
            ContentToClipBoard();
        }

        /// <summary>
        /// Produces two uppercase digits per byte: 10 formats as "a", becomes "A", then pads to
        /// "0A". Without the padding, a byte below 16 would give one digit and shift every later
        /// channel.
        /// </summary>
        protected string Byte2Hex(byte byteValue)
        {
            return string.Format("{0:x}" , byteValue).ToUpper().PadLeft(2,'0');
        }

        protected override void Dispose(bool disposing)
        {
            // components is left null, so only base.Dispose runs, and it also disposes the child
            // controls held in Controls.
            if( disposing && components != null )
                components.Dispose();
            base.Dispose( disposing );
        }

        public void ContentToClipBoard()
        {
            Clipboard.SetDataObject( ValueString );
        }

        /// <summary>
        /// Gets and sets the ForeColor for the Static Text ("HEX:")
        /// </summary>
        public Color StaticForeColor 
        {
            get
            {
                return label1.ForeColor; 
            }

            set
            {
                label1.ForeColor = value; 
            }
        }

        /// <summary>
        /// Gets and sets the BackColor for the Text ("HEX:")
        /// </summary>
        public Color StaticBackColor 
        {
            get
            {
                return label1.BackColor; 
            }

            set
            {
                label1.BackColor = value; 
            }
        }

        /// <summary>
        /// Gets and sets the Font for the Text ("HEX:")
        /// </summary>
        public Font StaticFont 
        {
            get
            {
                return label1.Font; 
            }

            set
            {
                label1.Font = value; 
            }
        }
    
        /// <summary>
        /// Gets and sets the ForeColor for the Static Text ("0x000000")
        /// </summary>
        public Color EditForeColor 
        {
            get
            {
                return label2.ForeColor; 
            }

            set
            {
                label2.ForeColor = value; 
            }
        }

        /// <summary>
        /// Gets and sets the BackColor for the Text ("0x000000")
        /// </summary>
        public Color EditBackColor 
        {
            get
            {
                return label2.BackColor; 
            }
            set
            {
                label2.BackColor = value; 
            }
        }

        /// <summary>
        /// Gets and sets the Font for the Text ("0x000000")
        /// </summary>
        public Font EditFont 
        {
            get
            {
                return label2.Font; 
            }
            set
            {
                label2.Font = value; 
            }
        }

        /// <summary>
        /// Sets and returns a Color value.
        /// </summary>
        public Color Value 
        {
            get
            {
                return colorValue;
            }

            set
            {
                colorValue = value;
                // Channels are written in blue, green, red order, so R=255, G=16, B=32 gives "0x"
                // + "20" + "10" + "FF" = "0x2010FF". Alpha is kept in colorValue but never shown.
                label2.Text = "0x" + Byte2Hex(value.B) + Byte2Hex(value.G) + Byte2Hex(value.R);
            }
        }

        /// <summary>
        /// Returns the displayed hex string.
        /// </summary>
        public string ValueString 
        {
            get
            {
                return label2.Text; 
            }
        }

        /// <summary>
        /// Shows or hides the copy Button.
        /// </summary>
        public bool ShowCopyButton 
        {
            get
            {
                return _ShowCopyButton; 
            }

            set
            {
                _ShowCopyButton = value;
                ButtonCopy1.Visible = value;
                // Width drops to label2.Right (118) when the button is hidden and returns to the
                // button's Right (140) when it is shown, so the bounds match what is visible.
                if (_ShowCopyButton == true)
                    base.Width = ButtonCopy1.Right;
                else
                    base.Width = label2.Right;
                base.Invalidate();
            }
        }

        /// <summary>
        /// Gets and sets the border style.
        /// </summary>
        public BorderStyle DesignStyle 
        {
            get
            {
                return label2.BorderStyle;
            }

            set
            {
                label2.BorderStyle = value;
                // A FixedSingle border pairs with a flat copy button, and any other style with a
                // normal one. The button is then invalidated so it repaints in the new state.
                if( value == BorderStyle.FixedSingle ) 
                    ButtonCopy1.DefaultState = ButtonState.Flat;
                else
                    ButtonCopy1.DefaultState = ButtonState.Normal;
                ButtonCopy1.Invalidate();
            }
        }

        /// <summary>
        /// Gets or sets if the Control receives focus.
        /// </summary>
        public bool TabStop 
        {
            get
            {
                // Tab settings belong to the copy button. The control itself keeps TabStop false
                // from InitializeComponent, so Tab lands on the button. These members hide the
                // inherited ones only when called through a HexColorEditor reference.
                return ButtonCopy1.TabStop;
            }

            set
            {
                ButtonCopy1.TabStop = value;
            }
        }

        /// <summary>
        /// Gets or sets the tab order of the control.
        /// </summary>
        public int TabIndex 
        {
            get
            {
                return ButtonCopy1.TabIndex;
            }

            set
            {
                ButtonCopy1.TabIndex = value;
            }
        }
    }
}
