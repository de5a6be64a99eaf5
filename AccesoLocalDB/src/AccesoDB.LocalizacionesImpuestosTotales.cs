/*
 * Wraps stored procedures in the localdb schema as methods of the partial AccesoDB class, and each
 * call opens its own SqlConnection from one of two connection-string members, ReconnectionString
 * or connectionString, fixed per method. Every method runs the same sequence: open, begin a named
 * transaction, attach it to the command, bind the parameters by name, commit, then execute. The
 * read methods wrap the command in a SqlDataAdapter and return a new DataSet filled from it, and
 * any exception reaches the caller. The two Proceso methods run ExecuteNonQuery instead and report
 * the outcome as a returned string rather than by throwing. Calls share no state beyond the two
 * connection-string members.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Runs SELECT_LOCALIZACIONPV for one client id and returns what it selects; Fill adds one
        /// DataTable per result set, named Table, Table1 and so on, and adds none if the procedure
        /// returns no result set.
        /// </summary>
        public DataSet SelectLocalizacionPV(int id_cliente_ws)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            // Opened on ReconnectionString; with no try block, a failure in Open or later
            // propagates to the caller as an exception.
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            // The named transaction must be assigned to the command on the next line, because
            // SqlClient refuses to run a command on a connection that has a pending local
            // transaction unless the command carries that transaction.
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            // With StoredProcedure, CommandText is taken as a procedure name and parameters bind
            // by name, so the order of the Add calls below does not matter.
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_LOCALIZACIONPV";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            
            // The adapter only stores cmd as its SelectCommand here; nothing reaches the server
            // until Fill.
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            // Commit comes before Fill, so the procedure runs only after the transaction has been
            // committed.
            transaction.Commit();
            // Because the connection is already open, Fill leaves it open, and the Close below is
            // what ends it.
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Same read as SelectLocalizacionPV but also passes the search text to
        /// SELECT_LOCALIZACIONPV_FILTRO, which alone decides how it is matched.
        /// </summary>
        public DataSet SelectLocalizacionPVFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_LOCALIZACIONPV_FILTRO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // With no Size set, SqlClient infers the VarChar length from the string; a null
            // busqueda leaves the value null, which SqlClient does not send, so the procedure uses
            // its default for @busqueda or fails if it has none.
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Runs SELECT_CUENTAS_FORMAS_DE_PAGO_ACTIVAS for one client id, following the same open,
        /// commit, fill and close order as the other read methods.
        /// </summary>
        public DataSet SelectCuentasFormasdePagoActivas(int id_cliente_ws)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CUENTAS_FORMAS_DE_PAGO_ACTIVAS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Runs SELECT_LOCALIZACIONPV_ACTIVAS for one client id; it differs from
        /// SelectLocalizacionPV only in the procedure name.
        /// </summary>
        public DataSet SelectLocalizacionPVActivas(int id_cliente_ws)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_LOCALIZACIONPV_ACTIVAS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Runs PROCESO_IMPUESTOPV as a non-query and returns a status string, either "Transacción
        /// Exitosa DB" or "Error DB:" followed by the full exception text, so callers tell the two
        /// outcomes apart by comparing text, not by catching exceptions.
        /// </summary>
        public string ProcesoImpuestoPV(int id_cliente_ws, string codigo_producto,  string id_impuesto, string codigo_factorIVA, string Activo ,string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            // Uses connectionString, unlike most read methods in this class, which open
            // ReconnectionString.
            SqlConnection objconn = new SqlConnection(connectionString);
            // The try covers Open as well, so an unreachable server also comes back as an "Error
            // DB:" string instead of an exception.
            try
            {
                objconn.Open();
                cmd.Connection = objconn;
                SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
                cmd.Transaction = transaction;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_IMPUESTOPV";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@codigo_producto", SqlDbType.VarChar);
                cmd.Parameters["@codigo_producto"].Value = codigo_producto;
                cmd.Parameters.Add("@id_impuesto", SqlDbType.VarChar);
                cmd.Parameters["@id_impuesto"].Value = id_impuesto;
                // The codigo_factorIVA argument is sent under the name @codigoTarifa; renaming
                // either the C# argument or the procedure parameter without the other breaks the
                // binding.
                cmd.Parameters.Add("@codigoTarifa", SqlDbType.VarChar);
                cmd.Parameters["@codigoTarifa"].Value = codigo_factorIVA;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                // Activo is bound after nom_localizacion though it precedes it in the signature;
                // binding by name makes that order harmless.
                cmd.Parameters.Add("@Activo", SqlDbType.VarChar);
                cmd.Parameters["@Activo"].Value = Activo;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // Runs inside the transaction, and the changes are committed only if this returns;
                // if it throws, Commit is skipped and control goes straight to the catch.
                cmd.ExecuteNonQuery();
                transaction.Commit();
                objconn.Close();
                // For example, a timeout during ExecuteNonQuery yields "Error
                // DB:System.Data.SqlClient.SqlException ..." including the stack trace, while a
                // normal run yields exactly this fixed text.
                return "Transacción Exitosa DB";
            }
            catch (Exception e) { return "Error DB:" + e.ToString(); }
        }

        /// <summary>
        /// Reads SELECT_IMPUESTOPV for one client and product code through connectionString, the
        /// same connection string that ProcesoImpuestoPV writes through.
        /// </summary>
        public DataSet SelectImpuestoPV(int id_cliente_ws, string codigo_producto)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_IMPUESTOPV";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@codigo_producto", SqlDbType.VarChar);
            cmd.Parameters["@codigo_producto"].Value = codigo_producto;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Passes client id, product code and location name to SELECT_HIST_CAMB_PRECIO_X_PRODU and
        /// returns its result sets; it also uses connectionString.
        /// </summary>
        public DataSet SelectHistCambiosPrecioProducto(int id_cliente_ws, string codigo_producto, string nom_localizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_HIST_CAMB_PRECIO_X_PRODU";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@codigo_producto", SqlDbType.VarChar);
            cmd.Parameters["@codigo_producto"].Value = codigo_producto;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Sends the code as SqlDbType.Char with no Size, so SqlClient takes the length from the
        /// string value; for example "USD" is sent as a three-character value.
        /// </summary>
        public DataSet SelecttarifasTipoCambio(int id_cliente_ws, String codigo)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TARIAS_TIPOCAMBIO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@codigo", SqlDbType.Char);
            cmd.Parameters["@codigo"].Value = codigo;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Calls SELECT_TERMINAL_DISPONIBLE and returns available terminals for the given code.
        /// </summary>
        public DataSet traerTerminaldisponible(int id_cliente_ws, String codigo)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            // Same shape as SelecttarifasTipoCambio: client id plus a Char @codigo, opened on
            // ReconnectionString.
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TERMINAL_DISPONIBLE";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@codigo", SqlDbType.Char);
            cmd.Parameters["@codigo"].Value = codigo;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        public DataSet SelecttraerDatosVerFacturacompra(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_VER_FACTURA_COMPRA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            cmd.Parameters["@id_facturaPV"].Value = vConsultaFacturaPV;
            // The branch, terminal and location strings go as NVarChar, so Unicode text reaches
            // the procedure unchanged, unlike the VarChar parameters elsewhere in this class.
            cmd.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            cmd.Parameters["@sucursal"].Value = vConsultaSucursal;
            cmd.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            cmd.Parameters["@nro_terminal"].Value = vConsultaTerminal;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            cmd.Parameters["@nom_localizacion"].Value = vConsultaLocalizacion;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Takes the same five keys and sends them under the same parameter names as
        /// SelecttraerDatosVerFacturacompra, but calls SELECT_VER_FACTURA_TEMP_RECEPCION_CORREO.
        /// </summary>
        public DataSet SelectDatosFacturaTempRecepcionCorreo(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_VER_FACTURA_TEMP_RECEPCION_CORREO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            cmd.Parameters["@id_facturaPV"].Value = vConsultaFacturaPV;
            cmd.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            cmd.Parameters["@sucursal"].Value = vConsultaSucursal;
            cmd.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            cmd.Parameters["@nro_terminal"].Value = vConsultaTerminal;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            cmd.Parameters["@nom_localizacion"].Value = vConsultaLocalizacion;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Third method with the identical key set, here for SELECT_VER_FACTURA; a change to the
        /// keys has to be repeated in all three methods.
        /// </summary>
        public DataSet SelecttraerDatosVerFactura(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_VER_FACTURA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            cmd.Parameters["@id_facturaPV"].Value = vConsultaFacturaPV;
            cmd.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            cmd.Parameters["@sucursal"].Value = vConsultaSucursal;
            cmd.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            cmd.Parameters["@nro_terminal"].Value = vConsultaTerminal;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            cmd.Parameters["@nom_localizacion"].Value = vConsultaLocalizacion;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Passes a role code and a menu name to SELECT_MENU_VISIBLE and returns whatever rows it
        /// selects; how those rows are read is up to the caller.
        /// </summary>
        public DataSet SelectOpcionVisibleMenu(int id_cliente_ws, string CodRol, string Nombre_menu)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MENU_VISIBLE";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@CodRol", SqlDbType.VarChar);
            cmd.Parameters["@CodRol"].Value = CodRol;
            cmd.Parameters.Add("@Nombre_menu", SqlDbType.VarChar);
            cmd.Parameters["@Nombre_menu"].Value = Nombre_menu;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        public DataSet SelecttarifasImpuestos(string codigo)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TARIAS_IMPUESTOS";
            cmd.Parameters.Add("@codigo", SqlDbType.Char);
            cmd.Parameters["@codigo"].Value = codigo;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Although PROCESO_CALCULO_TOTALES_FACTURA is named as a process, it runs through Fill, so
        /// the caller receives whatever result sets it selects as DataTables; it opens
        /// connectionString.
        /// </summary>
        public DataSet Selectfacturatotales(int id_cliente_ws, string UsuarioUbicacion, int id_factura)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.PROCESO_CALCULO_TOTALES_FACTURA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // UsuarioUbicacion is sent as NVarChar under its own name, while the invoice id goes
            // as Int.
            cmd.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar);
            cmd.Parameters["@UsuarioUbicacion"].Value = UsuarioUbicacion;
            cmd.Parameters.Add("@id_factura", SqlDbType.Int);
            cmd.Parameters["@id_factura"].Value = id_factura;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Sends client id, user and time zone to SELECT_MONTO_INICIO_CAJA_DIARIO through
        /// ReconnectionString; the time zone string is passed as VarChar and is interpreted only by
        /// the procedure.
        /// </summary>
        public DataSet SelectsaldosCajasDiariausuario(int id_cliente_ws, string Usuario,string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(ReconnectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MONTO_INICIO_CAJA_DIARIO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@Usuario", SqlDbType.NVarChar);
            cmd.Parameters["@Usuario"].Value = Usuario;
            cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }
        /// <summary>
        /// Takes the same three values as SelectsaldosCajasDiariausuario but opens connectionString
        /// and calls SELECT_VALIDAR_CAJA_ABIERTA, so each check may read through a different
        /// connection string.
        /// </summary>
        public DataSet ValidarCajaUsuario(int id_cliente_ws, string Usuario,string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_VALIDAR_CAJA_ABIERTA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@Usuario", SqlDbType.NVarChar);
            cmd.Parameters["@Usuario"].Value = Usuario;
            cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Purchase-side counterpart of Selectfacturatotales; it has identical parameter names and
        /// types and differs only in the procedure it calls.
        /// </summary>
        public DataSet SelectfacturaCompratotales(int id_cliente_ws, string UsuarioUbicacion, int id_factura)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.PROCESO_CALCULO_TOTALES_FACTURA_COMPRA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar);
            cmd.Parameters["@UsuarioUbicacion"].Value = UsuarioUbicacion;
            cmd.Parameters.Add("@id_factura", SqlDbType.Int);
            cmd.Parameters["@id_factura"].Value = id_factura;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

         public DataSet SelectFacturaTempRecepcionCorreototales(int id_cliente_ws, string UsuarioUbicacion, int id_factura)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            objconn.Open();
            cmd.Connection = objconn;
            SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.PROCESO_CALCULO_TOTALES_FACTURA_TEMP_RECEPCION_CORREO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@localizacion", SqlDbType.NVarChar);
            cmd.Parameters["@localizacion"].Value = UsuarioUbicacion;
            cmd.Parameters.Add("@id_factura", SqlDbType.Int);
            cmd.Parameters["@id_factura"].Value = id_factura;

            SqlDataAdapter da = new SqlDataAdapter(cmd);
            transaction.Commit();
            da.Fill(objds);
            objconn.Close();
            return objds;
        }

        /// <summary>
        /// Runs PROCESO_CORREOS as a non-query for one client identification and e-mail address and
        /// returns the same two status-string forms as ProcesoImpuestoPV.
        /// </summary>
        public string ProcesoCorreos(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, string correo, string ind_principal, string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet objds = new DataSet();
            SqlConnection objconn = new SqlConnection(connectionString);
            try
            {
                objconn.Open();
                cmd.Connection = objconn;
                SqlTransaction transaction = objconn.BeginTransaction("SampleTransaction");
                cmd.Transaction = transaction;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_CORREOS";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
                cmd.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;
                // The identification and the e-mail go as NVarChar, so non-ASCII characters in an
                // address are kept, while the type code and flags below go as VarChar.
                cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
                cmd.Parameters["@identificacion_cliente"].Value = identificacion_cliente;
                cmd.Parameters.Add("@correo", SqlDbType.NVarChar);
                cmd.Parameters["@correo"].Value = correo;
                // ind_principal and EsClienteFentabex travel as strings and are passed on
                // unchanged. The procedure alone defines which values it accepts.
                cmd.Parameters.Add("@ind_principal", SqlDbType.VarChar);
                cmd.Parameters["@ind_principal"].Value = ind_principal;
                cmd.Parameters.Add("@EsClienteFentabex", SqlDbType.VarChar);
                cmd.Parameters["@EsClienteFentabex"].Value = EsClienteFentabex;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // The Commit below runs only after this statement succeeds, so a procedure error
                // leaves nothing committed and the catch returns the error text.
                cmd.ExecuteNonQuery();
                transaction.Commit();
                objconn.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception e) { objconn.Close(); return "Error DB:" + e.ToString(); }
        }

    }
}
