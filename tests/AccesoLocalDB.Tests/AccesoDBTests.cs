using System.Data;
using System.Linq;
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
            DataTable monedas = new FentabexToolsServiceLocal().SelectMonedas().Tables[0];
            Assert.Contains(monedas.Rows.Cast<DataRow>(), r => (string)r["id_moneda"] == "CRC");
            Assert.Contains(monedas.Rows.Cast<DataRow>(), r => (string)r["id_moneda"] == "USD");
        }

        [Fact]
        public void UnProcedimientoQueFallaDevuelveElTextoErrorDB()
        {
            string respuesta = new AccesoDB().ProcesoUsuariosSis(1, "04", "", "Sin", "Cedula", "", "", "x", "001", "00001", "PRINCIPAL", "", "01", "S", "", "", "", "", "", "S", "admin", "Central America Standard Time");
            Assert.StartsWith("Error DB:", respuesta);
            Assert.Contains("SqlException", respuesta);
        }
    }
}
