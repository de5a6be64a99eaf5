/*
 * Calls stored procedures in the localdb schema, one per method, for stock entries and exits,
 * product, client and movement-type lookups, supplier reception e-mail records and credit note
 * totals. Every method builds its own SqlConnection, opens it, starts a local transaction, runs
 * one procedure and closes the connection on the normal path, so calls share no state beyond the
 * two connection strings, connectionString and ReconnectionString, and need no order. The three
 * writing methods catch any exception and return it as text prefixed "Error DB:", so callers must
 * read the returned string to tell success from failure. The reading methods fill and return a
 * DataSet and let exceptions reach the caller.
 */
using System;
using System.Data;

using System.Data.OleDb;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /*
        * Seccion de operaciones del sistema de facturacion
        */
        public string ProcesoEntradaSalidaInventarioProductosPV(int id_cliente_ws, int num_documento, string codigo_producto, string nom_localizacion, decimal cant, string tipo_movimiento, string Usuario_acepta, string Usuario_origen, string Usuario_destino, string nom_localizacion_origen, string nom_localizacion_destino, string Activo, string Usuario, string ZonaHoraria)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds;

            // The connection is created before the try block so the catch below can still reach it
            // and close it. This method uses connectionString, not ReconnectionString.
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            try
            {
                sqlConnection.Open();
                sqlcomando.Connection = sqlConnection;
                // The transaction must be attached to the command on the next line: SqlClient
                // refuses to run a command on a connection that has a pending local transaction
                // unless the command references that transaction.
                SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
                sqlcomando.Transaction = trans;
                sqlcomando.CommandType = CommandType.StoredProcedure;
                sqlcomando.CommandText = "localdb.PROCESO_ENTRADAS_SALIDAS_INVENTARIO_PRODUCTOS";

                // With CommandType.StoredProcedure, SqlClient binds parameters by name. Each name
                // added here must match a parameter the procedure declares; the order they are
                // added in does not bind them.
                sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

                sqlcomando.Parameters.Add("@num_documento", SqlDbType.Int).Value = num_documento;

                // String parameters are given no size, so the size comes from the value passed. A
                // null argument leaves Value null, which SqlClient sends as no value at all: the
                // procedure's default applies, or the call fails if it has none. DBNull.Value is
                // what sends SQL NULL.
                sqlcomando.Parameters.Add("@codigo_producto", SqlDbType.NVarChar).Value = codigo_producto;
                sqlcomando.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar).Value = nom_localizacion;
                // Precision and scale are not set, so they are taken from the decimal passed. For
                // example, 12.50m goes with scale 2.
                sqlcomando.Parameters.Add("@cant", SqlDbType.Decimal).Value = cant;
                sqlcomando.Parameters.Add("@tipo_movimiento", SqlDbType.NVarChar).Value = tipo_movimiento;
                sqlcomando.Parameters.Add("@Usuario_acepta", SqlDbType.NVarChar).Value = Usuario_acepta;
                sqlcomando.Parameters.Add("@Usuario_origen", SqlDbType.NVarChar).Value = Usuario_origen;
                sqlcomando.Parameters.Add("@Usuario_destino", SqlDbType.NVarChar).Value = Usuario_destino;
                sqlcomando.Parameters.Add("@nom_localizacion_origen", SqlDbType.NVarChar).Value = nom_localizacion_origen;
                sqlcomando.Parameters.Add("@nom_localizacion_destino", SqlDbType.NVarChar).Value = nom_localizacion_destino;
                sqlcomando.Parameters.Add("@Activo", SqlDbType.NVarChar).Value = Activo;
                sqlcomando.Parameters.Add("@Usuario", SqlDbType.VarChar).Value = Usuario;
                sqlcomando.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar).Value = ZonaHoraria;

                sqlcomando.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                sqlcomando.Parameters["@msg"].Direction = ParameterDirection.Output;

                // ExecuteScalar returns the first column of the first row of the procedure's first
                // result set. Convert.ToString turns a null (no rows) or a DBNull into an empty
                // string, so that is what the caller gets when the procedure selects nothing.
                string result = Convert.ToString(sqlcomando.ExecuteScalar());
                // Commit runs only after the scalar has been read. An exception thrown by the
                // procedure skips this line and goes straight to the catch.
                trans.Commit();

                sqlConnection.Close();

                
                return result;
                
            }
            catch (Exception e)
            {
                // SqlConnection.Close rolls back a transaction that was begun but not committed. A
                // failure anywhere after BeginTransaction therefore undoes the work done inside
                // it; a failure in Open reaches here with no transaction to undo.
                sqlConnection.Close();
                // The text carries the full exception, stack trace included, after the "Error DB:"
                // prefix. Exceptions from the try block are not rethrown, so this prefix is how a
                // caller detects failure.
                return "Error DB:" + e.ToString();
            }
        }
        /// <summary>
        /// Reads the stock movement rows for one client and document number through
        /// ReconnectionString. Fill gives the DataSet one DataTable per result set the procedure
        /// returns, named Table, Table1 and so on. Exceptions from Open or Fill are not caught
        /// here.
        /// </summary>
        public DataSet SelectEntradaSalidaInventarioProductosPV(int id_cliente_ws, int num_documento){
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            // As in every method of this class, the command has to carry the transaction, because
            // the connection now holds a pending local transaction.
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_ENTRADAS_SALIDAS_INVENTARIO_PRODUCTOS";

            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@num_documento", SqlDbType.Int).Value = num_documento;

            // The adapter wraps the command already set up above. Because the connection is open,
            // Fill uses it as it is and leaves it open for the Close below.
            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            // Commit runs before Fill, so the procedure executes after the transaction has ended
            // rather than inside it. The same order is used by every DataSet-returning method
            // here.
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Looks up movement types through ReconnectionString. The Char parameter has no size, so
        /// its length follows the string passed: a two-character argument is sent as char(2).
        /// </summary>
        public DataSet SelectTipos_movimientospv(string id_tipo_movimiento)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_TIPOS_MOVIMIENTOSPV";
            sqlcomando.Parameters.Add("@id_tipo_movimiento", SqlDbType.Char).Value = id_tipo_movimiento;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Returns the clients linked to one id_cliente_ws, read through ReconnectionString. The
        /// result holds whatever result sets the procedure produces.
        /// </summary>
        public DataSet SelectClientesPVXFACTURA(int id_cliente_ws)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_CLIENTES_DE_CLIENTESWS";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Lists products for invoicing through ReconnectionString, narrowed by the caller's
        /// location and a price setting. UsuarioUbicacion goes as NVarChar and
        /// clienteConfigPrecioSinImpuesto as VarChar; how they shape the rows is decided inside the
        /// procedure.
        /// </summary>
        public DataSet SelectProductosPVXFACTURA(int id_cliente_ws, string UsuarioUbicacion, string clienteConfigPrecioSinImpuesto)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION";

            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar).Value = UsuarioUbicacion;
            sqlcomando.Parameters.Add("@clienteConfigPrecioSinImpuesto", SqlDbType.VarChar).Value = clienteConfigPrecioSinImpuesto;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Takes the same arguments as SelectProductosPVXFACTURA plus busqueda, sent as VarChar,
        /// and calls the _FILTRO variant of the same procedure. The two methods can be swapped when
        /// a search term is present.
        /// </summary>
        public DataSet SelectProductosPVXFACTURAFiltro(int id_cliente_ws, string busqueda, string UsuarioUbicacion, string clienteConfigPrecioSinImpuesto)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_FACTURA_UBICACION_FILTRO";

            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;
            sqlcomando.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar).Value = UsuarioUbicacion;
            sqlcomando.Parameters.Add("@clienteConfigPrecioSinImpuesto", SqlDbType.VarChar).Value = clienteConfigPrecioSinImpuesto;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        public string ProcesoCorreosRecepcionProveedoresPV(int id_cliente_ws , string nom_localizacion, string cod_proveedor,  string cedula , string Activo, string correo,  string Usuario, string ZonaHoraria) {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds;

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            try
            {
                sqlConnection.Open();
                sqlcomando.Connection = sqlConnection;
                // The transaction covers only the single ExecuteNonQuery call. Commit is reached
                // only if that call returns without throwing.
                SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
                sqlcomando.Transaction = trans;
                sqlcomando.CommandType = CommandType.StoredProcedure;
                sqlcomando.CommandText = "localdb.PROCESO_CORREOS_RECEPCION_PROVEEDORESPV";
                sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                sqlcomando.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar).Value = nom_localizacion;
                sqlcomando.Parameters.Add("@codigo_proveedor", SqlDbType.VarChar).Value = cod_proveedor;
                sqlcomando.Parameters.Add("@cedula", SqlDbType.NVarChar).Value = cedula;
                sqlcomando.Parameters.Add("@correo", SqlDbType.NVarChar).Value = correo;
                sqlcomando.Parameters.Add("@activo", SqlDbType.NVarChar).Value = Activo;
                sqlcomando.Parameters.Add("@Usuario", SqlDbType.VarChar).Value = Usuario;
                sqlcomando.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar).Value = ZonaHoraria;
                sqlcomando.ExecuteNonQuery();
                trans.Commit();

                sqlConnection.Close();
                return ("Transacción Exitosa DB");
            }
            catch (Exception e) {
                // Close rolls back the uncommitted transaction, and the exception text is returned
                // with the same "Error DB:" prefix as the other writing methods.
                sqlConnection.Close();
                return ("Error DB:" + e.ToString());
            }
        }
        /// <summary>
        /// Lists the temporary reception suppliers of one client. It uses connectionString, unlike
        /// the product lookups above, which use ReconnectionString.
        /// </summary>
        public DataSet SelectProveedoresTemporalesRecepcion(int id_cliente_ws) {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PROVEEDORES_TEMPORALES_RECEPCION";
           
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            
            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Deletes the temporary reception supplier entries that match cedula and id_tipocedula for
        /// the client, and records Usuario and ZonaHoraria with the call. It returns the same two
        /// kinds of strings as ProcesoCorreosRecepcionProveedoresPV, so callers check for the
        /// "Error DB:" prefix.
        /// </summary>
        public String EliminarProveedoresPVTemporalesRecepcion(int id_cliente_ws, string cedula, string id_tipocedula, string Usuario, string ZonaHoraria)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds;

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            try
            {
                sqlConnection.Open();
                sqlcomando.Connection = sqlConnection;
                SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
                sqlcomando.Transaction = trans;
                sqlcomando.CommandType = CommandType.StoredProcedure;
                sqlcomando.CommandText = "localdb.ELIMINAR_PROVEEDORESPV_TEMPORALES_RECEPCION";
                sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                sqlcomando.Parameters.Add("@cedula", SqlDbType.VarChar).Value = cedula;
                sqlcomando.Parameters.Add("@id_tipocedula", SqlDbType.VarChar).Value = id_tipocedula;
                sqlcomando.Parameters.Add("@Usuario", SqlDbType.VarChar).Value = Usuario;
                sqlcomando.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar).Value = ZonaHoraria;
                sqlcomando.ExecuteNonQuery();
                // Commit follows ExecuteNonQuery directly. A failing delete never reaches it, and
                // the Close in the catch undoes the transaction.
                trans.Commit();

                sqlConnection.Close();
                return ("Transacción Exitosa DB");
            }
            catch (Exception e)
            {
                sqlConnection.Close();
                return ("Error DB:" + e.ToString());
            }
        }
        /// <summary>
        /// Reads the reception e-mail rows for a client through connectionString and returns them
        /// as filled by the procedure.
        /// </summary>
        public DataSet SelectCorreosRecepcionProveedoresPorClienteWs(int id_cliente_ws, string nom_localizacion) {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_CORREOS_RECEPCION_PROVEEDORESPV_POR_CLIENTEWS";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = "";

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Looks up reception e-mails for one supplier, given by cod_proveedor and cedula, within a
        /// client. The parameters are added in a different order from the method's signature, which
        /// is harmless because stored procedure parameters bind by name.
        /// </summary>
        public DataSet SelectCorreosRecepcionProveedores(int id_cliente_ws, string cod_proveedor, string cedula)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_CORREOS_RECEPCION_PROVEEDORESPV";
            sqlcomando.Parameters.Add("@cod_proveedor", SqlDbType.VarChar).Value = cod_proveedor;
            sqlcomando.Parameters.Add("@cedula", SqlDbType.VarChar).Value = cedula;
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Returns every product of a client from the _X_CODIGO_O_NOMBRE procedure through
        /// ReconnectionString. SelectProductosPVXESFiltro is the same call with a search term
        /// added.
        /// </summary>
        public DataSet SelectProductosPVXES(int id_cliente_ws)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_CODIGO_O_NOMBRE";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// The composite-product counterpart of SelectProductosPVXES: it takes the same single
        /// argument and uses the same connection string and the same commit-then-fill order.
        /// </summary>
        public DataSet SelectProductosCompuestosPVXES(int id_cliente_ws)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSCOMPUESTOSPV_X_CODIGO_O_NOMBRE";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Adds busqueda, sent as VarChar, to the SelectProductosPVXES call and targets the _FILTRO
        /// procedure. Because the size is inferred from the value, the whole search text is passed
        /// as typed.
        /// </summary>
        public DataSet SelectProductosPVXESFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_CODIGO_O_NOMBRE_FILTRO";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// The filtered form of SelectProductosCompuestosPVXES. Its arguments and types match
        /// SelectProductosPVXESFiltro, so the two can be used side by side for simple and composite
        /// products.
        /// </summary>
        public DataSet SelectProductosCompuestosPVXESFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSCOMPUESTOSPV_X_CODIGO_O_NOMBRE_FILTRO";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Reads the products of an order document through connectionString.
        /// </summary>
        public DataSet SelectProductosOrdenesGrid(int id_cliente_ws, string busqueda, int num_documento)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_ORDENES_ES";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            // The busqueda argument is sent as the @tipo_movimiento parameter, so whatever the
            // caller passes here reaches the procedure under that name.
            sqlcomando.Parameters.Add("@tipo_movimiento", SqlDbType.VarChar).Value = busqueda;
            sqlcomando.Parameters.Add("@num_documento", SqlDbType.Int).Value = num_documento;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        public DataSet SelectProductosFacturaUbicaGrid(int id_cliente_ws, string ubicacion, int num_documento)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_FACTURA";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@ubicacion", SqlDbType.VarChar).Value = ubicacion;
            sqlcomando.Parameters.Add("@num_documento", SqlDbType.Int).Value = num_documento;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Takes the same three arguments as SelectProductosFacturaUbicaGrid and binds them to the
        /// same parameter names, but calls the _PARA_DIVIDIR procedure.
        /// </summary>
        public DataSet SelectProductosFacturaParaDividir(int id_cliente_ws, string ubicacion, int num_documento) {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPV_X_FACTURA_PARA_DIVIDIR";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@ubicacion", SqlDbType.VarChar).Value = ubicacion;
            sqlcomando.Parameters.Add("@num_documento", SqlDbType.Int).Value = num_documento;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        public DataSet SelectProductosProductosCompuestosUbicaGrid(int id_cliente_ws, string codigo_producto_padre, string nombre_localizacion_padre)
        {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.SELECT_PRODUCTOSPC_X_PRODUCTOSCOMPUESTOS";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@codigo_producto_padre", SqlDbType.VarChar).Value = codigo_producto_padre;
            sqlcomando.Parameters.Add("@nom_localizacion_padre", SqlDbType.VarChar).Value = nombre_localizacion_padre;

            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
        /// <summary>
        /// Although it is named like a read, this calls a PROCESO_ procedure and returns whatever
        /// result sets it produces as a DataSet. It passes the client, the caller's location and
        /// two Int identifiers, id_documento and id_factura.
        /// </summary>
        public DataSet SelectNCTemporalTotales(int id_cliente_ws, string UsuarioUbicacion, int id_documento, int id_factura) {
            SqlCommand sqlcomando = new SqlCommand();
            SqlDataAdapter sqlAdaptador;
            DataSet sqlds = new DataSet();

            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            sqlcomando.Connection = sqlConnection;
            SqlTransaction trans = sqlConnection.BeginTransaction("SampleTransaction");
            sqlcomando.Transaction = trans;
            sqlcomando.CommandType = CommandType.StoredProcedure;
            sqlcomando.CommandText = "localdb.PROCESO_CALCULO_TOTALES_NC_TEMP_RECEPCION_CORREO";
            sqlcomando.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            sqlcomando.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar).Value = UsuarioUbicacion;
            sqlcomando.Parameters.Add("@id_documento", SqlDbType.Int).Value = id_documento;
            sqlcomando.Parameters.Add("@id_factura", SqlDbType.Int).Value = id_factura;
            sqlAdaptador = new SqlDataAdapter(sqlcomando);
            // Because Commit comes before Fill, the procedure runs after this transaction has
            // ended, so anything it does is not covered by it.
            trans.Commit();
            sqlAdaptador.Fill(sqlds);

            sqlConnection.Close();
            return sqlds;
        }
    }
}
