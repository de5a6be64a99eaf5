/*
 * Runs stored procedures in the localdb schema, one per method, and returns what they produce as a
 * DataSet. Every method takes the same steps: it creates a new SqlConnection, opens it, starts a
 * local transaction and attaches it to a SqlCommand, adds named and typed parameters, and fills a
 * new DataSet through a SqlDataAdapter built on that command. The read methods cover credit notes
 * received by mail, debit note totals, invoice payment history, stock entry and exit orders, and
 * price changes. The last three methods record or reverse a payment on a customer or supplier
 * invoice. Calls share only the connectionString and ReconnectionString fields, because each call
 * opens its own connection, so no call order is required between methods.
 */
using System;
using System.Data;
using System.Data.SqlClient;



namespace AccesoLocalDB
{
    public partial class AccesoDB
    {


        #region Select

        /// <summary>
        /// Lists the emailed credit notes for one client and location, returning whatever result
        /// sets the stored procedure produces as tables of the data set.
        /// </summary>
        public DataSet SelectNCTempRecepcionCorreo(Int32 id_cliente_ws,String localizacion)
        {
            // Each call builds its own command, adapter and data set, so parameters and results
            // never carry over from one call to the next, and two threads calling at once touch
            // different objects.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            // This method connects with ReconnectionString, not connectionString, so it can reach
            // a different database from the totals and payment methods.
            SqlConnection connection = new SqlConnection(ReconnectionString);
            // Open has to come before BeginTransaction, which works only on an open connection.
            // Because the connection is already open when Fill runs, Fill leaves it open, so the
            // explicit Close further down is what releases it.
            connection.Open();
            command.Connection = connection;

            // The string is the name given to the server-side transaction. Each method uses the
            // same name, but each transaction runs on its own new connection, so the repeated name
            // does not make calls collide.
            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            // SqlClient refuses to run a command on a connection that has a pending local
            // transaction unless the command's Transaction property points to that transaction.
            // This assignment has to stay as long as BeginTransaction does.
            command.Transaction = transaction;

            // With StoredProcedure, CommandText holds only the schema-qualified procedure name.
            // Parameters bind by name, not position, so each name added below must match the
            // procedure's declaration exactly.
            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_NOTAS_CREDITO_TEMP_RECEPCION_CORREO";
            // An Int32 argument maps straight onto SqlDbType.Int, so any id_cliente_ws value is
            // sent without conversion or range check on this side.
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The location is sent as NVarChar with no declared size, so the size is taken from
            // the string passed in. A null string leaves the value unset, and the procedure then
            // needs a default for it.
            command.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            command.Parameters["@nom_localizacion"].Value = localizacion;

            // The adapter uses this command as its SelectCommand. Fill names the tables it adds
            // Table, Table1 and so on, so callers reach them by position or by those default
            // names.
            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            // Fill adds one table per result set. An empty result still returns a data set rather
            // than null.
            adapter.Fill(_dataSet);
            // Close hands the connection back to the pool when pooling is enabled, which is the
            // SqlClient default unless the connection string turns it off.
            connection.Close();
            // The DataSet is disconnected, so the caller can read and keep it after the connection
            // is closed. If the procedure returns no result set, Tables is empty and reading
            // Tables[0] would throw.
            return _dataSet;


        }


        /// <summary>
        /// Asks the procedure to compute debit note totals for one document. It uses
        /// connectionString, unlike the credit note listings.
        /// </summary>
        public DataSet SelectNDTemporalTotales(Int32 id_cliente_ws,String UsuarioUbicacion, Int32 id_documento, Int32 id_factura)
        {
            // Sends four values to PROCESO_CALCULO_TOTALES_ND_TEMP_RECEPCION_CORREO: the client, a
            // user location as text, a document id and an invoice id. The procedure's result sets
            // become the returned tables.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            // connectionString is the same connection string used by the payment history and
            // payment processing methods below.
            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.PROCESO_CALCULO_TOTALES_ND_TEMP_RECEPCION_CORREO";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // UsuarioUbicacion is NVarChar with no size, so the size follows the value. A
            // 12-character location, for example, is sent as nvarchar(12).
            command.Parameters.Add("@UsuarioUbicacion", SqlDbType.NVarChar);
            command.Parameters["@UsuarioUbicacion"].Value = UsuarioUbicacion;
            // id_documento and id_factura are both Int32. Swapping them at the call site still
            // compiles but sends each value under the other parameter name.
            command.Parameters.Add("@id_documento", SqlDbType.Int);
            command.Parameters["@id_documento"].Value = id_documento;
            command.Parameters.Add("@id_factura", SqlDbType.Int);
            command.Parameters["@id_factura"].Value = id_factura;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }


