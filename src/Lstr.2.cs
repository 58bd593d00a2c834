/*
 * Defines a byte-packed marshaling layout: an int count, then inline bytes.
 */
using System.Runtime.InteropServices;

[StructLayout(LayoutKind.Sequential, Pack = 1)]
public struct Lstr
{
	public int cnt;

	/// <summary>
	/// The marshaler copies exactly one byte here, whatever cnt holds.
	/// </summary>
	[MarshalAs(UnmanagedType.ByValArray, SizeConst = 1)]
	public byte[] str;
}
