/*
 * Provides an rdpObject data holder and static helpers that read per-distributor remote-desktop
 * settings and a version string from a SQL Server table, and that send alert emails. All database
 * calls build their connection strings from shared static fields. checkDB_Conn can rewrite these
 * fields to point at a backup server, so calling it before the lookups lets them fail over.
 * Database errors in the lookups send an alert and are then rethrown. A static flag limits
 * connection-failure alerts to one per process.
 */
using System;
using System.Text;
using System.Data.SqlClient;
using System.Net.Mail;
using System.Net;
using System.Configuration;

namespace rdpObjects
{
    /// <summary>
    /// Plain data holder filled by GetRdpSettings; fields with no matching row stay null, and
    /// useFarm stays false.
    /// </summary>
    public class rdpObject
    {
        public string distributor;
        public string password;
        public string server;
        public string gwpassword;
        public string message;
        public bool useFarm;
        public string domain;

        public rdpObject()
        {

        }

        /// <summary>
        /// Sets only distributor, password and server; gwpassword, message, domain and useFarm keep
        /// their defaults.
        /// </summary>
        public rdpObject(string dist, string pw, string serv)
        {
            this.distributor = dist;
            this.password = pw;
            this.server = serv;
        }
    }

    public class rdpHelper
    {
        /// <summary>
        /// Read once when the type is first used; checkDB_Conn may later replace Server, Database
        /// and the login for every later call.
        /// </summary>
        private static string Server = ConfigurationManager.AppSettings["DbServer"];
        private static string Database = ConfigurationManager.AppSettings["DbDatabase"];
        private static string DbUserName = ConfigurationManager.AppSettings["DbUser"];
        private static string DbPassword = ConfigurationManager.AppSettings["DBPassword"];
        /// <summary>
        /// The server checkDB_Conn switches to when the primary cannot be reached, and its login.
        /// </summary>
        private static string BackupServer = ConfigurationManager.AppSettings["DbBackupServer"] ?? "203.0.113.10";
        private static string BackupUserName = ConfigurationManager.AppSettings["DbBackupUser"];
        private static string BackupPassword = ConfigurationManager.AppSettings["DbBackupPassword"];
        /// <summary>
        /// Shared by all callers, so once checkDB_Conn sends one alert it sends no more until the
        /// process restarts.
        /// </summary>
        private static bool alertSent = false;

        /// <summary>
        /// Returns true only if a connection to the current Server opens; on failure it may swap
        /// the static settings to the backup and returns false, so a retry tests the backup.
        /// </summary>
        public static bool checkDB_Conn()
        {
            bool retval = false;
            SqlConnection dbConn = null;

            try
            {
                dbConn = new SqlConnection();
                // The one-second timeout applies only to this probe; the lookup methods use the
                // default timeout.
                dbConn.ConnectionString = "server=" + Server + "; Persist Security Info=True;user id=" + DbUserName + ";password=" + DbPassword + ";database=" + Database + ";connection timeout=1";

                dbConn.Open();

                retval = true;
            }
            catch (ArgumentException ae)
            {
            }
            catch (SqlException sqe)
            {
                // Any SqlException yields false, whichever branch below runs.
                retval = false;

                // Error 1042 and error 0 both switch to the backup; any other number only alerts
                // and keeps the current server.
                switch (sqe.Number)
                {
                    // After this case, GetRdpSettings and GetRdpVersion connect to BackupServer
                    // with database backup_mdServices, because they read the same static fields.
                    case 1042:
                        // unable to reach host
                        // set database to the backup
                        Server = BackupServer;
                        Database = "backup_mdServices";
                        DbUserName = BackupUserName;
                        DbPassword = BackupPassword;
                        if (!alertSent)
                        {
                            SendErrorAlert("DB Can't Reach Host (AutoLaunch)");
                            alertSent = true;
                        }
                        break;

                    case 0:
                        // unable to reach host
                        // set database to the backup
                        Server = BackupServer;
                        Database = "backup_mdServices";
                        DbUserName = BackupUserName;
                        DbPassword = BackupPassword;
                        if (!alertSent)
                        {
                            SendErrorAlert("DB Can't Reach Host (AutoLaunch)");
                            alertSent = true;
                        }
                        break;

                    // Other errors, such as a failed login, leave the settings unchanged, so the
                    // next call tries the same server again.
                    default:
                        if (!alertSent)
                        {
                            SendErrorAlert("DB Can't Reach Host (AutoLaunch)");
                            alertSent = true;
                        }
                        break;
                }
            }
            finally
            {
                // The connection is opened only to test it, so it is closed at once.
                if (dbConn.State == System.Data.ConnectionState.Open)
                    dbConn.Close();
            }

            return retval;
        }

