/*
 * Shows a color as four CMYK percentages in read-only label boxes, with an optional button that
 * copies them to the clipboard. Setting Value converts the RGB color once, stores the unrounded
 * percentages in fields and writes rounded text to the value labels. ValueCMYK and the copy path
 * read those same fields, so the clipboard text matches the displayed numbers. The layout is built
 * in code, with each label placed from the previous one's right edge. Style properties send one
 * setting to the four caption labels or to the four value labels.
 */
using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

namespace BrataRex
{
    internal class CmykPicker : System.Windows.Forms.Control
    {
        /// <summary>
        /// Stays null in this class; Dispose checks for that before disposing it.
        /// </summary>
        private System.ComponentModel.Container components = null;
        /// <summary>
        /// label0, label3, label5 and label7 are the fixed "C:", "M:", "Y:" and "K:" captions;
        /// label2, label4, label6 and label8 show the matching values.
        /// </summary>
        private Label label0 = new Label();
        private Label label2 = new Label();
        private Label label3 = new Label();
        private Label label4 = new Label();
        private Label label5 = new Label();
        private Label label6 = new Label();
        private Label label7 = new Label();
        private Label label8 = new Label();
        private CopyButton button1 = new CopyButton();

        private System.Drawing.Color fColor = Color.Black;
        private bool fShowCopyButton = true;

        /// <summary>
        /// Unrounded percentages from 0 to 100, written only by the Value setter and read by
        /// ValueCMYK.
        /// </summary>
        private double fC = 0d;
        private double fM = 0d;
        private double fY = 0d;
        private double fK = 0d;

        public CmykPicker()
        {
            InitializeComponent();

            this.Controls.Add(label0);
            this.Controls.Add(label2);
            this.Controls.Add(label3);
            this.Controls.Add(label4);
            this.Controls.Add(label5);
            this.Controls.Add(label6);
            this.Controls.Add(label7);
            this.Controls.Add(label8);
            this.Controls.Add(button1);
            this.button1.Click += new System.EventHandler(this.OnButtonCopyClick);
        }

