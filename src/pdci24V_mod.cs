/*
 * Holds shared static state: a byte buffer, two strings and a size count.
 */
using Microsoft.VisualBasic.CompilerServices;

namespace DalveLin
{

[StandardModule]
internal sealed partial class pdci24V_mod
{
/// <summary>
/// Length 2049 gives indices 0 through 2048.
/// </summary>
public static byte[] dataArray = new byte[2049];
public static string avrEepDataString;
public static string avrDataString;
public static uint dataArraySize;
}
}
