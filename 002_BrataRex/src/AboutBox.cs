/*
 * Builds a small fixed-size modal About dialog in code. A label shows the owner's type name and
 * the ColorPicker assembly version, and an OK button closes the dialog.
 */
using System;
using System.Drawing;
using System.Windows.Forms;
namespace BrataRex
{
	/// <summary>
	/// Simple About window of the ColorPicker: name, version and an OK button.
	/// </summary>
	internal class AboutBox : Form
	{
		public AboutBox(ColorPicker owner)
		{
			Label text = new Label();
			Button ok = new Button();
			text.Location = new Point(12, 12);
			text.Size = new Size(236, 40);
			// The name comes from the owner's runtime type, so a subclass shows its own name, but
			// the version always comes from ColorPicker's assembly.
			text.Text = "BrataRex " + owner.GetType().Name + "\nVersion " + typeof(ColorPicker).Assembly.GetName().Version;
			ok.Text = "OK";
			// Clicking the button sets the modal result to OK, which closes the dialog.
			ok.DialogResult = DialogResult.OK;
			ok.Location = new Point(173, 60);
			this.Text = "About " + owner.GetType().Name;
			this.FormBorderStyle = FormBorderStyle.FixedDialog;
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.ShowInTaskbar = false;
			this.StartPosition = FormStartPosition.CenterParent;
			this.ClientSize = new Size(260, 95);
			this.AcceptButton = ok;
			this.Controls.Add(text);
			this.Controls.Add(ok);
		}
	}
}
