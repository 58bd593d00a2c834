/*
 * Packed native layout: an int count followed directly by inline bytes.
 */
using System.Runtime.InteropServices.ComTypes;
using System.Runtime.InteropServices;
using System.Windows.Forms;

[StructLayout(LayoutKind.Sequential, Pack = 1)]
public struct Lstr
{
    public int cnt;
    /// <summary>
    /// Marshals exactly one byte, whatever cnt says.
    /// </summary>
    [MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
    public byte[] str;
}
