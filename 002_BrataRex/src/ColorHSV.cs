namespace BrataRex
{
    /// <summary>
    /// Represents a color value in HSV using integer values
    /// </summary>
    public struct ColorHSV
    {
        /// <summary>
        /// No range is checked here; the fields hold whatever integers are passed in.
        /// </summary>
        public int H;
        public int S;
        public int V;

        /// <summary>
        /// Comma-separated with no spaces, e.g. "120,50,75".
        /// </summary>
        public override string ToString()
        {
            return H.ToString() + "," + S.ToString() + "," + V.ToString();
        }

        public ColorHSV(int H, int S, int V)
        {
            this.H = H;
            this.S = S;
            this.V = V;
        }
    }
}