        /// <summary>
        /// Each control is placed from its predecessor's Right, so statement order matters:
        /// captions are 14 wide, value boxes 24, with 2 pixels between groups and 4 before the
        /// button. Traced: label2 spans 14–38, label8 spans 134–158 and the button spans 162–180,
        /// so Width is 180.
        /// </summary>
        private void InitializeComponent()
        {
            label0.Location = new Point(0, 1);
            label0.Size = new Size(14, 16);
            label0.Text = "C:";
            label0.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label2.Location = new Point(label0.Right, 0);
            label2.Size = new Size(24, 16);
            label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            label2.BackColor = Color.White;
            label2.ForeColor = Color.Indigo;
            label2.Text = "0";
            label2.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label3.Location = new Point(label2.Right + 2, 1);
            label3.Size = new Size(14, 16);
            label3.Text = "M:";
            label3.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label4.Location = new Point(label3.Right, 0);
            label4.Size = new Size(24, 16);
            label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            label4.BackColor = Color.White;
            label4.ForeColor = Color.Indigo;
            label4.Text = "0";
            label4.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label5.Location = new Point(label4.Right + 2, 1);
            label5.Size = new Size(14, 16);
            label5.Text = "Y:";
            label5.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label6.Location = new Point(label5.Right, 0);
            label6.Size = new Size(24, 16);
            label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            label6.BackColor = Color.White;
            label6.ForeColor = Color.Indigo;
            label6.Text = "0";
            label6.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label7.Location = new Point(label6.Right + 2, 1);
            label7.Size = new Size(14, 16);
            label7.Text = "K:";
            label7.Font = new Font("Microsoft Sans Serif", 7f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            label8.Location = new Point(label7.Right, 0);
            label8.Size = new Size(24, 16);
            label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            label8.BackColor = Color.White;
            label8.ForeColor = Color.Indigo;
            label8.Text = "0";
            label8.Font = new Font("Microsoft Sans Serif", 7.5f, FontStyle.Regular, GraphicsUnit.Point, ((System.Byte)(204)));
            button1.Location = new Point(label8.Right + 4, 0);
            button1.Size = new Size(18, 16);
            button1.ButtonImage = new Bitmap(this.GetType(), "CopyBitmap.bmp");
            this.Width = button1.Right;
            base.TabStop = false;
        }

        #region " Implementation "

        protected void OnButtonCopyClick(object sender, System.EventArgs e)
        {
            ContentToClipBoard();
        }
        #endregion        

        #region " Overrides "

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #endregion

        #region " Methode "

        public void ContentToClipBoard()
        {
            // Copies the comma-joined rounded values, such as "0,50,100,0", as text.
            Clipboard.SetDataObject(this.ValueCMYK.ToString());
        }

        #endregion

        #region " Statische Eigenschaften "

        /// <summary>
        /// Applies to the four caption labels; the getter reports label0's value for all of them.
        /// </summary>
        public Color StaticForeColor
        {
            get { return this.label0.ForeColor; }
            set
            {
                this.label0.ForeColor = value;
                this.label3.ForeColor = value;
                this.label5.ForeColor = value;
                this.label7.ForeColor = value;
            }
        }
        public Color StaticBackColor
        {
            get { return this.label0.BackColor; }
            set
            {
                this.label0.BackColor = value;
                this.label3.BackColor = value;
                this.label5.BackColor = value;
                this.label7.BackColor = value;
            }
        }
        public Font StaticFont
        {
            get { return this.label0.Font; }
            set
            {
                this.label0.Font = value;
                this.label3.Font = value;
                this.label5.Font = value;
                this.label7.Font = value;
            }
        }

        #endregion

        #region " Edit-Eigenschaften "

        /// <summary>
        /// Same fan-out for the four value boxes, read back from label2.
        /// </summary>
        public Color EditForeColor
        {
            get { return this.label2.ForeColor; }
            set
            {
                this.label2.ForeColor = value;
                this.label4.ForeColor = value;
                this.label6.ForeColor = value;
                this.label8.ForeColor = value;
            }
        }
        public Color EditBackColor
        {
            get { return this.label2.BackColor; }
            set
            {
                this.label2.BackColor = value;
                this.label4.BackColor = value;
                this.label6.BackColor = value;
                this.label8.BackColor = value;
            }
        }
        public Font EditFont
        {
            get { return this.label2.Font; }
            set
            {
                this.label2.Font = value;
                this.label4.Font = value;
                this.label6.Font = value;
                this.label8.Font = value;
            }
        }
        public Color Value
        {
            get { return this.fColor; }
            set
            {
                this.fColor = value;
                // Invert each channel, take the smallest as K, remove K from the other three, then
                // scale to percent; alpha is ignored. For (255,128,0) C, M and Y start at 0, 0.498
                // and 1, K is 0, and the labels read 0, 50, 100, 0. For gray (128,128,128) K takes
                // all 0.498, giving 0, 0, 0, 50.
                double r = this.fColor.R / 255.0;
                double g = this.fColor.G / 255.0;
                double b = this.fColor.B / 255.0;
                this.fC = 1.0 - r;
                this.fM = 1.0 - g;
                this.fY = 1.0 - b;
                this.fK = System.Math.Min(this.fC, Math.Min(this.fM, this.fY));
                this.fC = this.fC - this.fK;
                this.fM = this.fM - this.fK;
                this.fY = this.fY - this.fK;
                this.fC = this.fC * 100.0;
                this.fM = this.fM * 100.0;
                this.fY = this.fY * 100.0;
                this.fK = this.fK * 100.0;
                // Math.Round by default rounds midpoints to the even neighbour, so 12.5 would show
                // as 12.
                this.label2.Text = System.Math.Round(this.fC).ToString();
                this.label4.Text = System.Math.Round(this.fM).ToString();
                this.label6.Text = System.Math.Round(this.fY).ToString();
                this.label8.Text = System.Math.Round(this.fK).ToString();
            }
        }
        public ColorCMYK ValueCMYK
        {
            get
            {
                // Rounded the same way as the labels, so the struct matches the displayed text.
                return new ColorCMYK((int)System.Math.Round(this.fC), (int)System.Math.Round(this.fM), (int)System.Math.Round(this.fY), (int)System.Math.Round(this.fK));
            }
        }
        public bool ShowCopyButton
        {
            get { return this.fShowCopyButton; }
            set
            {
                this.fShowCopyButton = value;
                // Without the button the control ends at the K value box, 158 wide with the
                // default layout.
                if (this.fShowCopyButton)
                    this.Width = this.button1.Right;
                else
                    this.Width = this.label8.Right;
                this.button1.Visible = value;
                this.Invalidate();
            }
        }
        public BorderStyle DesignStyle
        {
            get { return this.label2.BorderStyle; }
            set
            {
                this.label2.BorderStyle = value;
                this.label4.BorderStyle = value;
                this.label6.BorderStyle = value;
                this.label8.BorderStyle = value;
                // A single-line border on the value boxes gets a flat copy button; any other style
                // uses the normal look.
                switch (value)
                {
                    case System.Windows.Forms.BorderStyle.FixedSingle:
                        this.button1.DefaultState = System.Windows.Forms.ButtonState.Flat;
                        break;
                    default:
                        this.button1.DefaultState = System.Windows.Forms.ButtonState.Normal;
                        break;
                }
                this.button1.Invalidate();
            }
        }
        /// <summary>
        /// Forwarded to the copy button, because InitializeComponent turns off the control's own
        /// tab stop.
        /// </summary>
        public bool TabStop
        {
            get { return this.button1.TabStop; }
            set { this.button1.TabStop = value; }
        }
        public int TabIndex
        {
            get { return this.button1.TabIndex; }
            set { this.button1.TabIndex = value; }
        }

        #endregion
    }    
}
