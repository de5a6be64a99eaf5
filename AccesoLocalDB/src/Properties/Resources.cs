using System.IO;

namespace AccesoLocalDB.Properties
{
    /// <summary>
    /// The project's resources: localdb is the script (Properties/localdb.sql) that
    /// AccesoDB.inicarLocalDB runs to create the local database.
    /// </summary>
    internal static class Resources
    {
        internal static string localdb
        {
            get
            {
                using (var reader = new StreamReader(typeof(Resources).Assembly.GetManifestResourceStream("AccesoLocalDB.Properties.localdb.sql")))
                {
                    return reader.ReadToEnd();
                }
            }
        }
    }
}
