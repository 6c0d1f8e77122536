// Stands in for License.License, the licence server's client. No server is reachable here,
// so every check refuses: the program runs as a trial and no key is ever accepted.
using System;
using System.IO;

namespace License
{
    public static class License
    {
        /// <summary>Licence state: 0 means trial (never licensed).</summary>
        public static int Validagg(string key, string version)
        {
            return 0;
        }

        /// <summary>"0" means the key was refused.</summary>
        public static string isValidAttivazione(string key, string projectKey, string version)
        {
            return "0";
        }

        /// <summary>"0" means the reactivation was refused.</summary>
        public static string isRiattivaAttivazione(string key, string version)
        {
            return "0";
        }

        /// <summary>"" means no new version.</summary>
        public static string getNuovaVersione(string key, string version)
        {
            return "";
        }

        public static int GetFECreditiResidui(string key)
        {
            return 0;
        }

        /// <summary>There is no credit to consume.</summary>
        public static void SetFECreditiResidui(string key)
        {
        }

        /// <summary>Nothing is sent.</summary>
        public static void log(string key, string version, string message)
        {
        }

        /// <summary>True when a file can be written and deleted in the program folder.</summary>
        public static bool testWrite()
        {
            try
            {
                string file = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, Guid.NewGuid().ToString("N") + ".tmp");
                File.WriteAllText(file, "test");
                File.Delete(file);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
        }
    }
}
