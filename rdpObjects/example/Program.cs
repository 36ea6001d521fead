/*
 * Prints the result of each rdpHelper call, in the order shown, for the first command-line
 * argument, or for lib_full when no argument is given.
 */
using System;
using rdpObjects;

// Calls checkDB_Conn, GetRdpSettings, GetRdpVersion and SendErrorAlert for the distributor named on the command line.
class Program
{
    static void Main(string[] args)
    {
        string dist = args.Length > 0 ? args[0] : "lib_full";
        Console.WriteLine("checkDB_Conn: " + rdpHelper.checkDB_Conn());
        rdpObject rdp = rdpHelper.GetRdpSettings(dist);
        Console.WriteLine("GetRdpSettings: distributor=" + rdp.distributor + " server=" + rdp.server +
            " password=" + rdp.password + " gwpassword=" + rdp.gwpassword + " message=" + rdp.message +
            " domain=" + rdp.domain + " useFarm=" + rdp.useFarm);
        // Null here means the distributor has no row; a row whose version is NULL gives an empty
        // string, as the tests check.
        Console.WriteLine("GetRdpVersion: " + (rdpHelper.GetRdpVersion(dist) ?? "(no row)"));
        Console.WriteLine("SendErrorAlert: " + rdpHelper.SendErrorAlert("Example run for " + dist));
    }
}
