// Stand-in for WatchDogPro.exe, the watchdog program that frmBackup's Restore starts again after
// the databases are replaced. The real one is another program that cannot be had here; this one
// only starts and ends by itself.
namespace WatchDogPro
{
    internal static class Program
    {
        private static void Main()
        {
        }
    }
}
