/*
 * Runs stored procedures in the localdb schema of a local SQL Server database, and can also build
 * that database from a bundled script. The procedures cover customers, shipping data, product
 * reservations, product code updates, a print queue, ticket printing and synchronisation status.
 * Apart from the script runner, each method builds a SqlCommand, opens a fresh SqlConnection from
 * one of the static connection strings, and starts a local transaction on it. It then binds
 * parameters by name and either executes the procedure or fills a DataSet from it.
 * String-returning methods give back "Transacción Exitosa DB" or an "Error DB:" text, while
 * DataSet-returning methods let exceptions reach the caller.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Configuration;
using AccesoLocalDB.Properties;
using System.Text.RegularExpressions;


namespace AccesoLocalDB
{
    /// <summary>
    /// Data access for the local point-of-sale database. Each public method opens its own
    /// connection, runs one stored procedure in the localdb schema, and closes the connection
    /// again. Methods that return a string report errors as text. Methods that return a DataSet let
    /// exceptions reach the caller.
    /// </summary>
    public partial class AccesoDB
    {
        /// <summary>
        /// These are instance fields, not static like the connection strings, so each AccesoDB
        /// object has its own copy of these two settings, starting at four and five.
        /// </summary>
        private int totalNumberOfTimesToTry = 4;
        private int retryIntervalSeconds = 5;
        /// <summary>
        /// These static fields are read from the configuration file when the type is first used. If
        /// any of the three named entries is missing, the first use of AccesoDB fails with a
        /// TypeInitializationException.
        /// </summary>
        private static string connectionString = ConfigurationManager.ConnectionStrings["WSFentabexPV"].ConnectionString;
        /// <summary>
        /// Reads of print-queue entries, tickets and unsynchronised data use this second connection
        /// string. Writes use connectionString instead.
        /// </summary>
        private static string ReconnectionString = ConfigurationManager.ConnectionStrings["ReWSFentabexPV"].ConnectionString;
        /// <summary>
        /// Points at the server's master database, because the script in inicarLocalDB may have to
        /// create the local database before it exists.
        /// </summary>
        private static string MasterconnectionString = ConfigurationManager.ConnectionStrings["MasterCo"].ConnectionString;
        /// <summary>
        /// This is an instance field that starts as an empty string. No method here reads or writes
        /// it.
        /// </summary>
        private string mensaje = "";
        /// <summary>
        /// Public and static, so any change to this list is shared by every user of the class.
        /// </summary>
        public static List<int> TransientErrorNumbers = new List<int> { 4060, 40197, 40501, 40613, 49918, 49919, 49920, 11001 };
        /// <summary>
        /// The constructor does no work: the connection strings are static and already set by the
        /// type initializer, and the instance fields get their values from their initializers.
        /// </summary>
        public AccesoDB() { }

        /// <summary>
        /// Carries an error Number the same way SqlException does, so code keyed on that number can
        /// be exercised without a real server error.
        /// </summary>
        internal class TestSqlException : ApplicationException
        {
            internal TestSqlException(int testErrorNumber)
            {
                Number = testErrorNumber;
            }

            /// <summary>
            /// The setter is internal, so code in the same assembly can change the number after
            /// construction as well as through the constructor.
            /// </summary>
            internal int Number { get; set; }
        }

        #region INICIARBASEDATOS
        /// <summary>
        /// Builds the local database by running the bundled script resource over the master
        /// connection, one batch at a time. It always returns a status string and never throws, so
        /// callers have to read the text to tell success from failure.
        /// </summary>
        public string inicarLocalDB()
        {
            var baseDir = AppDomain.CurrentDomain.BaseDirectory;
            // The script text comes from the compiled resource, not from a file under the
            // application directory. Changing the database layout therefore means rebuilding with
            // a new resource.
            string script = Resources.localdb;
            string errores = "";
            try
            {
                // One connection is shared by every batch. A USE statement in an early batch
                // therefore stays in effect for the batches after it, because the current database
                // is a session setting.
                using (SqlConnection conn = new SqlConnection(MasterconnectionString))
                {
                    conn.Open();
                    // split script on GO command
                    IEnumerable<string> commandStrings = Regex.Split(script, @"^\s*GO\s*$",
                                            RegexOptions.Multiline | RegexOptions.IgnoreCase);
                    // Multiline makes ^ and $ match at line boundaries, so GO splits the script
                    // only when it stands alone on its own line, in any letter case. GO inside a
                    // statement, or a word such as GOTO, does not split. For example, "CREATE
                    // DATABASE X\nGO\nUSE X\nGO" yields the CREATE batch, the USE batch and an
                    // empty trailing piece.
                    foreach (string commandString in commandStrings)
                    {
                        // Splitting leaves empty or whitespace-only pieces, for example the text
                        // after a final GO. These are skipped because an empty CommandText cannot
                        // be executed.
                        if (commandString.Trim() != "")
                        {
                            using (var command = new SqlCommand(commandString, conn))
                            {
                                // A failing batch is caught here and the loop goes on with the
                                // next one. A single bad batch does not stop the script, and the
                                // method reports each failed batch instead of success.
                                try
                                {
                                    // ExecuteNonQuery sends the whole batch as one command, so the
                                    // batch has to be valid on its own, with no GO inside it.
                                    command.ExecuteNonQuery();
                                }
                                catch (SqlException ex)
                                {
                                    string str = commandString;
                                    // Only the start of a long batch is quoted, to keep the report
                                    // readable. A 250-character batch appears as its first 100
                                    // characters followed by " ...\n...", while a 60-character
                                    // batch appears in full.
                                    if (commandString.Length > 100)
                                    {
                                        str = commandString.Substring(0, 100) + " ...\n...";
                                    }
                                    // Errors build up in order, one message line and one batch
                                    // excerpt per failed batch, so the final text lists every
                                    // failure, not only the first.
                                    errores += ex.Message + "\n" + str + "\n";
                                }
                            }
                        }
                    }
                    // Close runs only after the loop has finished, because each batch error is
                    // caught inside the loop. The using block would also close the connection if
                    // something else threw.
                    conn.Close();
                }
                // Success is decided only by whether any batch failed. A script whose batches all
                // ran gives the fixed success text, and anything else gives "Error DB:" followed
                // by the collected messages.
                return errores == "" ? "BASE DATOS LOCAL, CREADA CORRECTAMENTE" : "Error DB:" + errores;
            }
            catch (Exception ex)
            {
                // This outer handler receives failures outside the per-batch catch, such as a
                // failed Open or a non-SQL exception. The doubled braces in the interpolated
                // string produce a literal "{0}" before the message text.
                return "Error en rollback" + ex.ToString() + $" ~   Message: {{0}}" + ex.Message;
            }
        }
        

        #endregion INICIARBASEDATOS

        /**************************************/
        /*---------- Clientes-----------------*/
        /************************************/
        #region MetodosClientes

        public string ProcesoTiendaVirtualClientes(int id_cliente_ws, string nom_localizacion_virtual, string nom_localizacion_origen, string identificacion_cliente, int id_cliente_virtual, string nombre, string apellido, string empresa, string email, string telefono, string contrasena, string pais, string ciudad, string estado, string direccion, string codigo_postal, Boolean sincronizado, string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            // The using block ensures the connection is disposed on both the return and the
            // exception path, and disposing it rolls back a transaction that was never committed.
            using (var conn = new SqlConnection(connectionString))
            {
                try
                {
                    // Open sits inside the try, so a server that cannot be reached comes back as
                    // "Error DB:" text, not as an exception.
                    conn.Open();
                    cmd.Connection = conn;
                    // The name is only a label for the transaction. If an exception is thrown
                    // before Commit, the transaction stays uncommitted and is rolled back when the
                    // using block disposes the connection.
                    var tran = conn.BeginTransaction("SampleTransaction");
                    // SqlClient refuses to run a command on a connection with a pending local
                    // transaction unless the command's Transaction is set to it. Without this
                    // line, ExecuteNonQuery would throw an InvalidOperationException.
                    cmd.Transaction = tran;
                    cmd.CommandType = CommandType.StoredProcedure;
                    // The name includes the localdb schema, so the procedure is found no matter
                    // what the login's default schema is.
                    cmd.CommandText = "localdb.PROCESO_TIENDA_VIRTUAL_CLIENTES";         //Nombre del SP

                    // String parameters are added without a size, so SqlClient takes the size from
                    // each value. A parameter whose Value is null is not sent at all, so the
                    // procedure either uses its default or reports that the parameter was not
                    // supplied.
                    cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                    cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                    cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.NVarChar);
                    cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;
                    cmd.Parameters.Add("@nom_localizacion_origen", SqlDbType.NVarChar);
                    cmd.Parameters["@nom_localizacion_origen"].Value = nom_localizacion_origen;
                    // Parameters are matched by name, not by position, so their order here does
                    // not have to follow the procedure's signature.
                    cmd.Parameters.Add("@sincronizado", SqlDbType.Bit);
                    // The Boolean is sent as a SQL bit: true becomes 1 and false becomes 0.
                    cmd.Parameters["@sincronizado"].Value = sincronizado;
                    cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
                    cmd.Parameters["@identificacion_cliente"].Value = identificacion_cliente;
                    cmd.Parameters.Add("@id_cliente_virtual", SqlDbType.Int);
                    cmd.Parameters["@id_cliente_virtual"].Value = id_cliente_virtual;
                    cmd.Parameters.Add("@nombre", SqlDbType.NVarChar);
                    cmd.Parameters["@nombre"].Value = nombre;
                    cmd.Parameters.Add("@apellido", SqlDbType.NVarChar);
                    cmd.Parameters["@apellido"].Value = apellido;
                    cmd.Parameters.Add("@empresa", SqlDbType.NVarChar);
                    cmd.Parameters["@empresa"].Value = empresa;
                    cmd.Parameters.Add("@email", SqlDbType.NVarChar);
                    cmd.Parameters["@email"].Value = email;
                    cmd.Parameters.Add("@telefono", SqlDbType.NVarChar);
                    cmd.Parameters["@telefono"].Value = telefono;
                    cmd.Parameters.Add("@pais", SqlDbType.NVarChar);
                    cmd.Parameters["@pais"].Value = pais;
                    cmd.Parameters.Add("@codigo_postal", SqlDbType.NVarChar);
                    cmd.Parameters["@codigo_postal"].Value = codigo_postal;
                    cmd.Parameters.Add("@direccion", SqlDbType.NVarChar);
                    cmd.Parameters["@direccion"].Value = direccion;
                    cmd.Parameters.Add("@ciudad", SqlDbType.NVarChar);
                    cmd.Parameters["@ciudad"].Value = ciudad;
                    cmd.Parameters.Add("@estado", SqlDbType.NVarChar);
                    cmd.Parameters["@estado"].Value = estado;
                    cmd.Parameters.Add("@contrasena", SqlDbType.NVarChar);
                    // The value is passed to the procedure exactly as the caller supplied it. This
                    // method does not transform it in any way.
                    cmd.Parameters["@contrasena"].Value = contrasena;
                    // Usuario and ZonaHoraria are sent as non-Unicode VarChar, unlike the NVarChar
                    // customer fields, so they are converted to the server's code page.
                    cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                    cmd.Parameters["@Usuario"].Value = Usuario;
                    cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                    cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


                    cmd.ExecuteNonQuery();
                    // Commit is reached only when ExecuteNonQuery did not throw. The success text
                    // is returned only after the commit.
                    tran.Commit();
                    // Closing before the return hands the connection back to the pool at once. The
                    // using block then has nothing more to do on this path.
                    conn.Close();
                    return "Transacción Exitosa DB";
                }
                catch (Exception ex)
                {
                    // ex.ToString() includes the exception type and stack trace, not only the
                    // message. Callers that only need to tell the outcome can test for the "Error
                    // DB:" prefix.
                    return "Error DB:" + ex.ToString();
                }
            }
        }
        #endregion MetodosClientes

        /**************************************/
        /*---------- Datos Envio-----------------*/
        /************************************/
        #region MetodosProductos
        public string ProcesoTiendaVirtualClientesDatosEnvio(int id_cliente_ws, int id_tienda_virtual, string nom_localizacion_virtual, string identificacion_cliente, string id_tipo_identificacion
            , string billing_first_name, string billing_last_name, string billing_company, string billing_address1, string billing_address2, string billing_city
            , string billing_state, string billing_postcode, string billing_country, string billing_email, string billing_phone, string shipping_first_name
            , string shipping_last_name, string shipping_company, string shipping_address1, string shipping_address2, string shipping_city, string shipping_state
            , string shipping_postcode, string shipping_country
            , string Usuario, string ZonaHoraria)
        {
            // Each call builds its own command and connection, so one AccesoDB instance can serve
            // calls one after another without any leftover parameters.
            var cmd = new SqlCommand(); var adapter = new SqlDataAdapter(); var ds = new DataSet();
            using (var conn = new SqlConnection(connectionString))
            {
                try
                {
                    conn.Open();
                    cmd.Connection = conn;
                    var tran = conn.BeginTransaction("SampleTransaction");
                    cmd.Transaction = tran;
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "localdb.PROCESO_TIENDA_VIRTUAL_CLIENTES_DATOS_ENVIO";
                    // Add(...).Value sets the same thing as the two-step form used in the other
                    // methods.
                    cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                    cmd.Parameters.Add("@id_tienda_virtual", SqlDbType.Int).Value = id_tienda_virtual;
                    cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.NVarChar).Value = nom_localizacion_virtual;
                    cmd.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar).Value = identificacion_cliente;
                    // The identification type is taken and sent as text, not as a number.
                    cmd.Parameters.Add("@id_tipo_identificacion", SqlDbType.NVarChar).Value = id_tipo_identificacion;
                    cmd.Parameters.Add("@billing_first_name", SqlDbType.NVarChar).Value = billing_first_name;
                    cmd.Parameters.Add("@billing_last_name", SqlDbType.NVarChar).Value = billing_last_name;
                    cmd.Parameters.Add("@billing_company", SqlDbType.NVarChar).Value = billing_company;
                    // The C# argument billing_address1 is bound to the procedure parameter
                    // @billing_address_1, with the extra underscore. The same applies to the other
                    // address lines, so the parameter names must match the procedure and not the
                    // argument names.
                    cmd.Parameters.Add("@billing_address_1", SqlDbType.NVarChar).Value = billing_address1;
                    cmd.Parameters.Add("@billing_address_2", SqlDbType.NVarChar).Value = billing_address2;
                    cmd.Parameters.Add("@billing_city", SqlDbType.NVarChar).Value = billing_city;
                    cmd.Parameters.Add("@billing_state", SqlDbType.NVarChar).Value = billing_state;
                    cmd.Parameters.Add("@billing_postcode", SqlDbType.NVarChar).Value = billing_postcode;
                    cmd.Parameters.Add("@billing_country", SqlDbType.NVarChar).Value = billing_country;
                    cmd.Parameters.Add("@billing_email", SqlDbType.NVarChar).Value = billing_email;
                    cmd.Parameters.Add("@billing_phone", SqlDbType.NVarChar).Value = billing_phone;
                    cmd.Parameters.Add("@shipping_first_name", SqlDbType.NVarChar).Value = shipping_first_name;
                    cmd.Parameters.Add("@shipping_last_name", SqlDbType.NVarChar).Value = shipping_last_name;
                    cmd.Parameters.Add("@shipping_company", SqlDbType.NVarChar).Value = shipping_company;
                    cmd.Parameters.Add("@shipping_address_1", SqlDbType.NVarChar).Value = shipping_address1;
                    cmd.Parameters.Add("@shipping_address_2", SqlDbType.NVarChar).Value = shipping_address2;
                    cmd.Parameters.Add("@shipping_city", SqlDbType.NVarChar).Value = shipping_city;
                    cmd.Parameters.Add("@shipping_state", SqlDbType.NVarChar).Value = shipping_state;
                    cmd.Parameters.Add("@shipping_postcode", SqlDbType.NVarChar).Value = shipping_postcode;
                    cmd.Parameters.Add("@shipping_country", SqlDbType.NVarChar).Value = shipping_country;
                    // Usuario and ZonaHoraria are added in two steps and sent as VarChar, the same
                    // way as in the customer method.
                    cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                    cmd.Parameters["@Usuario"].Value = Usuario;
                    cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                    cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                    // Any error from the procedure, the commit or the close lands in the catch
                    // below and comes back as text, so this method does not throw after the using
                    // block has started.
                    cmd.ExecuteNonQuery();
                    tran.Commit();
                    conn.Close();
                    return "Transacción Exitosa DB";
                }
                catch (Exception ex)
                {
                    return "Error DB:" + ex.ToString();
                }
            }
        }
        #endregion MetodosProductos
        /**************************************/
        /*---------- Eliminar Productos Reservados-----------------*/
        /************************************/
        #region MetodosProductos
        public DataSet EliminarProductoTiendaVirtualReserva(int id_cliente_ws, string codigo_producto_origen,
            string nom_localizacion_virtual, string nom_localizacion_origen, int id_producto_virtual, string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            using (var conn = new SqlConnection(connectionString))
            {
                // There is no try here, so a failed Open, an error raised by the procedure or a
                // failed Fill reaches the caller as an exception.
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.ELIMINAR_PRODUCTO_TIENDA_VIRTUAL";         //Nombre del SP

                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@codigo_producto_origen", SqlDbType.NVarChar);
                cmd.Parameters["@codigo_producto_origen"].Value = codigo_producto_origen;
                cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.NVarChar);
                cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;
                cmd.Parameters.Add("@nom_localizacion_origen", SqlDbType.NVarChar);
                cmd.Parameters["@nom_localizacion_origen"].Value = nom_localizacion_origen;
                cmd.Parameters.Add("@id_producto_virtual", SqlDbType.Int);
                cmd.Parameters["@id_producto_virtual"].Value = id_producto_virtual;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The procedure runs only when Fill executes the command. Building the adapter
                // does not run it.
                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                // Fill opens nothing, because the connection is already open. It adds one table
                // per result set, named "Table", "Table1" and so on, so a procedure returning two
                // result sets gives ds.Tables["Table"] and ds.Tables["Table1"].
                adapter.Fill(ds);
                conn.Close();
                // If the procedure returns no result set, the DataSet comes back with zero tables,
                // not null. Callers should check Tables.Count before reading Tables[0].
                return ds;
            }
        }

        #endregion MetodosProductos
        /**************************************/
        /*---------- Actualizar Codigos Cabys-----------------*/
        /************************************/
        #region MetodosCabys
        public DataSet UpdateCodigoCabysProducto(int pIdClienteWS, string codigo_producto, string codigo_cabys, string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            using (var conn = new SqlConnection(connectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.UPDATE_CODIGOS_CABYS_PRODUCTO";
                // set up the parameters

                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                // The argument named pIdClienteWS is bound to @id_cliente_ws.
                cmd.Parameters["@id_cliente_ws"].Value = pIdClienteWS;
                cmd.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                cmd.Parameters["@codigo_producto"].Value = codigo_producto;
                cmd.Parameters.Add("@codigo_cabys", SqlDbType.NVarChar);
                cmd.Parameters["@codigo_cabys"].Value = codigo_cabys;
                // In this method Usuario and ZonaHoraria are sent as NVarChar, whereas the other
                // methods send them as VarChar.
                cmd.Parameters.Add("@Usuario", SqlDbType.NVarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.NVarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


                // execute the command
                adapter = new SqlDataAdapter(cmd);
                // Fill runs the procedure inside the transaction, and Commit follows it. If Fill
                // throws, Commit is never reached, and disposing the connection rolls the work
                // back.
                adapter.Fill(ds);
                tran.Commit();
                conn.Close();
                return ds;
            }
        }
        #endregion MetodosCabys
        /**************************************/
        /* Eliminar Pendientes Impresion cola  */
        /************************************/
        #region MetodosImpresionCola
        public DataSet EliminarPendientesImpresionCola(int id_cliente_ws, string nom_localizacion,
            int id_impresion_cola, string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            using (var conn = new SqlConnection(connectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.ELIMINAR_PENDIENTES_IMPRESION_COLA";
                // set up the parameters

                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                // Both the client id and the queue entry id are passed, together with the location
                // name, so the procedure receives all three as keys for the delete.
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@id_impresion_cola", SqlDbType.Int);
                cmd.Parameters["@id_impresion_cola"].Value = id_impresion_cola;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // execute the command

                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                adapter.Fill(ds);
                conn.Close();
                return ds;
            }
        }
        /**************************************/
        /* Select Pendientes Impresion cola    */
        /************************************/
        public DataSet SelectPendientesImpresionColaEstado(int id_cliente_ws, string nom_localizacion,
            string estado)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            // This read goes through ReconnectionString, so it can reach a different server or use
            // different settings from the writes that use connectionString.
            using (var conn = new SqlConnection(ReconnectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.SELECT_PENDIENTES_IMPRESION_COLA";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
                // nom_localizacion is sent as VarChar here, while the delete method sends it as
                // NVarChar.
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;
                // The estado filter is passed through unchanged, and the procedure decides which
                // queue entries match it.
                cmd.Parameters.Add("@estado", SqlDbType.VarChar).Value = estado;

                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                adapter.Fill(ds);
                conn.Close();
                return ds;
            }
        }
        #endregion MetodosImpresionCola
        /**************************************/
        /*---------- Actualizar Impresion Cola-----------------*/
        /************************************/
        #region MetodosImpresionCola

        public string ProcesoPendienteImpresionColas(int id_cliente_ws, int id_facturaPV, string nom_localizacion,
            string nombre_tipo, string texto_impresion, string estado, string detalles_estado, int id_impresion_cola,
            string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            // Writes to the print queue use connectionString, while reads of the same queue use
            // ReconnectionString.
            using (var conn = new SqlConnection(connectionString))
            {
                try
                {
                    conn.Open();
                    cmd.Connection = conn;
                    var tran = conn.BeginTransaction("SampleTransaction");
                    cmd.Transaction = tran;
                    cmd.CommandType = CommandType.StoredProcedure;
                    cmd.CommandText = "localdb.PROCESO_PENDIENTES_IMPRESION_COLA";

                    cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                    cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                    cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                    cmd.Parameters["@id_facturaPV"].Value = id_facturaPV;
                    // nom_localizacion is sent as VarChar here, matching the queue select but not
                    // the queue delete.
                    cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                    cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                    cmd.Parameters.Add("@nombre_tipo", SqlDbType.VarChar).Value = nombre_tipo;
                    // The print text has no declared size, so SqlClient sizes the parameter from
                    // the actual string. A long ticket is therefore sent whole and not cut to a
                    // fixed length.
                    cmd.Parameters.Add("@texto_impresion", SqlDbType.VarChar).Value = texto_impresion;
                    cmd.Parameters.Add("@estado", SqlDbType.VarChar).Value = estado;
                    cmd.Parameters.Add("@detalles_estado", SqlDbType.VarChar).Value = detalles_estado;
                    // The queue entry id travels with the invoice id, so the same procedure
                    // receives both values together.
                    cmd.Parameters.Add("@id_impresion_cola", SqlDbType.Int).Value = id_impresion_cola;
                    cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                    cmd.Parameters["@Usuario"].Value = Usuario;
                    cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                    cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                    // execute the command
                    cmd.ExecuteNonQuery();
                    tran.Commit();
                    conn.Close();
                    return "Transacción Exitosa DB";
                }
                catch (Exception ex)
                {
                    return "Error DB:" + ex.ToString();
                }
            }

        }
        /******************************************************/
        /* Proceso Imprimir ticket en ventas de pedidos        */
        /*****************************************************/
        public DataSet ProcesoImprimirTicketImprimirPedidos(int id_cliente_ws, int id_facturaPV, string nombre_tipo)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            // The ticket data is read through ReconnectionString, like the other print-queue
            // reads.
            using (var conn = new SqlConnection(ReconnectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.SELECT_IMPRIMIR_FACTURA_VENTA_PEDIDOS";
                // set up the parameters

                cmd.Parameters.Add("@pi_id_cliente_ws", SqlDbType.Int);
                // This procedure names its parameters with a pi_ prefix. id_cliente_ws is bound to
                // @pi_id_cliente_ws, and the next parameter binds id_facturaPV to @pi_id_factura,
                // so the names differ from the other queue procedures.
                cmd.Parameters["@pi_id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@pi_id_factura", SqlDbType.Int);
                cmd.Parameters["@pi_id_factura"].Value = id_facturaPV;
                // nombre_tipo is the only parameter here without the pi_ prefix.
                cmd.Parameters.Add("@nombre_tipo", SqlDbType.VarChar).Value = nombre_tipo;


                // execute the command

                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                adapter.Fill(ds);
                conn.Close();
                return ds;
            }
        }


        #endregion MetodosImpresionCola
        /**********************/
        /*---Sincronizar-----*/
        /********************/

        #region MetodosSincronizar

        public string UpdateDatosParaSincronizarFactura(int id_cliente_ws, int id_facturaPV,
            string sucursal, string nro_terminal, string nom_localizacion, string tipo_documento_envio_hacienda,
            string notificar_email_regimen_simplificado, string correos_enviar_documento, string nombre_cliente_enviar_documento,
            string Usuario, string ZonaHoraria)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();

            // This connection is not wrapped in using. It is closed only on the success path, and
            // on the error paths it is left to be collected.
            var conn = new SqlConnection(connectionString);
            cmd.Connection = conn;
            // Open and BeginTransaction sit outside the try, so a failure to connect throws to the
            // caller instead of being returned as "Error DB:".
            conn.Open();
            // The transaction is declared before the try so that the catch below can roll it back
            // explicitly. The other methods rely on disposing the connection to do that.
            SqlTransaction tran = conn.BeginTransaction("SampleTransaction");
            try
            {

                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.UPDATE_DATOS_PARA_SINCRONIZAR_FACTURA";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                // From here on, parameters are added with the one-step Add(...).Value form. Only
                // Usuario and ZonaHoraria use the two-step form.
                cmd.Parameters.Add("@id_facturaPV", SqlDbType.Int).Value = id_facturaPV;
                cmd.Parameters.Add("@sucursal", SqlDbType.NVarChar).Value = sucursal;
                cmd.Parameters.Add("@nro_terminal", SqlDbType.NVarChar).Value = nro_terminal;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar).Value = nom_localizacion;
                cmd.Parameters.Add("@tipo_documento_envio_hacienda", SqlDbType.NVarChar).Value = tipo_documento_envio_hacienda;
                // The notification flag is taken as a string and sent as NVarChar, not as a bit.
                cmd.Parameters.Add("@notificar_email_regimen_simplificado", SqlDbType.NVarChar).Value = notificar_email_regimen_simplificado;
                cmd.Parameters.Add("@correos_enviar_documento", SqlDbType.NVarChar).Value = correos_enviar_documento;
                cmd.Parameters.Add("@nombre_cliente_enviar_documento", SqlDbType.NVarChar).Value = nombre_cliente_enviar_documento;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;


                cmd.ExecuteNonQuery();
                tran.Commit();
                // Close is called only here, on the path where the commit succeeded.
                conn.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // Rollback can throw itself, for example when the connection has already broken.
                // That second error is returned in place of the original one.
                try
                {
                    // An explicit Rollback undoes the procedure's work at once. Only then is the
                    // original error returned.
                    tran.Rollback();
                    return "Error DB:" + ex.ToString();
                }
                catch (Exception ex2)
                {
                    // Like inicarLocalDB, this builds its text with a literal "{0}" ahead of the
                    // message.
                    return "Error en rollback" + ex2.ToString() + $" ~   Message: {{0}}" + ex2.Message;
                }
            }
        }
        /***** Select clientes y productos a sincronizar ***/
        public DataSet SelectClientesYProductosNoSincronizados(int id_cliente_ws)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            // This read and the one below go through ReconnectionString.
            using (var conn = new SqlConnection(ReconnectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.SELECT_CLIENTES_PRODUCTOS_NO_SINCRONIZADOS";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                // The client id is the only parameter, and the procedure picks out the
                // unsynchronised customers and products itself.
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                // One call can return several result sets, so the caller gets them as separate
                // tables in the order the procedure produces them.
                adapter.Fill(ds);
                conn.Close();
                return ds;
            }

        }

        /// <summary>
        /// Obtiene las facturas y pagos no sincronizados
        /// </summary>
        public DataSet SelectFacturasYPagosNoSincronizados(int id_cliente_ws, string manual)
        {
            var cmd = new SqlCommand();
            var adapter = new SqlDataAdapter();
            var ds = new DataSet();
            using (var conn = new SqlConnection(ReconnectionString))
            {
                conn.Open();
                cmd.Connection = conn;
                var tran = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = tran;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.SELECT_FACTURAS_PAGOS_NO_SINCRONIZADAS";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                // manual is passed through unchanged as text. What it selects is decided inside
                // the procedure.
                cmd.Parameters.Add("@manual", SqlDbType.NVarChar);
                // Because the parameter is NVarChar with no declared size, any string length is
                // accepted. A null manual leaves the parameter unsent, as with the other string
                // parameters.
                cmd.Parameters["@manual"].Value = manual;

                adapter = new SqlDataAdapter(cmd);
                tran.Commit();
                // The invoices and payments come back as tables named "Table", "Table1" and so on,
                // in the order the procedure returns its result sets.
                adapter.Fill(ds);
                conn.Close();
                return ds;
            }
        }
        #endregion MetodosSincronizar

    }
}