        // Devuelve el Historico De Pagos por Numero Factura
        public DataSet SelectHistoricosPagos(Int32 id_cliente_ws, Int32 num_documento)
        {
            // Reads the payments recorded against one invoice through connectionString, the
            // connection string the three payment methods also use.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            // Like the totals method, this opens connectionString rather than ReconnectionString.
            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_VER_HISTORIA_FACTURA";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The num_documento argument goes out as @id_facturaPV, the same parameter name the
            // payment procedures use for the invoice. Only the procedure-side name matters for
            // binding.
            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            command.Parameters["@id_facturaPV"].Value = num_documento;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }


        /// <summary>
        /// Same listing as SelectNCTempRecepcionCorreo with extra filters. Every filter goes as
        /// text, and the procedure decides how the date strings are parsed and how an empty filter
        /// is treated.
        /// </summary>
        public DataSet SelectNCTempRecepcionCorreoFiltro(Int32 id_cliente_ws, String localizacion
             ,String fecha_inicio,String fecha_fin,String nro_documento,String clave)
        {
            // Calls the _FILTRO procedure on ReconnectionString with the client and location of
            // SelectNCTempRecepcionCorreo plus four text filters.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            // ReconnectionString, as in the unfiltered listing, so both listings query through the
            // same connection string.
            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_NOTAS_CREDITO_TEMP_RECEPCION_CORREO_FILTRO";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            command.Parameters["@nom_localizacion"].Value = localizacion;
            // Dates travel as NVarChar, not date types, so their format must match what the
            // procedure converts on the server.
            command.Parameters.Add("@Fecha_ini", SqlDbType.NVarChar);
            command.Parameters["@Fecha_ini"].Value = fecha_inicio;
            command.Parameters.Add("@Fecha_fin", SqlDbType.NVarChar);
            command.Parameters["@Fecha_fin"].Value = fecha_fin;
            // The document number and key are strings, not Int, so a value such as 00012 reaches
            // the procedure with its leading zeros.
            command.Parameters.Add("@nro_documento", SqlDbType.NVarChar);
            command.Parameters["@nro_documento"].Value = nro_documento;
            command.Parameters.Add("@clave_documento", SqlDbType.NVarChar);
            command.Parameters["@clave_documento"].Value = clave;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }

        // Devuelve el Historico De Pagos por Numero Factura Proveedores
        public DataSet SelectHistoricosPagosProveedores(Int32 id_cliente_ws, Int32 num_documento)
        {
            // Only CommandText differs from SelectHistoricosPagos. The client and the invoice
            // number are passed the same way.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_VER_HISTORIA_FACTURA_PROVEEDORES";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            // As in the customer history, num_documento is sent under the name @id_facturaPV.
            command.Parameters["@id_facturaPV"].Value = num_documento;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }

        // Devuelve todas las Ordenes de Entradas y Salidas con Filtro
        public DataSet SelectOrdenesESFiltro(Int32 id_cliente_ws, string Fecha_ini,string Fecha_fin,string TipoMovimiento)
        {
            // Calls SELECT_ENTRADAS_SALIDAS_INVENTARIO_FILTRO on ReconnectionString with a date
            // range and a movement type, all sent as text.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_ENTRADAS_SALIDAS_INVENTARIO_FILTRO";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The dates go as VarChar here, not the NVarChar used by the credit note filter.
            // Characters outside the server code page may not survive, and the size follows the
            // value, for example 10 for a 10-character date string.
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;
            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;
            // TipoMovimiento is passed through unchanged. The procedure, not this code, decides
            // which movements each value selects.
            command.Parameters.Add("@TipoMovimiento", SqlDbType.VarChar);
            command.Parameters["@TipoMovimiento"].Value = TipoMovimiento;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }



