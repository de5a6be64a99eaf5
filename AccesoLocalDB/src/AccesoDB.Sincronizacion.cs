/*
 * Reads and writes the local point-of-sale SQL Server database during synchronization, using three
 * patterns. VerificarNumeroDeMesas runs a plain COUNT query. The ProcesoRelacionVentaVendedor and
 * Update* methods run a localdb stored procedure inside a local transaction and return a status
 * string instead of throwing. The Select*, Eliminar* and Actualizar* methods wrap a stored
 * procedure in a SqlDataAdapter and return the filled DataSet, letting exceptions escape. The
 * Sincronizar* methods bulk copy a caller-built DataTable into one localdb table. Every method
 * opens its own connection from the connectionString or ReconnectionString field, so calls share
 * no state and need no fixed order here.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Verifica el numero de mesas con el que cuenta el cliente
        /// </summary>
        /// <param name="id_cliente_ws">Codico que identifica al cliente</param>
        /// <param name="nom_localizacion">Nombre de la terminal bajo uso</param>
        /// <param name="maximo_permitido">Numero maximo de mesas permitidas</param>
        /// <returns>Regresa un string en blanco con el que se procede con el gravado de la venta o un mensaje de error que debe ser presentado al usuario.</returns>
        public string VerificarNumeroDeMesas(int id_cliente_ws, string nom_localizacion, int maximo_permitido)
        {
            // A fresh connection is built from connectionString for each check, and the using
            // block disposes it even after the Close in the finally block below, so closing twice
            // does no harm.
            using (SqlConnection conn = new SqlConnection(connectionString))
            {
                // The query counts every MESAS row for this client and terminal name. COUNT(*)
                // always returns exactly one row, so when nothing matches, ExecuteScalar returns 0
                // rather than null.
                SqlCommand cmd = new SqlCommand(
                    @"SELECT COUNT(*) 
                                        FROM dbo.MESAS 
                                        WHERE id_cliente_ws=@id_cliente_ws
	                                    AND nom_localizacion=@nom_localizacion;",
                     conn);
                // Values go in as typed parameters rather than being spliced into the SQL text.
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                // Because no size is given for VarChar, SqlClient infers the parameter size from
                // the length of the string value.
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

                try
                {
                    conn.Open();
                    // ExecuteScalar returns the count boxed as an object, and Convert.ToInt32
                    // unboxes it for the comparison.
                    int existe_mesa = Convert.ToInt32(cmd.ExecuteScalar());

                    // The test is strictly greater-than. With maximo_permitido 5, a count of 5
                    // passes and returns "", while a count of 6 returns the message. So a count
                    // equal to the limit is allowed.
                    if (existe_mesa > maximo_permitido)
                    {
                        // The message embeds the limit itself, not the current count. With a limit
                        // of 5 the text ends in "es: 5".
                        return String.Format("El máximo de mesas permitidos es: {0}", maximo_permitido);
                    }
                    else
                    {
                        // An empty string tells the caller to go ahead and save the sale. Any
                        // other value is text to show the user.
                        return "";
                    }
                }
                catch (Exception)
                {
                    // The bare throw rethrows with the original stack trace intact. Connection or
                    // SQL errors reach the caller as exceptions, unlike the status-string methods
                    // below.
                    throw;
                }
                finally
                {
                    // The finally block also runs after either return statement above, so the
                    // connection is closed on every path.
                    conn.Close();
                    cmd.Dispose();
                }
            }
        }//Fin VerificarNumeroDeMesas

        /// <summary>
        /// Runs localdb.PROCESO_RELACION_VENTA_VENDEDOR in its own transaction. The result is
        /// "Transacción Exitosa DB" on success, or "Error DB:" followed by the exception text on
        /// any failure. Callers must inspect the returned string, because no exception leaves this
        /// method.
        /// </summary>
        public string ProcesoRelacionVentaVendedor(int id_cliente_ws, int id_facturaPV, string usuarioVenta, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);
            // The try block covers everything from Open through Commit, so a failure at any step
            // ends in the catch block.
            try
            {
                conn.Open();
                cmd.Connection = conn;

                // The string passed to BeginTransaction only names the SQL Server transaction.
                // Every method in this class reuses the same name.
                SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
                // SqlClient refuses to execute a command on a connection with a pending local
                // transaction unless the command's Transaction property points at that
                // transaction.
                cmd.Transaction = myTrans;
                // With CommandType set to StoredProcedure, CommandText is taken as a procedure
                // name, and the parameters below bind by name. Each name must match a parameter
                // the procedure declares.
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_RELACION_VENTA_VENDEDOR";
                // The two-step Add-then-assign form has the same effect as the chained
                // Add(...).Value form used on other lines.
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int).Value = id_facturaPV;
                cmd.Parameters.Add("@usuarioVenta", SqlDbType.VarChar).Value = usuarioVenta;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // Any rows the procedure returns are discarded. If the procedure raises an error,
                // control jumps to the catch block before Commit is reached.
                cmd.ExecuteNonQuery();
                // The procedure's changes become permanent only here, after ExecuteNonQuery has
                // succeeded.
                myTrans.Commit();
                conn.Close();
                // Callers that compare results should match this exact text. All the Update*
                // methods return it too.
                return "Transacción Exitosa DB";
            }
            catch (Exception exd)
            {
                // SqlConnection.Close rolls back any pending transaction. A failure before Commit
                // therefore leaves none of this call's changes in place.
                conn.Close();
                // Exception.ToString includes the exception type, the message and the stack trace,
                // so the returned text can be long.
                return "Error DB:" + exd.ToString();
            }
        }

        //-----SELECT PARA OBTENER CUENTAS POR COBRAR
        public DataSet SelectCuentasFormasdePago(int id_cliente_ws)
        {

            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This method uses ReconnectionString, not connectionString. Nothing here is wrapped
            // in try, so a failure in Open or Fill propagates to the caller.
            conn.Open();
            cmd.Connection = conn;
            // The transaction is begun and the command enlisted in the same way as in the
            // status-string methods.
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CUENTAS_FORMAS_DE_PAGO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The adapter built here wraps the configured command as its SelectCommand and
            // replaces the adapter created earlier.
            adp = new SqlDataAdapter(cmd);
            // Commit comes before Fill, so the stored procedure runs only when Fill executes the
            // command on the next line.
            myTrans.Commit();
            // Fill leaves an already-open connection open. It adds one DataTable per result set,
            // named Table, Table1 and so on. If the procedure returns no result set, the DataSet
            // has no tables.
            adp.Fill(ds);
            // The connection must be closed explicitly here, because Fill found it open and does
            // not close it.
            conn.Close();
            return ds;
        }

        /// <summary>
        /// Updates a billing customer's phone number through the same transaction-and-status-string
        /// pattern as ProcesoRelacionVentaVendedor. The customer is identified by client id,
        /// identification type and identification number together.
        /// </summary>
        public string UpdateTelefonoClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, int id_tipo_telefono, int id_pais_telefono, long telefono, string usuario, string zona_horaria)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);
            try
            {
                conn.Open();
                cmd.Connection = conn;

                SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = myTrans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.UPDATE_FACTURACION_CLIENTES_TELEFONO";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                // The identification fields are sent as NVarChar, the Unicode string type, here
                // and in the other customer methods.
                cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.NVarChar).Value = id_tipo_identificacion;
                cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar).Value = identificacion_cliente;
                cmd.Parameters.Add("@id_tipo_telefono", SqlDbType.Int).Value = id_tipo_telefono;
                cmd.Parameters.Add("@id_pais_telefono", SqlDbType.Int).Value = id_pais_telefono;
                // A long maps to BigInt, so the whole 64-bit range of telefono passes through
                // without narrowing.
                cmd.Parameters.Add("@telefono", SqlDbType.BigInt).Value = telefono;
                // Usuario is NVarChar in this method. ProcesoRelacionVentaVendedor and
                // UpdateCorreoClienteFacturacion send it as VarChar.
                cmd.Parameters.Add("@Usuario", SqlDbType.NVarChar);
                cmd.Parameters["@Usuario"].Value = usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = zona_horaria;
                // A procedure error skips Commit and lands in the catch block, where the open
                // transaction is rolled back on Close.
                cmd.ExecuteNonQuery();
                myTrans.Commit();
                conn.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception exd)
            {
                // This returns the same "Error DB:" prefix as the sibling methods, followed by the
                // full exception text.
                conn.Close();
                return "Error DB:" + exd.ToString();
            }
        }
        /// <summary>
        /// Updates the address of the same customer key (client id, identification type and
        /// number). The location ids and sennas are all passed as strings.
        /// </summary>
        public string UpdateDireccionClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, string id_provincia, string id_canton, string id_distrito, string id_barrio, string sennas, string usuario, string zona_horaria)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);
            try
            {
                conn.Open();
                cmd.Connection = conn;
                SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = myTrans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.UPDATE_FACTURACION_CLIENTES_DIRECCION";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.NVarChar).Value = id_tipo_identificacion;
                cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar).Value = identificacion_cliente;
                // The provincia, canton, distrito and barrio ids are sent as VarChar text, not as
                // integers.
                cmd.Parameters.Add("@id_provincia", SqlDbType.VarChar).Value = id_provincia;
                cmd.Parameters.Add("@id_canton", SqlDbType.VarChar).Value = id_canton;
                cmd.Parameters.Add("@id_distrito", SqlDbType.VarChar).Value = id_distrito;
                cmd.Parameters.Add("@id_barrio", SqlDbType.VarChar).Value = id_barrio;
                // sennas is free text. Its VarChar size is inferred from the value, so no length
                // limit is applied on this side.
                cmd.Parameters.Add("@sennas", SqlDbType.VarChar).Value = sennas;
                cmd.Parameters.Add("@Usuario", SqlDbType.NVarChar);
                cmd.Parameters["@Usuario"].Value = usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = zona_horaria;
                // The four location ids and sennas travel in one call, so the procedure receives
                // the whole address in a single transaction.
                cmd.ExecuteNonQuery();
                myTrans.Commit();
                conn.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception exd)
            {
                // Closing here rolls back the uncommitted transaction before the error text is
                // returned.
                conn.Close();
                return "Error DB:" + exd.ToString();
            }
        }
        /// <summary>
        /// Updates the customer's email through the same status-string pattern. The customer is
        /// located by client id, identification type and identification number.
        /// </summary>
        public string UpdateCorreoClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, string correo, string usuario, string zona_horaria)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);
            try
            {
                conn.Open();
                cmd.Connection = conn;

                SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = myTrans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.UPDATE_FACTURACION_CLIENTES_CORREO";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.NVarChar).Value = id_tipo_identificacion;
                cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar).Value = identificacion_cliente;
                // correo is sent as VarChar while the identification fields are NVarChar.
                cmd.Parameters.Add("@correo", SqlDbType.VarChar).Value = correo;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = zona_horaria;
                cmd.ExecuteNonQuery();
                myTrans.Commit();
                conn.Close();

                // Success returns the same literal as the other update methods, so one comparison
                // covers them all.
                return "Transacción Exitosa DB";
            }
            catch (Exception exd)
            {
                // The catch block catches every exception type, including failures from Open, and
                // turns each into a returned string.
                conn.Close();
                return "Error DB:" + exd.ToString();
            }
        }

        //-----BULK COPY------ Tablas Impuestos Productos
        /// <summary>
        /// Realiza el proceso de escritura en DB de un datatable con los datos de los impuestos productos a sincronizar
        /// </summary>
        /// <param name="dataTable">el datatable que contiene los datos a pasar a la tablaimpuestos productos</param>
        internal void SincronizarImpuestosProductosLocalmente(DataTable dataTable)
        {
            // Being internal, this method can be called only from within its own assembly. The
            // connection is disposed by the using block even if WriteToServer throws.
            using (SqlConnection destinationConnection = new SqlConnection(connectionString))
            {
                // SqlBulkCopy with default options uses no explicit transaction, does not apply
                // check constraints or fire triggers, and sends every row in one batch.
                using (var bulkCopy = new SqlBulkCopy(destinationConnection))
                {
                    bulkCopy.DestinationTableName = "localdb.IMPUESTOS_PRODUCTOS";
                    // Mappings go from a source DataTable column name to a destination column
                    // name. Once any mapping exists, only mapped columns are copied. Each source
                    // name must exist in dataTable, or WriteToServer throws.
                    bulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    bulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    bulkCopy.ColumnMappings.Add("id_impuesto", "id_impuesto");
                    bulkCopy.ColumnMappings.Add("Activo", "Activo");
                    bulkCopy.ColumnMappings.Add("CodigoTarifa", "CodigoTarifa");
                    bulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    bulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    bulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    bulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    // The sincronizado value is copied straight from the DataTable. This method
                    // neither sets nor changes it.
                    bulkCopy.ColumnMappings.Add("sincronizado", "sincronizado");
                    // The connection is opened only after the mappings are set, because
                    // SqlBulkCopy needs an open connection when WriteToServer runs.
                    destinationConnection.Open();
                    // Rows are appended to IMPUESTOS_PRODUCTOS and existing rows are not updated.
                    // An empty DataTable writes nothing.
                    bulkCopy.WriteToServer(dataTable);
                    // If WriteToServer throws, this Close is skipped, but the using block still
                    // disposes the connection.
                    destinationConnection.Close();

                }
            }

        }

        //-----ELIMINAR UNA FACTURA SINCRONIZADA

        public DataSet EliminarFacturaSincronizada(int id_cliente_ws, int id_facturaPV, string sucursal, string nro_terminal, string nom_localizacion, string Usuario, string ZonaHoraria)
        {

            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            // The adapter and DataSet created on these lines are replaced or filled further down,
            // following the same layout as the other DataSet methods.
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(connectionString);
            // This method opens on connectionString, the same string as the status-string methods.
            // The other Eliminar* methods use ReconnectionString.
            conn.Open();
            cmd.Connection = conn;
            // As in the other DataSet methods, the transaction here is committed before the
            // adapter runs the procedure.
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.ELIMINAR_FACTURA_SINCRONIZADA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The invoice is identified by client id and id_facturaPV, together with the branch,
            // terminal and location strings below.
            cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            cmd.Parameters["@id_facturaPV"].Value = id_facturaPV;
            cmd.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            cmd.Parameters["@sucursal"].Value = sucursal;
            cmd.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            cmd.Parameters["@nro_terminal"].Value = nro_terminal;
            // nom_localizacion is sent as fixed-length Char here, while other methods send it as
            // VarChar or NVarChar. With no size given, the size is inferred from the value.
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
            cmd.Parameters["@Usuario"].Value = Usuario;
            cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
            // The adapter wraps the command, and Fill executes the procedure, which receives all
            // seven parameters.
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // Whatever result sets the procedure returns become the tables of ds. The caller reads
            // the outcome from them.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }


        //-----ACTUALIZAR CLIENTES SINCRONIZADOS
        public DataSet ActualizarClienteSincronizado(int id_cliente_ws, string identificacion_cliente, string id_tipo_identificacion)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(connectionString);
            // This method also uses connectionString, and an exception from Open or Fill reaches
            // the caller.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // The procedure receives the customer key (client id, identification number and type)
            // and nothing else.
            cmd.CommandText = "localdb.ACTUALIZAR_FACTURACION_CLIENTES_SINCRONIZADA";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
            cmd.Parameters["@identificacion_cliente"].Value = identificacion_cliente;
            cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.NVarChar);
            cmd.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // Fill executes the procedure after the Commit above. Any rows it returns become the
            // DataSet's tables.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }

        //-----ACTUALIZAR PRODUCTOS SINCRONIZADOS
        public DataSet ActualizarProductoSincronizado(int id_cliente_ws, string codigo_producto, string nom_localizacion)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(connectionString);
            // This method uses connectionString and follows the same commit-then-Fill order.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // The product is identified by client id, codigo_producto and nom_localizacion.
            cmd.CommandText = "localdb.ACTUALIZAR_PRODUCTOSPV_SINCRONIZADO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
            cmd.Parameters["@codigo_producto"].Value = codigo_producto;
            // nom_localizacion is NVarChar in this method.
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // The returned DataSet holds whatever result sets the procedure returns, and may have
            // no tables.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }

        //-----BULK COPY------ Tablas Descuentos Productos
        /// <summary>
        /// Realiza el proceso de pasar un datatable con los datos de los descuentos productos a la tabla descuentosproductos
        /// </summary>
        /// <param name="dataTable">el datatable que contiene los datos de los descuentos a pasar a la tabla</param>
        public void SincronizarDescuentosProductosLocalmente(DataTable dataTable)
        {
            // Public counterpart of the tax bulk copy, aimed at localdb.DESCUENTOS_PRODUCTOS, with
            // its own connection per call.
            using (SqlConnection destinationConnection = new SqlConnection(connectionString))
            {
                using (var bulkCopy = new SqlBulkCopy(destinationConnection))
                {
                    bulkCopy.DestinationTableName = "localdb.DESCUENTOS_PRODUCTOS";
                    // Each source column named in these mappings must exist in dataTable.
                    // Destination columns left unmapped get their default or null on insert.
                    bulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    bulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    bulkCopy.ColumnMappings.Add("id_descuento", "id_descuento");
                    // tarifadescuento is copied as stored in the DataTable. No conversion or
                    // validation happens here.
                    bulkCopy.ColumnMappings.Add("tarifadescuento", "tarifadescuento");
                    bulkCopy.ColumnMappings.Add("Activo", "Activo");
                    bulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    bulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    bulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    bulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    bulkCopy.ColumnMappings.Add("sincronizado", "sincronizado");
                    // The connection is opened after the mapping setup, just before the write.
                    destinationConnection.Open();
                    // Rows are appended, never merged with existing ones. Key or type conflicts
                    // surface as exceptions to the caller.
                    bulkCopy.WriteToServer(dataTable);
                    destinationConnection.Close();

                }
            }


        }

        //-----BULK COPY------ Tablas Clientes de Facturacion
        /// <summary>
        /// Realiza el proceso de escritura en DB de un datatable con los datos de los clientes de Facturación a sincronizar
        /// </summary>
        /// <param name="dataTable">el datatable que contiene los datos a pasar a tabla Clientes_Facturación</param>
        public void SincronizarClientesFacturacionLocalmente(DataTable dataTable)
        {

            // This bulk copy targets localdb.FACTURACION_CLIENTES and maps 26 columns. Unlike the
            // other Sincronizar* methods, it has no id_cliente_ws mapping.
            using (SqlConnection destinationConnection = new SqlConnection(connectionString))
            {
                using (var bulkCopy = new SqlBulkCopy(destinationConnection))
                {
                    bulkCopy.DestinationTableName = "localdb.FACTURACION_CLIENTES";
                    // id_cliente_fentabex stands in the column position where the other bulk
                    // copies map id_cliente_ws.
                    bulkCopy.ColumnMappings.Add("id_cliente_fentabex", "id_cliente_fentabex");
                    bulkCopy.ColumnMappings.Add("nombre", "nombre");
                    bulkCopy.ColumnMappings.Add("apellidos", "apellidos");
                    bulkCopy.ColumnMappings.Add("nombre_empresa", "nombre_empresa");
                    bulkCopy.ColumnMappings.Add("id_tipo_identificacion", "id_tipo_identificacion");
                    bulkCopy.ColumnMappings.Add("identificacion_cliente", "identificacion_cliente");
                    bulkCopy.ColumnMappings.Add("descuento", "descuento");
                    bulkCopy.ColumnMappings.Add("Activo", "Activo");
                    bulkCopy.ColumnMappings.Add("precio_venta_default", "precio_venta_default");
                    bulkCopy.ColumnMappings.Add("id_tipo_telefono", "id_tipo_telefono");
                    bulkCopy.ColumnMappings.Add("id_pais_telefono", "id_pais_telefono");
                    bulkCopy.ColumnMappings.Add("telefono", "telefono");
                    bulkCopy.ColumnMappings.Add("id_provincia", "id_provincia");
                    bulkCopy.ColumnMappings.Add("id_canton", "id_canton");
                    bulkCopy.ColumnMappings.Add("id_distrito", "id_distrito");
                    bulkCopy.ColumnMappings.Add("id_barrio", "id_barrio");
                    bulkCopy.ColumnMappings.Add("sennas", "sennas");
                    bulkCopy.ColumnMappings.Add("correo", "correo");
                    bulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    bulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    // The source column "Usuario" maps to a destination named "usuario". Every
                    // other mapping uses identical names on both sides.
                    bulkCopy.ColumnMappings.Add("Usuario", "usuario");
                    bulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    bulkCopy.ColumnMappings.Add("sincronizado", "sincronizado");
                    // The credit columns limite_credito, credito_cliente_activo and
                    // monto_utilizado_credito are copied as-is from the DataTable.
                    bulkCopy.ColumnMappings.Add("limite_credito", "limite_credito");
                    bulkCopy.ColumnMappings.Add("credito_cliente_activo", "credito_cliente_activo");
                    bulkCopy.ColumnMappings.Add("monto_utilizado_credito", "monto_utilizado_credito");
                    destinationConnection.Open();
                    // Every row in dataTable is inserted in one WriteToServer call.
                    bulkCopy.WriteToServer(dataTable);
                    destinationConnection.Close();

                }
            }


        }

        //--BULK COPY--Tabla Usuarios Cliente
        /// <summary>
        /// Realiza el proceso de escritura en DB de un datatable con los datos de los usuarios a sincronizar
        /// </summary>
        /// <param name="dataTable">el datatable que contiene los datos a pasar a tabla Usuarios</param>
        public void SincronizarUsuariosClienteLocalmente(DataTable dataTable)
        {

            // This bulk copy writes user rows into localdb.USUARIOS_PV_CLIENTE_WS and maps 28
            // columns.
            using (SqlConnection destinationConnection = new SqlConnection(connectionString))
            {
                using (var bulkCopy = new SqlBulkCopy(destinationConnection))
                {
                    bulkCopy.DestinationTableName = "localdb.USUARIOS_PV_CLIENTE_WS";
                    bulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    bulkCopy.ColumnMappings.Add("CodRol", "CodRol");
                    bulkCopy.ColumnMappings.Add("cedula", "cedula");
                    bulkCopy.ColumnMappings.Add("nombre", "nombre");
                    bulkCopy.ColumnMappings.Add("apellidos", "apellidos");
                    bulkCopy.ColumnMappings.Add("email", "email");
                    bulkCopy.ColumnMappings.Add("tel1", "tel1");
                    // Password is copied byte-for-byte from the DataTable. Whatever form the
                    // caller supplies is what gets stored.
                    bulkCopy.ColumnMappings.Add("Password", "Password");
                    bulkCopy.ColumnMappings.Add("sucursal", "sucursal");
                    bulkCopy.ColumnMappings.Add("nro_terminal", "nro_terminal");
                    bulkCopy.ColumnMappings.Add("nom_localizacion", "nom_localizacion");
                    bulkCopy.ColumnMappings.Add("Activo", "Activo");
                    bulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    bulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    bulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    bulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    bulkCopy.ColumnMappings.Add("nombre_impresora", "nombre_impresora");
                    bulkCopy.ColumnMappings.Add("tamano_papel", "tamano_papel");
                    bulkCopy.ColumnMappings.Add("cortar_papel", "cortar_papel");
                    // The token columns are copied along with the other user columns, including
                    // their limit values.
                    bulkCopy.ColumnMappings.Add("tokenResetPassword", "tokenResetPassword");
                    bulkCopy.ColumnMappings.Add("tokenResetPasswordLimit", "tokenResetPasswordLimit");
                    // The columns from protocolo through modo_conexion are copied without
                    // conversion. Their types must be compatible with the destination columns, or
                    // the write fails.
                    bulkCopy.ColumnMappings.Add("protocolo", "protocolo");
                    bulkCopy.ColumnMappings.Add("portname", "portname");
                    bulkCopy.ColumnMappings.Add("baudrate", "baudrate");
                    bulkCopy.ColumnMappings.Add("parity", "parity");
                    bulkCopy.ColumnMappings.Add("stopbits", "stopbits");
                    bulkCopy.ColumnMappings.Add("modo_conexion", "modo_conexion");
                    bulkCopy.ColumnMappings.Add("sincronizado", "sincronizado");
                    destinationConnection.Open();
                    // An empty table inserts nothing. A failed write propagates, and the using
                    // blocks dispose the bulk copy and the connection.
                    bulkCopy.WriteToServer(dataTable);
                    destinationConnection.Close();

                }
            }


        }

        //------BULK COPY-------Tabla Productos
        /// <summary>
        /// Realiza el proceso de escritura en DB de un datatable con los datos de los productos
        /// </summary>
        /// <param name="dataTable">el datatable que contiene los datos a pasar a tabla Productos</param>
        public void SincronizarProductosLocalmente(DataTable dataTable)
        {
            // This bulk copy writes product rows into localdb.PRODUCTOSPV, mapping 30 columns that
            // cover stock, pricing and status flags.
            using (SqlConnection destinationConnection = new SqlConnection(connectionString))
            {
                using (var bulkCopy = new SqlBulkCopy(destinationConnection))
                {
                    bulkCopy.DestinationTableName = "localdb.PRODUCTOSPV";
                    bulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    bulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    bulkCopy.ColumnMappings.Add("nom_producto", "nom_producto");
                    bulkCopy.ColumnMappings.Add("id_tipo_codigo", "id_tipo_codigo");
                    bulkCopy.ColumnMappings.Add("cod_proveedor", "cod_proveedor");
                    bulkCopy.ColumnMappings.Add("tipo_producto", "tipo_producto");
                    bulkCopy.ColumnMappings.Add("codigoCategorias", "codigoCategorias");
                    bulkCopy.ColumnMappings.Add("nom_localizacion", "nom_localizacion");
                    bulkCopy.ColumnMappings.Add("id_unidad_medida", "id_unidad_medida");
                    bulkCopy.ColumnMappings.Add("unidadPV", "unidadPV");
                    bulkCopy.ColumnMappings.Add("tamano", "tamano");
                    // The stock fields existencia_actual, existencia_min and unidades_reponer are
                    // copied as-is. Nothing is recalculated here.
                    bulkCopy.ColumnMappings.Add("existencia_actual", "existencia_actual");
                    bulkCopy.ColumnMappings.Add("existencia_min", "existencia_min");
                    bulkCopy.ColumnMappings.Add("unidades_reponer", "unidades_reponer");
                    bulkCopy.ColumnMappings.Add("precio_compra", "precio_compra");
                    bulkCopy.ColumnMappings.Add("utilidad_porcentual", "utilidad_porcentual");
                    // All three prices (precio_venta, precio_venta2 and precio_venta3) are copied
                    // straight from the DataTable.
                    bulkCopy.ColumnMappings.Add("precio_venta", "precio_venta");
                    bulkCopy.ColumnMappings.Add("actualizar_precioconcompra", "actualizar_precioconcompra");
                    bulkCopy.ColumnMappings.Add("Observaciones", "Observaciones");
                    bulkCopy.ColumnMappings.Add("Activo", "Activo");
                    bulkCopy.ColumnMappings.Add("Compuesto", "Compuesto");
                    bulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    bulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    bulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    bulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    bulkCopy.ColumnMappings.Add("codigo_cabys", "codigo_cabys");
                    bulkCopy.ColumnMappings.Add("precio_venta2", "precio_venta2");
                    bulkCopy.ColumnMappings.Add("precio_venta3", "precio_venta3");
                    bulkCopy.ColumnMappings.Add("sincronizado", "sincronizado");
                    // Both sincronizado and nuevo come from the source rows. This method does not
                    // set either one.
                    bulkCopy.ColumnMappings.Add("nuevo", "nuevo");
                    destinationConnection.Open();
                    // Rows are appended to PRODUCTOSPV, and existing products with the same code
                    // are not updated by this call.
                    bulkCopy.WriteToServer(dataTable);
                    destinationConnection.Close();

                }
            }


        }

        //-----ELIMINACIÓN DE DATOS DE INTERFAZ DE SINCRONIZACIÓN PRODUCTOS
        /// <summary>
        /// Elimina los datos recibidos en DB de los productos desde WS una vez se ha confirmado el recibido por las terminales de venta
        /// </summary>
        /// <param name="id_cliente_ws">el id del cliente del cual se desean eliminar los datos</param>
        /// <returns>un dataset que indica el estado de la eliminación</returns>
        public DataSet EliminarDatosProductosSincronizados(int id_cliente_ws)
        {

            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This method opens on ReconnectionString. No try block surrounds the calls, so
            // failures propagate.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // The procedure receives only id_cliente_ws. Which rows it removes is decided inside
            // the procedure.
            cmd.CommandText = "localdb.ELIMINAR_DATOS_PRODUCTOS_SINCRONIZADOS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // The returned DataSet carries whatever result sets the procedure produces, which the
            // summary describes as the deletion status.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }


        //-----ELIMINACIÓN DE DATOS DE INTERFAZ DE SINCRONIZACIÓN CLIENTES DE FACTURACION
        /// <summary>
        /// Elimina los datos recibidos en DB de los Clientes_Facturacion desde WS una vez se ha confirmado el recibido por las terminales de venta
        /// </summary>
        /// <param name="id_cliente_ws">el id del cliente del cual se desean eliminar los datos</param>
        /// <returns>un dataset que indica el estado de la eliminación</returns>
        public DataSet EliminarDatosClientesFacturacionSincronizados(int id_cliente_ws)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This method uses ReconnectionString with the same layout as
            // EliminarDatosProductosSincronizados.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // Only the client id is passed, so the procedure's scope is one client.
            cmd.CommandText = "localdb.ELIMINAR_DATOS_CLIENTES_FACTURACION_SINCRONIZADOS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // Fill runs the procedure after the Commit above and collects any returned rows.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }


        //-----ELIMINACIÓN DE DATOS DE INTERFAZ DE SINCRONIZACIÓN USUARIOS DE WS
        /// <summary>
        /// Elimina los datos recibidos en DB de los usuarios de WS una vez se ha confirmado el recibido por las terminales de venta
        /// </summary>
        /// <param name="id_cliente_ws">el id del cliente del cual se desean eliminar los datos</param>
        /// <returns>un dataset que indica el estado de la eliminación</returns>
        public DataSet EliminarDatosUsuariosClienteSincronizados(int id_cliente_ws)
        {
            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This method follows the same ReconnectionString, commit-then-Fill sequence as the
            // other two Eliminar methods.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // The procedure is keyed by client id alone.
            cmd.CommandText = "localdb.ELIMINAR_DATOS_USUARIOS_CLIENTE_SINCRONIZADOS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            adp.Fill(ds);
            conn.Close();
            return ds;
        }

        //-----SELECT PARA OBTENER LAS UBICACIONES DE BODEGAS
        public DataSet SelectbodegasUbicaciones(int id_cliente_ws)
        {

            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This query reads through ReconnectionString. The list of warehouse locations comes
            // back as the DataSet's tables.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            // SELECT_LOCALIZACIONBODEGAS receives just the client id.
            cmd.CommandText = "localdb.SELECT_LOCALIZACIONBODEGAS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            adp.Fill(ds);
            conn.Close();
            return ds;
        }

        //-----SELECT PARA OBTENER CUENTAS POR COBRAR CON SUS FILTROS
        public DataSet SelectCuentasFormasdePagoFiltro(int id_cliente_ws, string busqueda)
        {

            //Declaro los elementos a utilizar
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter adp = new SqlDataAdapter();
            DataSet ds = new DataSet();
            //La conexion a la base de datos webservice
            SqlConnection conn = new SqlConnection(ReconnectionString);
            // This method is the same as SelectCuentasFormasdePago, plus a search string, and also
            // uses ReconnectionString.
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction myTrans = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = myTrans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CUENTAS_FORMAS_DE_PAGO_FILTRO";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // busqueda is sent as VarChar with a size inferred from the value. Any filtering it
            // drives happens inside the stored procedure.
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;
            adp = new SqlDataAdapter(cmd);
            myTrans.Commit();
            // Fill returns one table per result set that the filtered procedure produces.
            adp.Fill(ds);
            conn.Close();
            return ds;
        }

    }
}
