using System.Runtime.InteropServices;

namespace WindowsApplication1
{
    [Microsoft.VisualBasic.CompilerServices.StandardModule()]
    internal static class Module1
    {
        // Gradient noise at the point vec[0], vec[1] (noise2) or vec[0], vec[1], vec[2] (noise3):
        // the first element of a float array is passed by reference.
        [DllImport("drfilter.dll", EntryPoint = "noise2", ExactSpelling = true)]
        public static extern float noise2(ref float vec);
        [DllImport("drfilter.dll", EntryPoint = "noise3", ExactSpelling = true)]
        public static extern float noise3(ref float vec);
    }
}