        /// <summary>
        /// Narrows the stock entries and exits to a product code given as text in FiltroCodiPro.
        /// </summary>
        public DataSet SelectOrdenesESFiltroProducto(Int32 id_cliente_ws, string Fecha_ini, string Fecha_fin, string TipoMovimiento,String FiltroCodiPro)
        {
            // Takes the four parameters of SelectOrdenesESFiltro plus FiltroCodiPro but calls a
            // different procedure, SELECT_PRODUC_X_ORDENES_ES. The rows therefore come from that
            // procedure's query, not from the filter procedure with one more condition.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_PRODUC_X_ORDENES_ES";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;
            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;
            command.Parameters.Add("@TipoMovimiento", SqlDbType.VarChar);
            command.Parameters["@TipoMovimiento"].Value = TipoMovimiento;
            // FiltroCodiPro is VarChar sized by its value. Whether an empty or partial code
            // matches several products is up to the procedure.
            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }

        /// <summary>
        /// Price change history for a product over a date range. The dates are passed as strings,
        /// as in the other filters.
        /// </summary>
        public DataSet SelectHistoricoPreciosProducto(Int32 id_cliente_ws, string Fecha_ini, string Fecha_fin, String FiltroCodiPro)
        {
            // Takes the date range and product filter of the product ES method without
            // TipoMovimiento, and calls SELECT_HISTORICO_CAMBIOS_PRECIOS on ReconnectionString.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_CAMBIOS_PRECIOS";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;
            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;
            // The product filter goes as VarChar, the same type as in the ES product method, so
            // the same code string can be passed to both.
            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }



        /// <summary>
        /// The Up and Down variants take the same parameters and differ only in the procedure
        /// called.
        /// </summary>
        public DataSet SelectCambioPreciosUp(Int32 id_cliente_ws, string Fecha_ini, string Fecha_fin, String FiltroCodiPro)
        {
            // Takes the same parameter names and types as SelectHistoricoPreciosProducto, so a
            // caller can switch between full history, increases and decreases by choosing the
            // method alone.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_CAMBIOS_PRECIOS_UP";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;
            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;
            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }


        /// <summary>
        /// Matches SelectCambioPreciosUp step for step and calls SELECT_CAMBIOS_PRECIOS_DOWN.
        /// Keeping the parameter lists of the two alike lets callers treat them the same way.
        /// </summary>
        public DataSet SelectCambioPreciosDown(Int32 id_cliente_ws, string Fecha_ini, string Fecha_fin,String FiltroCodiPro)
        {
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_CAMBIOS_PRECIOS_DOWN";
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;
            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;
            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }



        // Devuelve todas las Ordenes de Entradas y Salidas de Inicio (Productos)
        public DataSet SelectOrdenesESIniProducto(Int32 id_cliente_ws)
        {
            // Takes only the client id, with no dates, movement type or product code. The returned
            // rows are limited only by what SELECT_PRODUC_X_TODAS_ORDENES_ES_PRODUCTO selects for
            // that client.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(ReconnectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_PRODUC_X_TODAS_ORDENES_ES_PRODUCTO";
            // This is the only parameter, so the procedure sees nothing else with which to narrow
            // the result.
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter adapter = new SqlDataAdapter(command);
            transaction.Commit();
            adapter.Fill(_dataSet);
            connection.Close();
            return _dataSet;


        }
        #endregion

        #region Proceso Pagos Fcturas para Clientes y Proveedores

