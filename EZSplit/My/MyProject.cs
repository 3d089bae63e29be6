/*
 * Holds shared Computer and MyApplication instances; Main starts the program through the latter.
 */
namespace EZSplit.My
{
internal static class MyProject
{
    internal static readonly Microsoft.VisualBasic.Devices.Computer Computer = new Microsoft.VisualBasic.Devices.Computer();
    internal static readonly MyApplication Application = new MyApplication();
}
}
