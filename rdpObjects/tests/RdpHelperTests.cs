/*
 * Runs rdpHelper's public calls against the stubs' servers and checks the results against the
 * seeded distributors lib_full and lib_nulls and the mail files under AUTOLAUNCH_STATE. The
 * failover test sets rdpHelper's non-public static Server field by reflection, so parallel runs
 * are off for the assembly and the tests take turns on that shared state.
 */
using System;
using System.IO;
using System.Linq;
using System.Reflection;
using rdpObjects;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

// checkDB_Conn, GetRdpSettings, GetRdpVersion and SendErrorAlert against the stand-ins that stubs/run starts.
public class RdpHelperTests
{
    /// <summary>
    /// With AUTOLAUNCH_STATE unset, this is the relative folder mail, resolved against the working
    /// directory.
    /// </summary>
    static string MailDir => Path.Combine(Environment.GetEnvironmentVariable("AUTOLAUNCH_STATE") ?? "", "mail");

    static string[] MailsWith(string text) =>
        Directory.GetFiles(MailDir).Select(File.ReadAllText).Where(m => m.Contains(text)).ToArray();

    [Fact]
    public void GetRdpSettingsReadsTheRowMapsNullMessageAndDomainToEmptyAndGivesAnEmptyObjectForNoRow()
    {
        rdpObject full = rdpHelper.GetRdpSettings("lib_full");
        Assert.Equal(new[] { "lib_full", "srv-full.example", "pw-full", "gw-full", "Maintenance tonight", "CORP" },
            new[] { full.distributor, full.server, full.password, full.gwpassword, full.message, full.domain });
        Assert.False(full.useFarm);

        rdpObject nulls = rdpHelper.GetRdpSettings("lib_nulls");
        Assert.Equal("", nulls.message);
        Assert.Equal("", nulls.domain);
        Assert.True(nulls.useFarm);

        rdpObject none = rdpHelper.GetRdpSettings("no_such_distributor");
        Assert.Null(none.distributor);
        Assert.Null(none.server);
        Assert.False(none.useFarm);
    }

    [Fact]
    public void GetRdpVersionGivesTheValueEmptyForNullAndNullForNoRow()
    {
        Assert.Equal("2.5.1", rdpHelper.GetRdpVersion("lib_full"));
        Assert.Equal("", rdpHelper.GetRdpVersion("lib_nulls"));
        Assert.Null(rdpHelper.GetRdpVersion("no_such_distributor"));
    }

    [Fact]
    public void CheckDbConnSwitchesToTheBackupWithOneAlertWhenThePrimaryIsUnreachable()
    {
        Assert.True(rdpHelper.checkDB_Conn());

        FieldInfo server = typeof(rdpHelper).GetField("Server", BindingFlags.NonPublic | BindingFlags.Static);
        string primary = (string)server.GetValue(null);
        // Counting before the change lets the check below require exactly one new alert, whatever
        // mails earlier runs left in the folder.
        int alerts = MailsWith("DB Can't Reach Host (AutoLaunch)").Length;
        server.SetValue(null, "127.0.0.3"); // nothing listens there
        try
        {
            Assert.False(rdpHelper.checkDB_Conn());
            Assert.Equal(alerts + 1, MailsWith("DB Can't Reach Host (AutoLaunch)").Length);
            Assert.Equal("127.0.0.2", server.GetValue(null));
            Assert.Equal("backup-stand-in", typeof(rdpHelper).GetField("DbPassword", BindingFlags.NonPublic | BindingFlags.Static).GetValue(null));
            Assert.True(rdpHelper.checkDB_Conn());
        }
        finally
        {
            server.SetValue(null, primary);
        }
    }

    [Fact]
    public void SendErrorAlertMailsTheReason()
    {
        // The GUID makes the reason unique, so exactly one mail can match even when earlier runs
        // have left mails in the folder.
        string reason = "test alert " + Guid.NewGuid().ToString("N");
        Assert.Equal("True", rdpHelper.SendErrorAlert(reason));
        Assert.Single(MailsWith("AutoLaunch Error: " + reason));
    }
}