        /// <summary>
        /// Records a payment on a customer invoice. The procedure runs on connectionString and
        /// returns its results as a data set.
        /// </summary>
        public DataSet ProcesoPagoFacturaCliente(Int32 id_cliente_ws, Int32 id_facturaPV, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal
               , string nom_localizacion, string nom_formaPago, string cliente, string id_condicion_venta, Int32 plazo_credito, string id_moneda, Decimal tipo_cambio
               , Decimal total_comprobante, Decimal total_pendiente, Decimal total_ultimo_abonado, string observaciones, String ZonaHoraria, String Usuario)
        {
            // Records a payment through connectionString. Unlike the Select methods, the
            // transaction here stays open until Fill has finished running the procedure.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.PROCESO_PAGOS_FACTURA_CLIENTES";

            // Each of the nineteen method arguments becomes exactly one named parameter. If the
            // procedure declares a parameter without a default and it is not added here, the call
            // fails on the server.
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            command.Parameters["@id_facturaPV"].Value = id_facturaPV;

            // Several codes go as Char with no declared size. The size comes from the value
            // passed, so each code must already have the length the procedure expects.
            command.Parameters.Add("@id_tipo_identificacion", SqlDbType.Char);
            command.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            command.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            command.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            command.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            command.Parameters["@sucursal"].Value = sucursal;

            command.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            command.Parameters["@nro_terminal"].Value = nro_terminal;

            // nom_localizacion is Char here, while the credit note listings send a location as
            // NVarChar. The same location text is therefore typed differently depending on the
            // method.
            command.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            command.Parameters["@nom_localizacion"].Value = nom_localizacion;

            command.Parameters.Add("@nom_formaPago", SqlDbType.Char);
            command.Parameters["@nom_formaPago"].Value = nom_formaPago;

            command.Parameters.Add("@cliente", SqlDbType.NVarChar);
            command.Parameters["@cliente"].Value = cliente;

            command.Parameters.Add("@id_condicion_venta", SqlDbType.Char);
            command.Parameters["@id_condicion_venta"].Value = id_condicion_venta;

            // plazo_credito is an Int32 sent as SmallInt, so it has to fit between -32768 and
            // 32767 or the value cannot be converted when the command runs.
            command.Parameters.Add("@plazo_credito", SqlDbType.SmallInt);
            command.Parameters["@plazo_credito"].Value = plazo_credito;

            command.Parameters.Add("@id_moneda", SqlDbType.Char);
            command.Parameters["@id_moneda"].Value = id_moneda;

            // Decimal parameters have no precision or scale set here, so those come from the
            // values passed and the procedure's own declaration.
            command.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
            command.Parameters["@tipo_cambio"].Value = tipo_cambio;

            command.Parameters.Add("@total_comprobante", SqlDbType.Decimal);
            command.Parameters["@total_comprobante"].Value = total_comprobante;

            command.Parameters.Add("@total_pendiente", SqlDbType.Decimal);
            command.Parameters["@total_pendiente"].Value = total_pendiente;

            // total_ultimo_abonado carries the amount of this payment. The procedure receives
            // total_pendiente as given and does not have it recomputed here.
            command.Parameters.Add("@total_ultimo_abonado", SqlDbType.Decimal);
            command.Parameters["@total_ultimo_abonado"].Value = total_ultimo_abonado;

            // observaciones is NVarChar sized by its value. A null string leaves the parameter
            // without a value, so the procedure's default applies, or the call fails if it has
            // none.
            command.Parameters.Add("@observaciones", SqlDbType.NVarChar);
            command.Parameters["@observaciones"].Value = observaciones;

            // Usuario and ZonaHoraria are added in this order, which is the reverse of the
            // method's argument order. Parameters are bound by name, so the order does not matter.
            command.Parameters.Add("@Usuario", SqlDbType.VarChar);
            command.Parameters["@Usuario"].Value = Usuario;

            command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            command.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


            // Fill comes first and Commit second, inside try. If the procedure raises an error,
            // Fill throws and Commit is skipped. Closing the connection in finally then rolls back
            // the pending transaction before the exception reaches the caller.
            SqlDataAdapter adapter = new SqlDataAdapter(command);
            try
            {
                adapter.Fill(_dataSet);
                // A data set is returned only when both Fill and Commit succeed. An exception from
                // either skips the return and propagates to the caller.
                transaction.Commit();
            }
            finally
            {
                // Close runs on success and on failure alike. After a commit it only releases the
                // connection; with the transaction still pending it undoes the procedure's work.
                connection.Close();
            }
            // On return, the procedure's writes are committed and its result sets are in the
            // tables of the data set.
            return _dataSet;


        }

