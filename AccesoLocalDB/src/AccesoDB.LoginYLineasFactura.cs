/*
 * Wraps stored procedures in the localdb schema for the point-of-sale login, connected-user
 * tracking, temporary invoice and invoice-line removal, purchase and composite-product detail, and
 * inventory movements. Every method opens its own SqlConnection from one of the partial class's
 * connection-string fields, starts a transaction named "SampleTransaction", binds typed parameters
 * and runs one procedure, so no connection or command is shared between calls. Methods that return
 * DataSet commit and then fill the set through a SqlDataAdapter. Methods that return a string or
 * Int32 call ExecuteScalar before Commit. Failures are handled in several ways: some return an
 * "Error DB:" string, one returns -1, and the others let the exception reach the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Sql;
using System.Resources;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Applies a quantity of a child product to a parent composite product at the given
        /// locations and returns the procedure's scalar text. Success is not reported separately: a
        /// failure inside the try comes back as a string starting with "Error DB:", so the caller
        /// must check that prefix to tell errors from normal procedure output.
        /// </summary>
        public string ProcesoDetalleProductosCompuestosPV(Int32 id_cliente_ws, String codigo_producto_padre, String nom_localizacion_padre, 
                                                          String codigo_producto, String nom_localizacion, decimal cant,String Usuario, 
                                                          String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            // Uses connectionString, the same field used by most methods here. The two search
            // methods near the end use ReconnectionString instead.
            SqlConnection myConnection = new SqlConnection(connectionString);
            // Open and BeginTransaction run before the try block, so a connection or transaction
            // failure is thrown to the caller instead of being turned into an "Error DB:" string.
            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");

            try
            {
                // The command has to be enlisted in the transaction the connection already holds,
                // because SqlClient refuses to execute a command on a connection with a pending
                // local transaction unless the command is tied to it.
                myCommand.Transaction = myTransaction;

                myCommand.CommandType = CommandType.StoredProcedure;
                // With CommandType.StoredProcedure, CommandText is only the schema-qualified
                // procedure name, and the parameters are sent by name rather than concatenated
                // into SQL text.
                myCommand.CommandText = "localdb.PROCESO_DETALLE_PRODUCTOCOMPUESTO";
                myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                // No size is given, so SqlClient infers it from the string's length. A null
                // argument is stored as a null Value rather than DBNull.Value, and ADO.NET treats
                // that parameter as not supplied, so the procedure must declare a default or it
                // raises an error.
                myCommand.Parameters.Add("@codigo_producto_padre", SqlDbType.NVarChar);
                myCommand.Parameters["@codigo_producto_padre"].Value = codigo_producto_padre;
                myCommand.Parameters.Add("@nom_localizacion_padre", SqlDbType.NVarChar);
                myCommand.Parameters["@nom_localizacion_padre"].Value = nom_localizacion_padre;
                myCommand.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                myCommand.Parameters["@codigo_producto"].Value = codigo_producto;
                myCommand.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
                // No precision or scale is set, so they come from the decimal value passed. A cant
                // of 2.5m, for example, is sent with scale 1.
                myCommand.Parameters.Add("@cant", SqlDbType.Decimal);
                myCommand.Parameters["@cant"].Value = cant;
                myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                myCommand.Parameters["@Usuario"].Value = Usuario;
                myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // Output NVarChar parameters need an explicit size. This one can carry at most 250
                // characters back from the procedure.
                myCommand.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                myCommand.Parameters["@msg"].Direction = ParameterDirection.Output;

                // ExecuteScalar yields the first column of the first row the procedure selects.
                // Convert.ToString turns both a null (no rows) and DBNull into "", so an empty
                // result and a selected NULL look the same to the caller.
                String ret = Convert.ToString(myCommand.ExecuteScalar());
                // Commit runs only after ExecuteScalar returns. An exception from the procedure
                // skips it, and the work is left uncommitted.
                myTransaction.Commit();

                myConnection.Close();
                return ret;
            }
            catch (Exception ex)
            {
                // Closing a connection that still has a pending transaction makes SQL Server roll
                // it back, so failed work is discarded. ex.ToString() includes the exception type,
                // message and stack trace, which makes the returned text long.
                myConnection.Close();
                return "Error DB:" + ex.ToString();
            }

        }

        /// <summary>
        /// Runs the login procedure for a client and national ID and returns every result set the
        /// procedure produces. Each set becomes a table in the DataSet, named Table, Table1 and so
        /// on in order. Exceptions from Open, BeginTransaction or Fill are not caught and reach the
        /// caller.
        /// </summary>
        public DataSet ProcesoLoginPVFentabex(Int32 id_cliente_ws ,String cedula, String Password, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);
            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.PROCESO_lOGIN_FENTABEX";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@cedula", SqlDbType.NVarChar);
            myCommand.Parameters["@cedula"].Value = cedula;
            // The password is passed as an NVarChar parameter, sized from its value, and any
            // comparison is left to the procedure.
            myCommand.Parameters.Add("@Password", SqlDbType.NVarChar);
            myCommand.Parameters["@Password"].Value = Password;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            // The adapter reuses the already configured command as its SelectCommand.
            adapter = new SqlDataAdapter(myCommand);
            // Commit runs before Fill, so the transaction encloses no statement, and the
            // procedure's work runs after the commit rather than inside that transaction.
            myTransaction.Commit();

            // Fill sees an open connection and leaves it open, which is why Close is still called
            // explicitly afterwards.
            adapter.Fill(set);
            myConnection.Close();
           
            return set;
        }

        public DataSet SelectUsuariosConectados(Int32 id_cliente_ws, String usuariosBuscar, String usuario, String modoMostrar)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.SELECT_USUARIOS_CONECTADOS_CLIENTE_FENTABEX";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@usuario_buscar", SqlDbType.NVarChar);
            myCommand.Parameters["@usuario_buscar"].Value = usuariosBuscar;
            myCommand.Parameters.Add("@usuario", SqlDbType.NVarChar);
            myCommand.Parameters["@usuario"].Value = usuario;
            myCommand.Parameters.Add("@modo_mostrar", SqlDbType.NVarChar);
            myCommand.Parameters["@modo_mostrar"].Value = modoMostrar;

            adapter = new SqlDataAdapter(myCommand);
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        /// <summary>
        /// Takes no arguments and sends no parameters. It returns whatever access-control
        /// configuration rows the procedure selects, using the same open, commit, fill and close
        /// sequence as the other DataSet methods.
        /// </summary>
        public DataSet SelectConfigControlAccesoUsuarios()
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.SELECT_CONFIG_CONTROL_ACCESO_USUARIOS";

            adapter = new SqlDataAdapter(myCommand);
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        /// <summary>
        /// Records a user's interaction through the update procedure, yet returns a DataSet filled
        /// from any rows that procedure selects. An update that selects nothing produces a set with
        /// no tables.
        /// </summary>
        public DataSet ActualizarInteraccionUsuario(Int32 id_cliente_ws, String cedula, String idAcceso, String nombre_dispositivo, String tipo_dispositivo, Int32 plataforma, String direccion_ip, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.UPDATE_USUARIOS_CONECTADOS_CLIENTE_WS";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // Parameters.Add returns the new SqlParameter, so its Value is set in the same
            // statement. This is equivalent to the two-line form used for @id_cliente_ws above.
            // Note that idAcceso is bound to the parameter named @id.
            myCommand.Parameters.Add("@cedula", SqlDbType.NVarChar).Value = cedula;
            myCommand.Parameters.Add("@id", SqlDbType.NVarChar).Value = idAcceso;
            myCommand.Parameters.Add("@nombre_dispositivo", SqlDbType.NVarChar).Value = nombre_dispositivo;
            myCommand.Parameters.Add("@tipo_dispositivo", SqlDbType.NVarChar).Value = tipo_dispositivo;
            myCommand.Parameters.Add("@direccion_ip", SqlDbType.NVarChar).Value = direccion_ip;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            adapter = new SqlDataAdapter(myCommand);
            // As in the other DataSet methods, Commit precedes Fill, so the update runs outside
            // this transaction.
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        /// <summary>
        /// Deletes a temporary point-of-sale invoice identified by client, invoice id, branch,
        /// terminal and location, and returns any rows the procedure selects. Exceptions are not
        /// caught.
        /// </summary>
        public DataSet EliminarFacturaTemporalPV(Int32 id_cliente_ws,Int32 id_facturaPV, String sucursal, String nro_terminal, String nom_localizacion, String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.ELIMINAR_FACTURA_TEMPORAL";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
            myCommand.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            myCommand.Parameters["@sucursal"].Value = sucursal;
            myCommand.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            myCommand.Parameters["@nro_terminal"].Value = nro_terminal;
            // nom_localizacion is bound as fixed-length Char here, while the detail procedures
            // bind the same name as NVarChar. With no size given, the length comes from the value
            // passed.
            myCommand.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
            myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
            myCommand.Parameters["@Usuario"].Value = Usuario;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            adapter = new SqlDataAdapter(myCommand);
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        public DataSet EliminarFacturaTemporalCompra(Int32 id_cliente_ws, Int32 id_facturaPV, String sucursal, String nro_terminal, String nom_localizacion, String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.ELIMINAR_FACTURA_TEMPORAL_COMPRA";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
            myCommand.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            myCommand.Parameters["@sucursal"].Value = sucursal;
            myCommand.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            myCommand.Parameters["@nro_terminal"].Value = nro_terminal;
            myCommand.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
            myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
            myCommand.Parameters["@Usuario"].Value = Usuario;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            adapter = new SqlDataAdapter(myCommand);
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        /// <summary>
        /// Removes the given quantity of a product from an invoice line and returns the procedure's
        /// scalar text, which is "" if it returns no rows. Exceptions are not caught, so they
        /// propagate instead of becoming an "Error DB:" string.
        /// </summary>
        public string EliminarLineaFacturaPV(Int32 id_cliente_ws, Int32 id_facturaPV, String codigo_producto, String nom_localizacion, decimal cant, String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            // This procedure receives the quantity in @cant, so a partial removal is possible as
            // far as the interface is concerned. What happens when cant is zero or exceeds the
            // line is decided by the procedure.
            myCommand.CommandText = "localdb.ELIMINAR_LINEA_FACTURA";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
            myCommand.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
            myCommand.Parameters["@codigo_producto"].Value = codigo_producto;
            myCommand.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
            myCommand.Parameters.Add("@cant", SqlDbType.Decimal);
            myCommand.Parameters["@cant"].Value = cant;
            myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
            myCommand.Parameters["@Usuario"].Value = Usuario;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
            myCommand.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
            myCommand.Parameters["@msg"].Direction = ParameterDirection.Output;


            adapter = new SqlDataAdapter(myCommand);
            String ret;
            try
            {
                // Convert.ToString gives "" both when no rows are returned and when the first
                // value is DBNull.
                ret = Convert.ToString(myCommand.ExecuteScalar());
                myTransaction.Commit();
            }
            finally
            {
                // The finally block closes the connection on both success and failure. If
                // ExecuteScalar or Commit throws, the uncommitted transaction is rolled back on
                // close and the exception continues to the caller, so ret is never returned
                // unassigned.
                myConnection.Close();
            }
            return ret;

        }

        /// <summary>
        /// Purchase counterpart of EliminarLineaFacturaPV. It sends the same parameters to the
        /// purchase-line procedure and follows the same try/finally flow, so errors are thrown
        /// rather than returned as text.
        /// </summary>
        public string EliminarLineaFacturaCompras(Int32 id_cliente_ws, Int32 id_facturaPV, String codigo_producto, String nom_localizacion, decimal cant, String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.ELIMINAR_LINEA_FACTURA_COMPRA";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
            myCommand.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
            myCommand.Parameters["@codigo_producto"].Value = codigo_producto;
            myCommand.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
            myCommand.Parameters.Add("@cant", SqlDbType.Decimal);
            myCommand.Parameters["@cant"].Value = cant;
            myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
            myCommand.Parameters["@Usuario"].Value = Usuario;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
            myCommand.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
            myCommand.Parameters["@msg"].Direction = ParameterDirection.Output;


            adapter = new SqlDataAdapter(myCommand);
            String ret;
            try
            {
                // The result is the procedure's first selected value as text, or "" when there is
                // none.
                ret = Convert.ToString(myCommand.ExecuteScalar());
                myTransaction.Commit();
            }
            finally
            {
                myConnection.Close();
            }
            return ret;

        }

        /// <summary>
        /// Removes the link between an invoice and a salesperson. usuarioVenta names the
        /// salesperson whose link is removed, while Usuario is the user performing the call. Both
        /// are sent as separate parameters.
        /// </summary>
        public DataSet EliminarRelacionVentaVendedor(Int32 id_cliente_ws, Int32 id_facturaPV, String usuarioVenta, String nom_localizacion,String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.ELIMINAR_RELACION_VENTA_VENDEDOR";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
            myCommand.Parameters.Add("@usuarioVenta", SqlDbType.NVarChar);
            myCommand.Parameters["@usuarioVenta"].Value = usuarioVenta;
            myCommand.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
            myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
            myCommand.Parameters["@Usuario"].Value = Usuario;
            myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            adapter = new SqlDataAdapter(myCommand);
            // Commit happens before Fill, as in the other DataSet methods, so the delete procedure
            // runs after the commit.
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;

        }

        /// <summary>
        /// Searches point-of-sale invoices for a client by free text and returns the matching
        /// result sets. Exceptions propagate to the caller.
        /// </summary>
        public DataSet SelectFacturasPVFiltro(Int32 id_cliente_ws, String busqueda)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            // This method connects through ReconnectionString rather than connectionString, so it
            // reaches whatever server or database that field names.
            SqlConnection myConnection = new SqlConnection(ReconnectionString);
            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.SELECT_FACTURASPV_FILTRO";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // busqueda is bound as non-Unicode VarChar, so any characters outside the server's
            // code page are converted before the procedure sees them.
            myCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            myCommand.Parameters["@busqueda"].Value = busqueda;

            adapter = new SqlDataAdapter(myCommand);
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();
           
            return set;
        }

        /// <summary>
        /// Adds or updates a product on a purchase invoice with quantity, new purchase price, new
        /// discount and supplier code, and returns the procedure's scalar text. Any exception,
        /// including a failure to connect, comes back as a string starting with "Error DB:".
        /// </summary>
        public string ProcesoDetalleFacturasCompra(Int32 id_cliente_ws, Int32 id_facturaPV, String codigo_producto, 
                                                   String nom_localizacion, decimal cant, decimal PrecioCompraNew, decimal descuentonew, 
                                                   String cod_proveedor, String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                // Unlike ProcesoDetalleProductosCompuestosPV, Open and BeginTransaction are inside
                // the try here. A connection failure is therefore caught too, and Close on a
                // connection that never opened does nothing.
                myConnection.Open();
                myCommand.Connection = myConnection;
                SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
                myCommand.Transaction = myTransaction;

                myCommand.CommandType = CommandType.StoredProcedure;
                myCommand.CommandText = "localdb.PROCESO_DETALLE_FACTURA_COMPRA";
                myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                myCommand.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                myCommand.Parameters["@id_facturaPV"].Value = id_facturaPV;
                myCommand.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                myCommand.Parameters["@codigo_producto"].Value = codigo_producto;
                myCommand.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                myCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;
                myCommand.Parameters.Add("@cant", SqlDbType.Decimal);
                myCommand.Parameters["@cant"].Value = cant;
                // PrecioCompraNew and descuentonew take their precision and scale from the values
                // passed. A price of 12.50m, for example, is sent with scale 2.
                myCommand.Parameters.Add("@PrecioCompraNew", SqlDbType.Decimal);
                myCommand.Parameters["@PrecioCompraNew"].Value = PrecioCompraNew;
                myCommand.Parameters.Add("@descuentonew", SqlDbType.Decimal);
                myCommand.Parameters["@descuentonew"].Value = descuentonew;
                myCommand.Parameters.Add("@cod_proveedor", SqlDbType.VarChar);
                myCommand.Parameters["@cod_proveedor"].Value = cod_proveedor;
                myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                myCommand.Parameters["@Usuario"].Value = Usuario;
                myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                myCommand.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                myCommand.Parameters["@msg"].Direction = ParameterDirection.Output;

                // The first column of the first selected row is turned into text, and "" is
                // returned when there is no row or the value is DBNull.
                String ret = Convert.ToString(myCommand.ExecuteScalar());
                myTransaction.Commit();

                myConnection.Close();
                return ret;

            }
            catch (Exception ex)
            {
                // Closing without committing makes SQL Server roll back anything the procedure did
                // before failing.
                myConnection.Close();
                return "Error DB:" + ex.ToString();
            }

        }

        /// <summary>
        /// Records an inventory entry, exit or transfer between users and locations, and returns
        /// the procedure's first selected value as an Int32. There are three kinds of result: a
        /// number the procedure selects (for example 57 stays 57), 0 when it selects nothing,
        /// because Convert.ToInt32(null) is 0, and -1 on any exception.
        /// </summary>
        public Int32 ProcesoEntradaSalidaInventarioPV(Int32 id_cliente_ws, Int32 num_documento, String fecha, String tipo_movimiento, Int32 id_tipo_ajuste, 
                                                      String Usuario_acepta, String Usuario_origen, String Usuario_destino, String nom_localizacion_origen, 
                                                      String nom_localizacion_destino, Int32 num_documento_relacionado, String Observaciones, String Activo, 
                                                      String Usuario, String ZonaHoraria)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();
                myCommand.Connection = myConnection;
                SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
                myCommand.Transaction = myTransaction;

                myCommand.CommandType = CommandType.StoredProcedure;
                myCommand.CommandText = "localdb.PROCESO_ENTRADAS_SALIDAS_INVENTARIO";
                myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                myCommand.Parameters.Add("@num_documento", SqlDbType.Int);
                myCommand.Parameters["@num_documento"].Value = num_documento;
                // The fecha string is bound to the parameter named @fechas as NVarChar, so the
                // date is parsed, if at all, inside the procedure.
                myCommand.Parameters.Add("@fechas", SqlDbType.NVarChar);
                myCommand.Parameters["@fechas"].Value = fecha;
                myCommand.Parameters.Add("@tipo_movimiento", SqlDbType.NVarChar);
                myCommand.Parameters["@tipo_movimiento"].Value = tipo_movimiento;
                myCommand.Parameters.Add("@id_tipo_ajuste", SqlDbType.Int);
                myCommand.Parameters["@id_tipo_ajuste"].Value = id_tipo_ajuste;
                myCommand.Parameters.Add("@Usuario_acepta", SqlDbType.NVarChar);
                myCommand.Parameters["@Usuario_acepta"].Value = Usuario_acepta;
                myCommand.Parameters.Add("@Usuario_origen", SqlDbType.NVarChar);
                myCommand.Parameters["@Usuario_origen"].Value = Usuario_origen;
                myCommand.Parameters.Add("@Usuario_destino", SqlDbType.NVarChar);
                myCommand.Parameters["@Usuario_destino"].Value = Usuario_destino;
                myCommand.Parameters.Add("@nom_localizacion_origen", SqlDbType.NVarChar);
                myCommand.Parameters["@nom_localizacion_origen"].Value = nom_localizacion_origen;
                myCommand.Parameters.Add("@nom_localizacion_destino", SqlDbType.NVarChar);
                myCommand.Parameters["@nom_localizacion_destino"].Value = nom_localizacion_destino;
                myCommand.Parameters.Add("@num_documento_relacionado", SqlDbType.Int);
                myCommand.Parameters["@num_documento_relacionado"].Value = num_documento_relacionado;
                myCommand.Parameters.Add("@Observaciones", SqlDbType.NVarChar);
                myCommand.Parameters["@Observaciones"].Value = Observaciones;
                myCommand.Parameters.Add("@Activo", SqlDbType.NVarChar);
                myCommand.Parameters["@Activo"].Value = Activo;
                myCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                myCommand.Parameters["@Usuario"].Value = Usuario;
                myCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                myCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // An Int32 output parameter has a fixed size, so no length is needed. The method's
                // return value is taken from ExecuteScalar instead.
                myCommand.Parameters.Add("@id_asignado", SqlDbType.Int);
                myCommand.Parameters["@id_asignado"].Direction = ParameterDirection.Output;

                // Convert.ToInt32 throws if the scalar is text that is not a number, or a value
                // outside the Int32 range. That exception is caught below, and Commit is skipped.
                Int32 ret = Convert.ToInt32(myCommand.ExecuteScalar());
                myTransaction.Commit();

                myConnection.Close();
                return ret;

            }
            catch (Exception)
            {
                // The exception itself is discarded. A caller sees only -1 and cannot tell a
                // connection failure from a procedure error, and the pending transaction is rolled
                // back when the connection closes.
                myConnection.Close();
                return -1;
            }

        }

        /// <summary>
        /// Lists the inventory movements for a client through ReconnectionString, as
        /// SelectFacturasPVFiltro does. It returns each result set as a table in the DataSet, and
        /// exceptions propagate to the caller.
        /// </summary>
        public DataSet SelectEntradaSalidaInventarioPV(Int32 id_cliente_ws)
        {
            SqlCommand myCommand = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet set = new DataSet();
            SqlConnection myConnection = new SqlConnection(ReconnectionString);
            myConnection.Open();
            myCommand.Connection = myConnection;
            SqlTransaction myTransaction = myConnection.BeginTransaction("SampleTransaction");
            myCommand.Transaction = myTransaction;

            myCommand.CommandType = CommandType.StoredProcedure;
            myCommand.CommandText = "localdb.SELECT_ENTRADAS_SALIDAS_INVENTARIO";
            myCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            myCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            adapter = new SqlDataAdapter(myCommand);
            // Commit precedes Fill, so the read runs after the transaction has already ended.
            myTransaction.Commit();

            adapter.Fill(set);
            myConnection.Close();

            return set;
        }
    }
}
