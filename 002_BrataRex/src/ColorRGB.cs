/*
 * Holds three integer color channels with no range checks and prints them as comma-separated R,G,B
 * text.
 */
namespace BrataRex
{
	public struct ColorRGB
	{
		public int R;
		public int G;
		public int B;

		public ColorRGB(int R, int G, int B)
		{
			this.R = R;
			this.G = G;
			this.B = B;
		}

		public override string ToString()
		{
			return R.ToString() + "," + G.ToString() + "," + B.ToString();
		}
	}
}