        /// <summary>
        /// Reverses one earlier payment, named by id_pago, on a customer invoice. The other
        /// arguments mirror ProcesoPagoFacturaCliente.
        /// </summary>
        public DataSet ProcesoReversarPagoFacturaCliente(Int32 id_cliente_ws, Int32 id_facturaPV,Int32 id_pago, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal
              , string nom_localizacion, string nom_formaPago, string cliente, string id_condicion_venta, Int32 plazo_credito, string id_moneda, Decimal tipo_cambio
              , Decimal total_comprobante, Decimal total_pendiente, Decimal total_pago_reversar, string observaciones,String ZonaHoraria,String Usuario)
        {
            // Same steps as ProcesoPagoFacturaCliente but calls
            // PROCESO_REVERSAR_PAGOS_FACTURA_CLIENTES with twenty parameters: the payment set plus
            // @id_pago, with @total_pago_reversar in place of @total_ultimo_abonado.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.PROCESO_REVERSAR_PAGOS_FACTURA_CLIENTES";

            // The client and invoice ids use the same names and types as in the payment method, so
            // the values from a payment can be passed back unchanged to reverse it.
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            command.Parameters["@id_facturaPV"].Value = id_facturaPV;

            // id_pago picks the payment to reverse. It should come from the history returned by
            // SelectHistoricosPagos for the same invoice.
            command.Parameters.Add("@id_pago", SqlDbType.Int);
            command.Parameters["@id_pago"].Value = id_pago;

            command.Parameters.Add("@id_tipo_identificacion", SqlDbType.Char);
            command.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            command.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            command.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            command.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            command.Parameters["@sucursal"].Value = sucursal;

            command.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            command.Parameters["@nro_terminal"].Value = nro_terminal;

            command.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            command.Parameters["@nom_localizacion"].Value = nom_localizacion;

            command.Parameters.Add("@nom_formaPago", SqlDbType.Char);
            command.Parameters["@nom_formaPago"].Value = nom_formaPago;

            command.Parameters.Add("@cliente", SqlDbType.NVarChar);
            command.Parameters["@cliente"].Value = cliente;

            command.Parameters.Add("@id_condicion_venta", SqlDbType.Char);
            command.Parameters["@id_condicion_venta"].Value = id_condicion_venta;

            // plazo_credito goes as SmallInt, as in the payment method. A value of 30 converts,
            // but 40000 does not fit; the error is raised from Fill, so Commit is skipped and
            // nothing is saved.
            command.Parameters.Add("@plazo_credito", SqlDbType.SmallInt);
            command.Parameters["@plazo_credito"].Value = plazo_credito;

            command.Parameters.Add("@id_moneda", SqlDbType.Char);
            command.Parameters["@id_moneda"].Value = id_moneda;

            command.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
            command.Parameters["@tipo_cambio"].Value = tipo_cambio;

            command.Parameters.Add("@total_comprobante", SqlDbType.Decimal);
            command.Parameters["@total_comprobante"].Value = total_comprobante;

            command.Parameters.Add("@total_pendiente", SqlDbType.Decimal);
            command.Parameters["@total_pendiente"].Value = total_pendiente;

            // total_pago_reversar takes the place of total_ultimo_abonado, and should equal the
            // amount of the payment being reversed.
            command.Parameters.Add("@total_pago_reversar", SqlDbType.Decimal);
            command.Parameters["@total_pago_reversar"].Value = total_pago_reversar;

            command.Parameters.Add("@observaciones", SqlDbType.NVarChar);
            command.Parameters["@observaciones"].Value = observaciones;

            command.Parameters.Add("@Usuario", SqlDbType.VarChar);
            command.Parameters["@Usuario"].Value = Usuario;

            command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            command.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


            // The same Fill-then-Commit order inside try/finally as in the payment method, so a
            // failed reversal leaves no partial change once the connection closes.
            SqlDataAdapter adapter = new SqlDataAdapter(command);
            try
            {
                adapter.Fill(_dataSet);
                // Commit is reached only when the procedure has run and all its result sets have
                // been read.
                transaction.Commit();
            }
            finally
            {
                connection.Close();
            }
            // Reached only after a successful commit. On any error the caller gets the exception
            // instead of a data set.
            return _dataSet;


        }


