/*
 * Displays a pair of integer coordinates as two bordered labels after "X:" and "Y:" captions, with
 * an optional copy button that puts them on the clipboard as "x,y". The Coords setter is the one
 * place that updates both the stored x and y fields and the label text. Coords reads back the
 * fields, while StringValue and the clipboard copy read the labels. Styling properties set caption
 * and value labels in pairs, and the copy-button toggle resizes the control to what is visible.
 */
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;
using System;


namespace BrataRex
{
    internal class PointEditor : System.Windows.Forms.Control
    {
        private System.ComponentModel.Container components = null;
        private Label label1;
        private Label label2;
        private Label label3;
        private Label label4;
        private CopyButton ButtonCopy1;
        private bool _ShowCopyButton;
        /// <summary>
        /// These fields hold the numbers that Coords returns, while label2 and label4 hold their
        /// text. Both start at 0 and "0".
        /// </summary>
        private int x;
        private int y;

        public PointEditor()
        {
            components = null;
            label1 = new System.Windows.Forms.Label();
            label2 = new System.Windows.Forms.Label();
            label3 = new System.Windows.Forms.Label();
            label4 = new System.Windows.Forms.Label();
            ButtonCopy1 = new CopyButton();
            _ShowCopyButton = true;
            x = 0;
            y = 0;
            InitializeComponent();
            Controls.Add(label1);
            Controls.Add(label2);
            Controls.Add(label3);
            Controls.Add(label4);
            Controls.Add(ButtonCopy1);
            ButtonCopy1.Click += new EventHandler(OnButtonCopyClick);
        }
        /// <summary>
        /// Children are chained left to right, each from the previous one's Right: X caption 0-16,
        /// x value 16-57, Y caption 61-77, y value 77-118, button 122-140. Width therefore starts
        /// at 140. The button image is an embedded resource looked up relative to the runtime type
        /// of this control.
        /// </summary>
        private void InitializeComponent()
        {
            label1.Location = new Point(0, 1);
            label1.Size = new System.Drawing.Size(16, 16);
            label1.Text = "X:";
            label1.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            label2.Location = new Point(label1.Right, 0);
            label2.Size = new System.Drawing.Size(41, 16);
            label2.BorderStyle = BorderStyle.FixedSingle;
            label2.BackColor = Color.White;
            label2.ForeColor = Color.Indigo;
            label2.Text = "0";
            label2.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            label3.Location = new Point(label2.Right + 4, 1);
            label3.Size = new System.Drawing.Size(16, 16);
            label3.Text = "Y:";
            label3.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            label4.Location = new Point(label3.Right, 0);
            label4.Size = new System.Drawing.Size(41, 16);
            label4.BorderStyle = BorderStyle.FixedSingle;
            label4.BackColor = Color.White;
            label4.ForeColor = Color.Indigo;
            label4.Text = "0";
            label4.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, (byte)204);

            ButtonCopy1.Location = new Point(label4.Right + 4, 0);
            ButtonCopy1.Size = new System.Drawing.Size(18, 16);
            ButtonCopy1.ButtonImage = new Bitmap(base.GetType(), "CopyBitmap.bmp");

            base.Width = ButtonCopy1.Right;
            base.TabStop = false;
        }

        protected void OnButtonCopyClick(object sender, System.EventArgs e)
        {
            ContentToClipBoard();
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
            // Copies the two label texts joined by a single comma, such as "12,-5" for Coords (12,
            // -5), with no brackets or spaces.
            Clipboard.SetDataObject(StringValue);
        }


        /// <summary>
        /// Returns a string for the values in the numeric Edit boxes
        /// </summary>
        public string StringValue 
        {
            get
            {
                return label2.Text + "," + label4.Text;
            }
        }

        /// <summary>
        /// Gets and sets the ForeColor for the Static Texts ("X:  Y:")
        /// </summary>
        public Color StaticForeColor 
        {
            // Each getter here reads only label1 or label2, while each setter writes both labels
            // of its pair. The pair stays matched only as long as it is styled through these
            // properties.
            get
            {
                return label1.ForeColor;
            }
            set
            {
                label1.ForeColor = value;
                label3.ForeColor = value;
            }
        }

        /// <summary>
        /// Gets and sets the Background Color for the Static Texts ("X:  Y:")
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
                label3.BackColor = value;
            }
        }

        /// <summary>
        /// Gets and sets the font for the Static Texts  ("X:  Y:")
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
                label3.Font = value;
            }
        }

        /// <summary>
        /// Gets and sets the ForeColor for the Editable numbers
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
                label4.ForeColor = value;
            }
        }

        /// <summary>
        /// Gets and sets the BackColor for the Editable numbers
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
                label4.BackColor = value;
            }
        }

        /// <summary>
        /// Gets and sets the Font for the Editable numbers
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
                label4.Font = value;
            }
        }

        /// <summary>
        /// Gets or sets the current coordinates displayed.
        /// </summary>
        public Point Coords 
        {
            get
            {
                return new Point(x, y);
            }
            set
            {
                // Each number is stored and shown in the same step, so Coords and StringValue stay
                // in agreement. Point(12, -5) stores 12 and -5 and shows "12" and "-5".
                x = value.X;
                label2.Text = x.ToString();
                y = value.Y;
                label4.Text = y.ToString();
            }
        }

        /// <summary>
        /// Shows or hides the Copy Button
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
                // Hiding the button narrows the control to label4.Right (118), and showing it
                // restores the button's Right (140).
                if( _ShowCopyButton == true ) 
                    base.Width = ButtonCopy1.Right;
                else
                    base.Width = label4.Right;
                base.Invalidate();
            }
        }

        /// <summary>
        /// Gets or sets the border style.
        /// </summary>
        public BorderStyle DesignStyle 
        {
            get
            {
                return label2.BorderStyle;
            }
            set
            {
                // Both value labels take the border style. FixedSingle pairs with a flat copy
                // button and other styles with a normal one, and then the button is repainted.
                label2.BorderStyle = value;
                label4.BorderStyle = value;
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
                // Tab settings belong to the copy button, while the control itself keeps TabStop
                // false, so Tab lands on the button. These members hide the inherited ones only
                // when called through a PointEditor reference.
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
