/*
 * Checks that AccesoDB builds the local database and reports its errors, on MariaDB. xUnit creates
 * a new instance for each test, so the constructor's call to inicarLocalDB runs and is asserted
 * before every test. One test damages the currency table, then rebuilds it and reads the
 * currencies. The other checks that a failed stored-procedure save returns "Error DB:" text and
 * opens no extra connections. Both helpers bypass AccesoDB and talk to the server directly.
 */
using System;
using System.Configuration;
using System.Data;
using System.Linq;
using MySqlConnector;
using AccesoLocalDB;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace AccesoLocalDB.Tests
{
    /// <summary>
    /// The local database as AccesoDB creates and reads it, on MariaDB through the SqlClient stand-in.
    /// </summary>
    public class AccesoDBTests
    {
        public AccesoDBTests()
        {
            Assert.Equal("BASE DATOS LOCAL, CREADA CORRECTAMENTE", new AccesoDB().inicarLocalDB());
        }

        [Fact]
        public void LaBaseCreadaDevuelveLasMonedas()
        {
            // A local database whose currency table lacks a column the script fills: that batch fails and is reported.
            EjecutarEnLocalDB("ALTER TABLE localdb.MONEDAS DROP COLUMN simbolo");
            try
            {
                Assert.StartsWith("Error DB:", new AccesoDB().inicarLocalDB());
            }
            finally
            {
                // After the damaged table is dropped, the next inicarLocalDB is asserted to
                // succeed, and the currency query below reads from the database that call leaves.
                EjecutarEnLocalDB("DROP TABLE localdb.MONEDAS");
                Assert.Equal("BASE DATOS LOCAL, CREADA CORRECTAMENTE", new AccesoDB().inicarLocalDB());
            }
            DataTable monedas = new FentabexToolsServiceLocal().SelectMonedas().Tables[0];
            Assert.Contains(monedas.Rows.Cast<DataRow>(), r => (string)r["id_moneda"] == "CRC");
            Assert.Contains(monedas.Rows.Cast<DataRow>(), r => (string)r["id_moneda"] == "USD");
        }

        [Fact]
        public void UnProcedimientoQueFallaDevuelveElTextoErrorDB()
        {
            Func<string> guardarUsuarioSinCedula = () => new AccesoDB().ProcesoUsuariosSis(1, "04", "", "Sin", "Cedula", "", "", "x", "001", "00001", "PRINCIPAL", "", "01", "S", "", "", "", "", "", "S", "admin", "Central America Standard Time");
            string respuesta = guardarUsuarioSinCedula();
            Assert.StartsWith("Error DB:", respuesta);
            Assert.Contains("SqlException", respuesta);

            // The failed save gave its connection back: failing again opens no new one.
            int conexiones = ConexionesALocalDB();
            // If a failed call left its connection open, each of these three failures would add a
            // session to the count.
            for (int i = 0; i < 3; i++)
                guardarUsuarioSinCedula();
            Assert.Equal(conexiones, ConexionesALocalDB());
        }

        private static void EjecutarEnLocalDB(string sql)
        {
            // Opened with MySqlConnector directly, so this configured connection string must be
            // one MySqlConnector accepts as it stands.
            using (var conexion = new MySqlConnection(ConfigurationManager.ConnectionStrings["WSFentabexPV"].ConnectionString))
            using (var orden = new MySqlCommand(sql, conexion))
            {
                conexion.Open();
                orden.ExecuteNonQuery();
            }
        }

        private static int ConexionesALocalDB()
        {
            // The count includes this helper's own session; it is there in both readings, so it
            // cancels out in the comparison.
            using (var conexion = new MySqlConnection(ConfigurationManager.ConnectionStrings["WSFentabexPV"].ConnectionString))
            using (var consulta = new MySqlCommand("SELECT COUNT(*) FROM information_schema.PROCESSLIST WHERE DB = 'localdb'", conexion))
            {
                conexion.Open();
                return Convert.ToInt32(consulta.ExecuteScalar());
            }
        }
    }
}
