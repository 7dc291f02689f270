/*
 * A button that paints itself with ControlPaint.DrawButton in the state held in m_State. A left
 * mouse press or the Space key draws it pushed, and a release, any key up or lost focus returns it
 * to DefaultState. It can center an optional image and draws a gray rectangle inside its edges
 * while it has focus.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
namespace BrataRex
{
	internal class CopyButton : Button
	{
		/// <summary>
		/// The state drawn by OnPaint, which changes with input.
		/// </summary>
		protected ButtonState m_State = ButtonState.Flat;
		/// <summary>
		/// The state restored after a press ends.
		/// </summary>
		protected ButtonState m_DefaultState = ButtonState.Flat;
		protected Bitmap m_ButtonImage = null;
		public CopyButton() :
			base()
		{
		}

		protected override void OnLostFocus(EventArgs e)
		{
			m_State = m_DefaultState;
			Invalidate();
			base.OnLostFocus (e);
		}

		protected override void OnKeyDown(KeyEventArgs e)
		{
			if (e.KeyData == Keys.Space)
			{
				m_State = ButtonState.Pushed;
				Invalidate();
			}
			base.OnKeyDown (e);
		}

		/// <summary>
		/// Any key release restores the default state, not only Space.
		/// </summary>
		protected override void OnKeyUp(KeyEventArgs e)
		{
			m_State = m_DefaultState;
			Invalidate();
			base.OnKeyUp (e);
		}

		protected override void OnMouseDown(MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				m_State = ButtonState.Pushed;
				Invalidate();
			}
			base.OnMouseDown (e);
		}

		protected override void OnMouseUp(MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				m_State = m_DefaultState;
				Invalidate();
			}
			base.OnMouseUp (e);
		}

		protected override void OnPaint(PaintEventArgs e)
		{
			// The whole button face is drawn here and the base painting is not called.
			ControlPaint.DrawButton(e.Graphics, 0, 0, Width, Height, m_State);
			if (m_ButtonImage != null)
			{
				// The image is centered, then moved down one pixel.
				e.Graphics.DrawImage(
					m_ButtonImage, 
					(Width - m_ButtonImage.Width) / 2, 
					(Height - m_ButtonImage.Height) / 2 + 1);
			}
			if (Focused)
			{
				e.Graphics.DrawRectangle(
					new Pen(Color.DarkGray), 
					1, 1, 
					Width - 3, Height - 3);
			}
		}

		/// <summary>
		/// Default state of the button
		/// </summary>
		public ButtonState DefaultState
		{
			get
			{
				return m_DefaultState;
			}
			set
			{
				// The current state is reset as well, but no repaint is requested until the next
				// invalidation.
				m_DefaultState = value;
				m_State = value;
			}
		}
	
		/// <summary>
		/// Enables showing an image on the button
		/// </summary>
		public Bitmap ButtonImage
		{
			get
			{
				return m_ButtonImage;
			}
			set
			{
				m_ButtonImage = value;
				Invalidate();
			}
		}

	}

}