        /// <summary>
        /// Returns "True" or "False" as text from bool.ToString; every mail failure is caught, so a
        /// caller never sees an exception from sending.
        /// </summary>
        public static string SendErrorAlert(string reason)
        {
            try
            {
                MailMessage stmsg = new MailMessage();
                SmtpClient stclient = new SmtpClient();
                stmsg.From = new MailAddress("noreply@alerts.example");
                stmsg.To.Add(new MailAddress("support@vendor.example"));
                stmsg.Subject = "AutoLaunch Error";
                stmsg.Body = "AutoLaunch Error: " + reason;
                // The reason text is placed into the HTML body as it is.
                stmsg.IsBodyHtml = true;

                // smtp settings
                stclient.Host = "smtp.office365.com";
                stclient.EnableSsl = true;

                // passing credentials
                NetworkCredential cred = new NetworkCredential();
                cred.UserName = "noreply@alerts.example";
                cred.Password = CommonEmail.CommonEmail.NoReply;

                stclient.Credentials = cred;
                // Port 587 with EnableSsl means SmtpClient upgrades the plain connection to TLS
                // before it logs in.
                stclient.Port = 587;
                stclient.Send(stmsg);

                return true.ToString();
            }
            catch (SmtpException err)
            {
                return false.ToString();
            }
            catch (Exception err)
            {
                return false.ToString();
            }
        }

        /// <summary>
        /// Looks up one distributor's row and copies its columns into a new rdpObject; on any error
        /// it sends an alert and rethrows.
        /// </summary>
        public static rdpObject GetRdpSettings(string dist)
        {
            SqlCommand dbCmd = null;
            SqlConnection dbConn = null;
            SqlDataReader dbReader = null;
            try
            {
                // Create db connection and commands
                dbConn = new SqlConnection();
                dbConn.ConnectionString = "server=" + Server + "; Persist Security Info=True;user id=" + DbUserName + ";password=" + DbPassword + ";database=" + Database;

                string sql = "SELECT * FROM md_pw WHERE distributor = @dist;";

                dbCmd = new SqlCommand(sql, dbConn);
                // A null dist becomes an empty string, so the parameter always has a value and
                // matches rows whose distributor is empty.
                dbCmd.Parameters.AddWithValue("@dist", dist ?? string.Empty);
                dbConn.Open();
                dbReader = dbCmd.ExecuteReader();
                rdpObject rdp = new rdpObject();

                // Each row overwrites the previous one, so with duplicates the last row read wins.
                // With no rows, an empty rdpObject is returned rather than null.
                while (dbReader.Read())
                {
                    rdp.server = dbReader.GetString(dbReader.GetOrdinal("md_server"));
                    rdp.distributor = dbReader.GetString(dbReader.GetOrdinal("distributor"));
                    rdp.password = dbReader.GetString(dbReader.GetOrdinal("md_pw"));
                    rdp.gwpassword = dbReader.GetString(dbReader.GetOrdinal("farm_pw"));

                    // message and Domain may be NULL and become empty strings. A NULL in
                    // md_server, md_pw, farm_pw or use_farm makes GetString or GetBoolean throw,
                    // which the catch below turns into an alert.
                    if (Microsoft.VisualBasic.Information.IsDBNull(dbReader["message"])) rdp.message = String.Empty;
                    else { rdp.message = dbReader.GetString(dbReader.GetOrdinal("message")); }

                    if (Microsoft.VisualBasic.Information.IsDBNull(dbReader["Domain"])) rdp.domain = String.Empty;
                    else { rdp.domain = dbReader.GetString(dbReader.GetOrdinal("Domain")); }

                    rdp.useFarm = dbReader.GetBoolean(dbReader.GetOrdinal("use_farm"));
                }

                return rdp;
            }
            catch (SqlException mex)
            {
                // The alert goes out before the rethrow, so the caller still gets the exception.
                SendErrorAlert("MySQL Error - RDP Settings " + mex.Message);
                throw mex;
            }
            catch (Exception ex)
            {
                SendErrorAlert("MySQL Error - RDP Settings " + ex.Message);
                throw ex;
            }
            finally
            {
                if (dbCmd != null) dbCmd.Dispose();
                // The reader is not closed on its own; closing the connection also ends it.
                if (dbConn != null) dbConn.Close();
            }
        }

        /// <summary>
        /// Returns md_version for the distributor, using the same connection settings and error
        /// handling as GetRdpSettings.
        /// </summary>
        public static string GetRdpVersion(string dist)
        {
            SqlCommand dbCmd = null;
            SqlConnection dbConn = null;
            SqlDataReader dbReader = null;
            try
            {
                // Create db connection and commands
                dbConn = new SqlConnection();
                dbConn.ConnectionString = "server=" + Server + "; Persist Security Info=True;user id=" + DbUserName + ";password=" + DbPassword + ";database=" + Database;

                string sql = "SELECT md_version FROM md_pw WHERE distributor = @dist;";

                dbCmd = new SqlCommand(sql, dbConn);
                dbCmd.Parameters.AddWithValue("@dist", dist ?? string.Empty);
                dbConn.Open();
                // ExecuteScalar gives null when no row matches, so the result is null. A NULL
                // md_version comes back as DBNull, whose ToString is "", so the caller gets an
                // empty string.
                return dbCmd.ExecuteScalar()?.ToString();
            }
            catch (SqlException mex)
            {
                SendErrorAlert("MySQL Error - RDP Version " + mex.Message);
                throw mex;
            }
            catch (Exception ex)
            {
                SendErrorAlert("Error - RDP Version " + ex.Message);
                throw ex;
            }
            finally
            {
                if (dbCmd != null) dbCmd.Dispose();
                if (dbConn != null) dbConn.Close();
            }
        }
    }

}
