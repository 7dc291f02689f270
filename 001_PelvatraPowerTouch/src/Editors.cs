using System;
using System.ComponentModel.Design;
using System.Windows.Forms;
using System.Windows.Forms.Design;

namespace Pelvatra.PowerTouch
{
	/// <summary>Design-time editor that picks a WAV file for the sound file properties.</summary>
	public class WaveFileNameEditor : FileNameEditor
	{
		protected override void InitializeDialog(OpenFileDialog openFileDialog)
		{
			base.InitializeDialog(openFileDialog);
			openFileDialog.Filter = "Wave files (*.wav)|*.wav";
		}
	}

	/// <summary>Design-time editor of the MenuItems collection.</summary>
	public class MenuCollectionEditor : CollectionEditor
	{
		public MenuCollectionEditor(Type type) : base(type) { }

		protected override Type CreateCollectionItemType()
		{
			return typeof(PowerButtonMenuItem);
		}
	}
}