        /// <summary>
        /// Supplier version of ProcesoPagoFacturaCliente. It keeps the customer parameter names
        /// (identificacion_cliente, cliente) for supplier data, and the procedure binds them by
        /// those names.
        /// </summary>
        public DataSet ProcesoPagoFacturaProveedores(Int32 id_cliente_ws, Int32 id_facturaPV, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal
               , string nom_localizacion, string nom_formaPago, string cliente, string id_condicion_venta, Int32 plazo_credito, string id_moneda, Decimal tipo_cambio
               , Decimal total_comprobante, Decimal total_pendiente, Decimal total_ultimo_abonado, string observaciones, String ZonaHoraria, String Usuario)
        {
            // Differs from ProcesoPagoFacturaCliente only in CommandText,
            // PROCESO_PAGOS_FACTURA_PROVEEDORES. The nineteen parameters, their types and the
            // Fill-then-Commit order are the same.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet _dataSet = new DataSet();

            SqlConnection connection = new SqlConnection(connectionString);
            connection.Open();
            command.Connection = connection;

            SqlTransaction transaction = connection.BeginTransaction("SampleTransaction");
            command.Transaction = transaction;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.PROCESO_PAGOS_FACTURA_PROVEEDORES";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            command.Parameters["@id_facturaPV"].Value = id_facturaPV;

            command.Parameters.Add("@id_tipo_identificacion", SqlDbType.Char);
            command.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            command.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            command.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            command.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            command.Parameters["@sucursal"].Value = sucursal;

            command.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            command.Parameters["@nro_terminal"].Value = nro_terminal;

            command.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            command.Parameters["@nom_localizacion"].Value = nom_localizacion;

            command.Parameters.Add("@nom_formaPago", SqlDbType.Char);
            command.Parameters["@nom_formaPago"].Value = nom_formaPago;

            command.Parameters.Add("@cliente", SqlDbType.NVarChar);
            command.Parameters["@cliente"].Value = cliente;

            command.Parameters.Add("@id_condicion_venta", SqlDbType.Char);
            command.Parameters["@id_condicion_venta"].Value = id_condicion_venta;

            // The same SmallInt range applies as for customers: plazo_credito must stay within
            // -32768 to 32767.
            command.Parameters.Add("@plazo_credito", SqlDbType.SmallInt);
            command.Parameters["@plazo_credito"].Value = plazo_credito;

            command.Parameters.Add("@id_moneda", SqlDbType.Char);
            command.Parameters["@id_moneda"].Value = id_moneda;

            command.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
            command.Parameters["@tipo_cambio"].Value = tipo_cambio;

            command.Parameters.Add("@total_comprobante", SqlDbType.Decimal);
            command.Parameters["@total_comprobante"].Value = total_comprobante;

            command.Parameters.Add("@total_pendiente", SqlDbType.Decimal);
            command.Parameters["@total_pendiente"].Value = total_pendiente;

            command.Parameters.Add("@total_ultimo_abonado", SqlDbType.Decimal);
            command.Parameters["@total_ultimo_abonado"].Value = total_ultimo_abonado;

            command.Parameters.Add("@observaciones", SqlDbType.NVarChar);
            command.Parameters["@observaciones"].Value = observaciones;

            command.Parameters.Add("@Usuario", SqlDbType.VarChar);
            command.Parameters["@Usuario"].Value = Usuario;

            command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            command.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


            // As in the customer methods, Fill runs the procedure before Commit. An error from
            // Fill skips Commit, and the Close in finally rolls the transaction back.
            SqlDataAdapter adapter = new SqlDataAdapter(command);
            try
            {
                adapter.Fill(_dataSet);
                transaction.Commit();
            }
            finally
            {
                connection.Close();
            }
            // Returned only after the commit has succeeded, with one table for each result set the
            // supplier procedure produced.
            return _dataSet;


        }



        #endregion
    }







}
