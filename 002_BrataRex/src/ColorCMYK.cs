/*
 * Holds four integer CMYK percentages and formats them as comma-separated text.
 */
namespace BrataRex
{
    public struct ColorCMYK
    {
        public int C;
        public int M;
        public int Y;
        public int K;
        public override string ToString()
        {
            // The output has no spaces, for example 0,50,100,0.
            return C.ToString() + "," + M.ToString() + "," + Y.ToString() + "," + K.ToString(); ;
        }
        public ColorCMYK(int C, int M, int Y, int K)
        {
            this.C = C;
            this.M = M;
            this.Y = Y;
            this.K = K;
        }
    }
}
