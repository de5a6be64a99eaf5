/*
 * Moves point-of-sale data between the application and a SQL Server database, mostly by calling
 * stored procedures in the localdb schema. Read methods open a connection on ReconnectionString,
 * start a local transaction, bind a typed parameter for each filter value and return a DataSet or
 * a count. Write methods use connectionString instead: two send a single row or a single clearing
 * request and report the outcome as text, while the SaveBulkData methods copy a whole DataTable
 * into a fixed destination table through SqlBulkCopy with explicit column mappings. Every method
 * opens its own connection and closes it before returning, so calls share no connection or
 * transaction and can be made in any order.
 */
using System;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {        

        /// <summary>
        /// Runs localdb.SELECT_FACTURACION_CLIENTES_FILTRO for one client and a search text and
        /// returns whatever result sets the procedure produces, wrapped in a new DataSet.
        /// </summary>
        public System.Data.DataSet SelectClienteCFiltro(int id_cliente_ws, string busqueda)
        {

            // The adapter and DataSet are built up front; the adapter only gets its command once
            // all parameters are bound, just before the fill.
            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            // Reads in this class connect through ReconnectionString, while the writes below use
            // connectionString, so each kind of call may reach a different server or login.
            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            // SqlClient refuses to run a command on a connection that has a pending local
            // transaction unless the command's Transaction property points at it, so the
            // transaction is assigned to the command on the next line.
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            // With CommandType.StoredProcedure, CommandText is only the procedure name, and
            // parameters are matched to the procedure by name, not by the order they are added.
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_FACTURACION_CLIENTES_FILTRO";
            // The parameter names must match the procedure's declared names exactly, including the
            // @ prefix, or the server rejects the call.
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // No size is given for VarChar parameters here, so SqlClient takes it from the length
            // of the value. A null busqueda leaves the parameter unsent, which makes the procedure
            // use its declared default or fail if it has none.
            cmd.Parameters.Add("@busqueda", System.Data.SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;           
            adap.SelectCommand = cmd;
            transaction.Commit();

            // Fill sees the connection already open and leaves it open, which is why the explicit
            // Close follows. Each result set becomes its own table, named Table, Table1 and so on
            // in order.
            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }

        /// <summary>
        /// Sends one product record for a client to localdb.PROCESO_CLIENTESPRODUCTOSPV inside a
        /// local transaction. Most numeric values, such as price and quantities, travel as text.
        /// The method does not throw; it returns a status string that starts with "Error DB:" on
        /// any failure.
        /// </summary>
        public string ProcesoClientesProductos(int id_cliente_ws, string id_tipo_codigo,
            string codigo_producto, string cod_proveedor, string unidad_medida, string unidad_medida_comercial, string descripcion,
            string precio_unitario, int estado_producto, string tipo_producto, string cantidad,
            string cantidad_minima, string Activo,string Usuario, string ZonaHoraria)
        {
            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            // Writes connect through connectionString rather than the ReconnectionString used by
            // the read methods.
            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(connectionString);
            // Everything from opening the connection to committing sits in the try, so a bad
            // connection string, a missing procedure or a server error all end up in the returned
            // error text instead of an exception.
            try
            {
                sqlCon.Open();
                cmd.Connection = sqlCon;
                // Declared inside the try, so the catch cannot reach it; rollback on failure comes
                // from closing the connection in the catch block.
                System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
                cmd.Transaction = transaction;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_CLIENTESPRODUCTOSPV";

                cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                // All parameters after @id_cliente_ws are typed VarChar, each sized by SqlClient
                // from its value's length.
                cmd.Parameters.Add("@id_tipo_codigo", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@id_tipo_codigo"].Value = id_tipo_codigo;
                cmd.Parameters.Add("@codigo_producto", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@codigo_producto"].Value = codigo_producto;
                cmd.Parameters.Add("@cod_proveedor", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@cod_proveedor"].Value = cod_proveedor;
                cmd.Parameters.Add("@unidad_medida", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@unidad_medida"].Value = unidad_medida;
                cmd.Parameters.Add("@unidad_medida_comercial", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@unidad_medida_comercial"].Value = unidad_medida_comercial;
                cmd.Parameters.Add("@descripcion", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@descripcion"].Value = descripcion;
                // The price goes to the server exactly as the caller formatted it; nothing here
                // parses it or checks its number format.
                cmd.Parameters.Add("@precio_unitario", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@precio_unitario"].Value = precio_unitario;
                // estado_producto is an int but is bound as VarChar, so its value is sent as text,
                // for example 1 becomes "1".
                cmd.Parameters.Add("@estado_producto", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@estado_producto"].Value = estado_producto;
                cmd.Parameters.Add("@tipo_producto", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@tipo_producto"].Value = tipo_producto;
                cmd.Parameters.Add("@cantidad", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@cantidad"].Value = cantidad;
                cmd.Parameters.Add("@cantidad_minima", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@cantidad_minima"].Value = cantidad_minima;
                cmd.Parameters.Add("@Activo", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@Activo"].Value = Activo;
                cmd.Parameters.Add("@Usuario", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", System.Data.SqlDbType.VarChar);
                // Like the other VarChar values, a null ZonaHoraria is left unsent and the
                // procedure falls back to its default for that parameter.
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                
                // The procedure runs inside the transaction started above; if it raises an error,
                // control jumps to the catch before Commit.
                cmd.ExecuteNonQuery();
                // Commit only happens after the procedure finished without an exception, so either
                // all its changes in this transaction are kept or none are.
                transaction.Commit();

                sqlCon.Close();
                // This fixed text is the only success signal; callers have to tell success from
                // failure by the returned string.
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // Closing a SqlConnection with an uncommitted local transaction rolls that
                // transaction back, so a failed call leaves none of its changes behind.
                sqlCon.Close();
                // Exception.ToString includes the exception type, message and stack trace, all
                // appended after the "Error DB:" prefix.
                return "Error DB:" + ex.ToString();
            }
        }
        /// <summary>
        /// Returns the result sets of localdb.SELECT_CLIENTESPRODUCTOSPV for one client id as a
        /// DataSet, following the same open, bind, fill and close steps as the other read methods.
        /// </summary>
        public System.Data.DataSet SelectClientesProductos(int id_cliente_ws)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CLIENTESPRODUCTOSPV";
            // The client id is the only filter passed here; the filtered variant below adds a
            // search text.
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            
            adap.SelectCommand = cmd;
            transaction.Commit();

            // The connection is already open, so Fill uses it as is and leaves it open for the
            // Close below.
            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }
        /// <summary>
        /// Same call shape as SelectClientesProductos, but runs
        /// localdb.SELECT_CLIENTESPRODUCTOSPV_FILTRO with an extra search text.
        /// </summary>
        public System.Data.DataSet SelectClientesProductosFiltro(int id_cliente_ws, string busqueda)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CLIENTESPRODUCTOSPV_FILTRO";
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // Sent as VarChar with its size taken from the value; how the text is matched against
            // products is decided by the procedure.
            cmd.Parameters.Add("@busqueda", System.Data.SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;

            adap.SelectCommand = cmd;
            transaction.Commit();

            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }
        /// <summary>
        /// Runs localdb.SELECT_PROVINCIAS with no parameters and returns its result sets as a
        /// DataSet.
        /// </summary>
        public System.Data.DataSet SelectProvincias()
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            // No parameters are added, so the procedure must be callable with none, either because
            // it declares none or because all of them have defaults.
            cmd.CommandText = "localdb.SELECT_PROVINCIAS";
                      
            adap.SelectCommand = cmd;
            transaction.Commit();

            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }
        /// <summary>
        /// Returns the rows of localdb.SELECT_CANTONES for one province, using the same open, bind,
        /// fill and close steps as the other read methods.
        /// </summary>
        public System.Data.DataSet SelectCantones(string id_provincia)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CANTONES";
            // id_provincia arrives as a string but the parameter is typed Int, so SqlClient
            // converts it when the command runs. Text such as "1" becomes 1, while non-numeric
            // text makes Fill throw.
            cmd.Parameters.Add("@id_provincia", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_provincia"].Value = id_provincia;

            adap.SelectCommand = cmd;
            transaction.Commit();

            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }
        /// <summary>
        /// Returns the rows of localdb.SELECT_DISTRITOS for one province and canton pair.
        /// </summary>
        public System.Data.DataSet SelectDistritos(string id_provincia, string id_canton)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_DISTRITOS";
            // Both keys are strings bound to Int parameters, so each must hold integer text; for
            // example "1" and "2" are sent as 1 and 2.
            cmd.Parameters.Add("@id_provincia", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_provincia"].Value = id_provincia;
            cmd.Parameters.Add("@id_canton", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_canton"].Value = id_canton;


            adap.SelectCommand = cmd;
            transaction.Commit();

            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }

        /// <summary>
        /// Asks localdb.LIMPIAR_REGISTROS_TABLA to clear records from a table whose name, and whose
        /// client and location filter columns, are all passed as values. Like
        /// ProcesoClientesProductos, it reports the outcome as a returned string instead of
        /// throwing.
        /// </summary>
        public string VaciarTabla(string nombreTabla,  string id_cliente_ws_campo_nombre, int id_cliente_ws_campo_valor,
            string localizacion_campo_nombre, string localizacion_campo_valor,
            string Usuario, string ZonaHoraria)
        {
            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            // A write, so it connects through connectionString like the other methods that change
            // data.
            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(connectionString);
            try
            {
                sqlCon.Open();
                cmd.Connection = sqlCon;
                System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
                cmd.Transaction = transaction;
                cmd.CommandType = System.Data.CommandType.StoredProcedure;
                // The table and column names are ordinary parameter values here; what the
                // procedure does with them happens entirely on the server.
                cmd.CommandText = "localdb.LIMPIAR_REGISTROS_TABLA";

                // Filters come in name and value pairs: the column holding the client id with its
                // integer value, then the location column with its text value.
                cmd.Parameters.Add("@id_cliente_ws_campo_nombre", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@id_cliente_ws_campo_nombre"].Value = id_cliente_ws_campo_nombre;
                cmd.Parameters.Add("@id_cliente_ws_campo_valor", System.Data.SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws_campo_valor"].Value = id_cliente_ws_campo_valor;
                cmd.Parameters.Add("@localizacion_campo_nombre", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@localizacion_campo_nombre"].Value = localizacion_campo_nombre;
                cmd.Parameters.Add("@localizacion_campo_valor", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@localizacion_campo_valor"].Value = localizacion_campo_valor;
                // Added after the filter pairs; the order does not matter because stored procedure
                // parameters are bound by name.
                cmd.Parameters.Add("@tabla", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@tabla"].Value = nombreTabla;

                cmd.Parameters.Add("@Usuario", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", System.Data.SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                
                // Runs inside the transaction; an error raised by the procedure skips the Commit
                // and goes straight to the catch.
                cmd.ExecuteNonQuery();
                // Commit is reached only when the procedure completed without an exception.
                transaction.Commit();

                sqlCon.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // Closing with the transaction still pending rolls it back, so a failed clear
                // leaves the table as it was within this transaction.
                sqlCon.Close();
                // The full exception text, including the stack trace, follows the "Error DB:"
                // prefix.
                return "Error DB:" + ex.ToString();
            }

        }
        
        /// <summary>
        /// Bulk-inserts every row of the DataTable into CATEGORIASPV, copying only the ten mapped
        /// columns.
        /// </summary>
        public void SaveBulkDataCategorias(System.Data.DataTable dataTable)
        {
            // The using blocks dispose the bulk copy and the connection even when WriteToServer
            // throws, so the connection is closed on failure too.
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "CATEGORIASPV";
                    // Each mapping pairs a DataTable column name with a destination column name.
                    // Once any mapping is added, only mapped columns are copied, and a source name
                    // missing from the DataTable makes WriteToServer throw.
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("codigo", "codigo");
                    sqlBulkCopy.ColumnMappings.Add("Categoria", "Categoria");
                    sqlBulkCopy.ColumnMappings.Add("Padre", "Padre");
                    sqlBulkCopy.ColumnMappings.Add("Observaciones", "Observaciones");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");

                    // The bulk copy was built on this connection object, which must be open before
                    // WriteToServer; opening it after the mappings are set is enough.
                    connection.Open();

                    // With default options the bulk copy does not fire insert triggers or check
                    // constraints on the destination table, and it only inserts rows, never
                    // updates existing ones.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into TELEFONOS, copying the twelve mapped
        /// columns.
        /// </summary>
        public void SaveBulkDataTelefonos(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new  System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "TELEFONOS";
                    // The first three mappings carry the client id and the client's identification
                    // type and number, the same first three columns used for CORREOS and
                    // DIRECCIONES.
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_identificacion", "id_tipo_identificacion");
                    sqlBulkCopy.ColumnMappings.Add("identificacion_cliente", "identificacion_cliente");                    
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_telefono", "id_tipo_telefono");
                    sqlBulkCopy.ColumnMappings.Add("id_pais", "id_pais");
                    sqlBulkCopy.ColumnMappings.Add("telefono", "telefono");
                    // indicador_principal is copied as given; nothing here checks how many rows
                    // per client carry it.
                    sqlBulkCopy.ColumnMappings.Add("indicador_principal", "indicador_principal");
                    sqlBulkCopy.ColumnMappings.Add("EsClienteFentabex", "EsClienteFentabex");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");                    

                    // Opened just before the copy; the using block closes it even if the write
                    // fails.
                    connection.Open();

                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into CORREOS, with the same client identity and
        /// audit columns as TELEFONOS and a correo column in place of the phone fields.
        /// </summary>
        public void SaveBulkDataCorreos(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "CORREOS";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_identificacion", "id_tipo_identificacion");
                    sqlBulkCopy.ColumnMappings.Add("identificacion_cliente", "identificacion_cliente");
                    sqlBulkCopy.ColumnMappings.Add("correo", "correo");
                    sqlBulkCopy.ColumnMappings.Add("indicador_principal", "indicador_principal");
                    sqlBulkCopy.ColumnMappings.Add("EsClienteFentabex", "EsClienteFentabex");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    

                    connection.Open();

                    // All rows in the DataTable go to the server in this single call; with default
                    // options no rows are filtered or deduplicated here.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into DIRECCIONES, including the province,
        /// canton, district and barrio keys.
        /// </summary>
        public void SaveBulkDataDirecciones(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "DIRECCIONES";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_identificacion", "id_tipo_identificacion");
                    sqlBulkCopy.ColumnMappings.Add("identificacion_cliente", "identificacion_cliente");
                    // These location key names match the parameter names used by SelectCantones,
                    // SelectDistritos and SelectBarrios in this class.
                    sqlBulkCopy.ColumnMappings.Add("id_provincia", "id_provincia");
                    sqlBulkCopy.ColumnMappings.Add("id_canton", "id_canton");
                    sqlBulkCopy.ColumnMappings.Add("id_distrito", "id_distrito");
                    sqlBulkCopy.ColumnMappings.Add("id_barrio", "id_barrio");
                    sqlBulkCopy.ColumnMappings.Add("sennas", "sennas");
                    sqlBulkCopy.ColumnMappings.Add("indicador_principal", "indicador_principal");
                    sqlBulkCopy.ColumnMappings.Add("EsClienteFentabex", "EsClienteFentabex");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    

                    connection.Open();

                    // Values in each mapped source column must be convertible to the destination
                    // column's type, or WriteToServer throws and the using blocks close the
                    // connection.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts billing clients into FACTURACION_CLIENTES. Unlike the other tables, this
        /// one is keyed by id_cliente_fentabex and has no id_cliente_ws mapping.
        /// </summary>
        public void SaveBulkDataFacturacionCliente(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "FACTURACION_CLIENTES";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_fentabex", "id_cliente_fentabex");
                    sqlBulkCopy.ColumnMappings.Add("nombre", "nombre");
                    sqlBulkCopy.ColumnMappings.Add("apellidos", "apellidos");
                    sqlBulkCopy.ColumnMappings.Add("nombre_empresa", "nombre_empresa");                    
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_identificacion", "id_tipo_identificacion");
                    sqlBulkCopy.ColumnMappings.Add("identificacion_cliente", "identificacion_cliente");                    
                    sqlBulkCopy.ColumnMappings.Add("descuento", "descuento");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("precio_venta_default", "precio_venta_default");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    // Here the source column Usuario is mapped to a destination column written
                    // usuario, so the two sides are named separately and should be kept as
                    // written.
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    
                    // Opened after all mappings are in place; disposal by the using blocks closes
                    // it if the copy fails.
                    connection.Open();

                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into IMPUESTOS_PRODUCTOS, linking products by
        /// codigo_producto to tax ids and rate codes.
        /// </summary>
        public void SaveBulkDataImpuestosProductos(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "IMPUESTOS_PRODUCTOS";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    // id_impuesto and CodigoTarifa are copied as supplied; this method does not
                    // look them up or validate them.
                    sqlBulkCopy.ColumnMappings.Add("id_impuesto", "id_impuesto");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("CodigoTarifa", "CodigoTarifa");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    
                    connection.Open();

                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into PRODUCTOSPV, the widest mapping in this
        /// class with 28 columns.
        /// </summary>
        public void SaveBulkDataProductos(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "PRODUCTOSPV";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");                    
                    sqlBulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    sqlBulkCopy.ColumnMappings.Add("nom_producto", "nom_producto");
                    sqlBulkCopy.ColumnMappings.Add("id_tipo_codigo", "id_tipo_codigo");
                    sqlBulkCopy.ColumnMappings.Add("cod_proveedor", "cod_proveedor");
                    sqlBulkCopy.ColumnMappings.Add("tipo_producto", "tipo_producto");
                    // Categories are carried as a single codigoCategorias value and the location
                    // by name through nom_localizacion, both copied unchanged.
                    sqlBulkCopy.ColumnMappings.Add("codigoCategorias", "codigoCategorias");
                    sqlBulkCopy.ColumnMappings.Add("nom_localizacion", "nom_localizacion");
                    sqlBulkCopy.ColumnMappings.Add("id_unidad_medida", "id_unidad_medida");
                    // The source column id_unidad_pv lands in the destination column unidadPV;
                    // this is the one product mapping whose two names differ.
                    sqlBulkCopy.ColumnMappings.Add("id_unidad_pv", "unidadPV");
                    sqlBulkCopy.ColumnMappings.Add("tamano", "tamano");
                    sqlBulkCopy.ColumnMappings.Add("existencia_actual", "existencia_actual");
                    sqlBulkCopy.ColumnMappings.Add("existencia_min", "existencia_min");
                    sqlBulkCopy.ColumnMappings.Add("unidades_reponer", "unidades_reponer");
                    // Prices and utilidad_porcentual are copied as stored in the DataTable; no
                    // price is calculated from another here.
                    sqlBulkCopy.ColumnMappings.Add("precio_compra", "precio_compra");
                    sqlBulkCopy.ColumnMappings.Add("utilidad_porcentual", "utilidad_porcentual");
                    sqlBulkCopy.ColumnMappings.Add("precio_venta", "precio_venta");
                    sqlBulkCopy.ColumnMappings.Add("actualizar_precioconcompra", "actualizar_precioconcompra");
                    sqlBulkCopy.ColumnMappings.Add("Observaciones", "Observaciones");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("Compuesto", "Compuesto");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    sqlBulkCopy.ColumnMappings.Add("codigo_cabys", "codigo_cabys");
                    // precio_venta2 and precio_venta3 are additional price columns copied
                    // alongside precio_venta.
                    sqlBulkCopy.ColumnMappings.Add("precio_venta2", "precio_venta2");
                    sqlBulkCopy.ColumnMappings.Add("precio_venta3", "precio_venta3");
                    

                    connection.Open();

                    // If the DataTable lacks any of the 28 mapped source columns, this call throws
                    // before the copy starts.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into LOCALIZACIONPV, keyed by client id and
        /// location name.
        /// </summary>
        public void SaveBulkDataLocalizaciones(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "LOCALIZACIONPV";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");                    
                    // Locations are identified by name, the same nom_localizacion value that
                    // products and composite products refer to.
                    sqlBulkCopy.ColumnMappings.Add("nom_localizacion", "nom_localizacion");
                    sqlBulkCopy.ColumnMappings.Add("Observaciones", "Observaciones");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    

                    connection.Open();

                    // Only mapped columns are sent, so extra columns in the DataTable are ignored
                    // rather than causing an error.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into PRODUCTOSCOMPUESTOSPV, pairing a parent
        /// product with one component and its quantity; no audit columns are mapped for this table.
        /// </summary>
        public void SaveBulkDataProductosCompuestos(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "PRODUCTOSCOMPUESTOSPV";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");                    
                    // Each row names the parent by code and location and the component by code and
                    // location, so one composite product with three components needs three rows.
                    sqlBulkCopy.ColumnMappings.Add("codigo_producto_padre", "codigo_producto_padre");
                    sqlBulkCopy.ColumnMappings.Add("nom_localizacion_padre", "nom_localizacion_padre");
                    sqlBulkCopy.ColumnMappings.Add("codigo_producto", "codigo_producto");
                    sqlBulkCopy.ColumnMappings.Add("nom_localizacion", "nom_localizacion");
                    sqlBulkCopy.ColumnMappings.Add("cantidad", "cantidad");
                    

                    connection.Open();

                    // Rows are inserted as given; this method does not check that the parent and
                    // component products already exist.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into PROVEEDORESPV, copying contact, location,
        /// phone, tax and audit columns.
        /// </summary>
        public void SaveBulkDataProveedores(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "PROVEEDORESPV";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("proveedor", "proveedor");
                    sqlBulkCopy.ColumnMappings.Add("cod_proveedor", "cod_proveedor");
                    sqlBulkCopy.ColumnMappings.Add("contacto", "contacto");
                    sqlBulkCopy.ColumnMappings.Add("cedula", "cedula");
                    sqlBulkCopy.ColumnMappings.Add("id_tipocedula", "id_tipocedula");
                    // Supplier location uses the same id_provincia, id_canton and id_distrito
                    // names as the lookup methods in this class.
                    sqlBulkCopy.ColumnMappings.Add("id_provincia", "id_provincia");
                    sqlBulkCopy.ColumnMappings.Add("id_canton", "id_canton");
                    sqlBulkCopy.ColumnMappings.Add("id_distrito", "id_distrito");
                    sqlBulkCopy.ColumnMappings.Add("email", "email");
                    sqlBulkCopy.ColumnMappings.Add("siteweb", "siteweb");
                    sqlBulkCopy.ColumnMappings.Add("tel1", "tel1");
                    sqlBulkCopy.ColumnMappings.Add("tel1_id_pais", "tel1_id_pais");
                    sqlBulkCopy.ColumnMappings.Add("tel2", "tel2");
                    sqlBulkCopy.ColumnMappings.Add("tel2_id_pais", "tel2_id_pais");
                    sqlBulkCopy.ColumnMappings.Add("celular", "celular");
                    sqlBulkCopy.ColumnMappings.Add("fax", "fax");
                    // The source column fechainiciorelacionString fills the destination
                    // fechacomiezorelacion; its values must be convertible to that column's type,
                    // or WriteToServer throws.
                    sqlBulkCopy.ColumnMappings.Add("fechainiciorelacionString", "fechacomiezorelacion");
                    sqlBulkCopy.ColumnMappings.Add("ind_excento_impuesto", "ind_excento_impuesto");
                    sqlBulkCopy.ColumnMappings.Add("Activo", "Activo");
                    sqlBulkCopy.ColumnMappings.Add("actividad_economica", "actividad_economica");
                    sqlBulkCopy.ColumnMappings.Add("senias", "senias");
                    sqlBulkCopy.ColumnMappings.Add("indicador_pyme", "indicador_pyme");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    sqlBulkCopy.ColumnMappings.Add("Usuario", "Usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    

                    connection.Open();

                    // One call sends all supplier rows; a failure here leaves the connection to be
                    // closed by the using blocks.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Bulk-inserts every row of the DataTable into UNIDADMEDIDASPV; several of its source
        /// names are lowercase, such as observaciones, activo and usuario.
        /// </summary>
        public void SaveBulkDataUnidadesMedida(System.Data.DataTable dataTable)
        {
            using (var connection = new System.Data.SqlClient.SqlConnection(connectionString))
            {
                using (var sqlBulkCopy = new System.Data.SqlClient.SqlBulkCopy(connection))
                {

                    //set column mappings
                    sqlBulkCopy.DestinationTableName = "UNIDADMEDIDASPV";
                    sqlBulkCopy.ColumnMappings.Add("id_cliente_ws", "id_cliente_ws");
                    sqlBulkCopy.ColumnMappings.Add("nom_unidadmedida", "nom_unidadmedida");
                    sqlBulkCopy.ColumnMappings.Add("unidad", "unidad");
                    sqlBulkCopy.ColumnMappings.Add("observaciones", "observaciones");
                    sqlBulkCopy.ColumnMappings.Add("activo", "activo");
                    sqlBulkCopy.ColumnMappings.Add("Usuariocreacion", "Usuariocreacion");
                    sqlBulkCopy.ColumnMappings.Add("fechacreacion", "fechacreacion");
                    // The lowercase usuario is used on both sides here, unlike the Usuario source
                    // name used by the other tables, so the DataTable must have a column with this
                    // name.
                    sqlBulkCopy.ColumnMappings.Add("usuario", "usuario");
                    sqlBulkCopy.ColumnMappings.Add("fechaupdate", "fechaupdate");
                    
                    connection.Open();

                    // With default options this only inserts; running it twice for the same data
                    // adds the rows twice.
                    sqlBulkCopy.WriteToServer(dataTable);

                    connection.Close();
                }
            }
        }
        /// <summary>
        /// Returns the rows of localdb.SELECT_BARRIOS for one province, canton and district, the
        /// deepest of the location lookups in this class.
        /// </summary>
        public System.Data.DataSet SelectBarrios(string id_provincia, string id_canton, string id_distrito)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_BARRIOS";
            // All three keys are strings bound to Int parameters; each must hold integer text or
            // the conversion fails when Fill runs the command.
            cmd.Parameters.Add("@id_provincia", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_provincia"].Value = id_provincia;
            cmd.Parameters.Add("@id_canton", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_canton"].Value = id_canton;
            cmd.Parameters.Add("@id_distrito", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_distrito"].Value = id_distrito;
            
            adap.SelectCommand = cmd;
            transaction.Commit();

            adap.Fill(ds);
            sqlCon.Close();
            return ds;
        }
        /// <summary>
        /// Runs localdb.VERIFICAR_EXISTENCIA_PRODUCTOPV for a client, product code and location
        /// name, and returns the single number that the procedure yields.
        /// </summary>
        public int VerificarExistenciaProducto(int id_cliente_ws, string codigo, string nom_localizacion)
        {

            System.Data.SqlClient.SqlCommand cmd = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlDataAdapter adap = new System.Data.SqlClient.SqlDataAdapter();
            System.Data.DataSet ds = new System.Data.DataSet();

            System.Data.SqlClient.SqlConnection sqlCon = new System.Data.SqlClient.SqlConnection(ReconnectionString);
            sqlCon.Open();
            cmd.Connection = sqlCon;
            System.Data.SqlClient.SqlTransaction transaction = sqlCon.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = System.Data.CommandType.StoredProcedure;
            cmd.CommandText = "localdb.VERIFICAR_EXISTENCIA_PRODUCTOPV";
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // The method's codigo argument is sent as @codigo_producto, the procedure's name for
            // it.
            cmd.Parameters.Add("@codigo_producto", System.Data.SqlDbType.VarChar);
            cmd.Parameters["@codigo_producto"].Value = codigo;
            cmd.Parameters.Add("@nom_localizacion", System.Data.SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;

            adap.SelectCommand = cmd;
            transaction.Commit();

            // ExecuteScalar runs the procedure and returns the first column of the first row. If
            // there are no rows it returns null and Convert.ToInt32 gives 0, while a database NULL
            // in that cell makes Convert.ToInt32 throw.
            int n_rows = Convert.ToInt32(cmd.ExecuteScalar());
        
            sqlCon.Close();
            // The connection is closed before the count is returned.
            return n_rows;
        }

    }
}
