/*
 * Wraps stored procedures in the localdb schema for a client's phones, activities and addresses,
 * product discounts and products, plus reads of those records and of daily cash-box income and
 * expenses. Each method builds its own SqlConnection, SqlCommand and local transaction, so no
 * connection or transaction is shared between calls and the methods can be called in any order.
 * The Proceso methods run a procedure with ExecuteNonQuery, commit, and turn any exception into a
 * returned string. The Select methods commit and then fill a DataSet with whatever result sets the
 * procedure returns, letting exceptions reach the caller. Connection text comes from
 * connectionString, or from ReconnectionString for the four cash-box reads.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Sends one phone record for a client to PROCESO_TELEFONOS inside a local transaction and
        /// reports the outcome as text rather than by exception. The string "Transacción Exitosa
        /// DB" means the procedure ran and the commit went through. Anything that throws from Open
        /// through Commit yields "Error DB:" followed by the exception text instead.
        /// </summary>
        public string Procesotelefonos(int id_cliente_ws,string id_tipo_identificacion,string  identificacion_cliente,int id_tipo_telefono,string id_pais,
            long telefono,string ind_principal,string EsClienteFentabex,string Usuario,string ZonaHoraria)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            // A fresh connection is made for every call. It is opened only inside the try, so a
            // failure to open is also reported through the returned string rather than thrown.
            SqlConnection conn = new SqlConnection(connectionString);


            try
            {
                conn.Open();
                // SqlClient requires a command on a connection with a pending local transaction to
                // carry that transaction, otherwise ExecuteNonQuery throws; that is why the
                // command gets both the connection and the transaction before it runs.
                oCommandSQL.Connection = conn;
                // Start a local transaction.
                SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

                // Enlist a command in the current transaction.
                oCommandSQL.Transaction = sqlTran;
                // The command text is taken as a procedure name, so the parameters below bind by
                // name to the procedure's own parameters. Their order here does not matter, but
                // each name must match the procedure exactly.
                oCommandSQL.CommandType = CommandType.StoredProcedure;
                oCommandSQL.CommandText = "localdb.PROCESO_TELEFONOS";

                // No Size is given for any text parameter, so each one's size follows the length
                // of the value passed. A null string is stored as a C# null rather than
                // DBNull.Value, and SqlClient then sends no value for that parameter, leaving the
                // procedure's default or an error.
                oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

                oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

                oCommandSQL.Parameters.Add("@id_tipo_telefono", SqlDbType.Int);
                oCommandSQL.Parameters["@id_tipo_telefono"].Value = id_tipo_telefono;

                oCommandSQL.Parameters.Add("@id_pais", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@id_pais"].Value = id_pais;

                // The phone number travels as a 64-bit integer, so leading zeros are not kept: a
                // number typed as 0812 arrives as 812.
                oCommandSQL.Parameters.Add("@telefono", SqlDbType.BigInt);
                oCommandSQL.Parameters["@telefono"].Value = telefono;

                oCommandSQL.Parameters.Add("@indicador_principal", SqlDbType.VarChar);
                oCommandSQL.Parameters["@indicador_principal"].Value = ind_principal;

                oCommandSQL.Parameters.Add("@EsClienteFentabex", SqlDbType.VarChar);
                oCommandSQL.Parameters["@EsClienteFentabex"].Value = EsClienteFentabex;

                oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Usuario"].Value = Usuario;

                oCommandSQL.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                oCommandSQL.Parameters["@ZonaHoraria"].Value = ZonaHoraria;



                // Any error raised by the procedure surfaces here as an exception, so the Commit
                // below is reached only when the call succeeded. The row count that
                // ExecuteNonQuery returns is discarded.
                oCommandSQL.ExecuteNonQuery();
                // The commit has to come after ExecuteNonQuery and before Close. Closing a
                // connection with a pending transaction rolls the work back.
                sqlTran.Commit();

                conn.Close();
                return "Transacción Exitosa DB";
            }

            catch (Exception ex)
            {

                // No explicit Rollback is issued; Close discards any transaction that was begun
                // but not committed.
                conn.Close();
                // ex.ToString() carries the exception type, message and stack trace, so the caller
                // receives more than the bare message.
                return "Error DB:" + ex.ToString();
            }
        }


        /// <summary>
        /// Records an activity entry for a client at a named location through
        /// PROCESO_CLIENTE_WS_ACTIVIDADES. It follows the same open, run, commit and close sequence
        /// as Procesotelefonos and returns the same success and error strings.
        /// </summary>
        public string ProcesoClienteActividades(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, string codigo,
        int id_cliente_actividad, string nom_localizacion, string ind_principal, string EsClienteFentabex,
        string Usuario, string ZonaHoraria)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);


            try
            {
                conn.Open();
                oCommandSQL.Connection = conn;
                // Start a local transaction.
                SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

                // Enlist a command in the current transaction.
                oCommandSQL.Transaction = sqlTran;
                // As in every method here, the procedure is addressed with its localdb schema
                // prefix.
                oCommandSQL.CommandType = CommandType.StoredProcedure;
                oCommandSQL.CommandText = "localdb.PROCESO_CLIENTE_WS_ACTIVIDADES";

                oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

                oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

                oCommandSQL.Parameters.Add("@codigo", SqlDbType.VarChar);
                oCommandSQL.Parameters["@codigo"].Value = codigo;

                // @id_cliente_actividad is declared VarChar while the argument is an int, so
                // SqlClient sends the number as text: 15 goes as "15".
                oCommandSQL.Parameters.Add("@id_cliente_actividad", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_cliente_actividad"].Value = id_cliente_actividad;

                // nom_localizacion is sent as NVarChar here, whereas ProcesoDescuentoPV sends the
                // same name as VarChar.
                oCommandSQL.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@nom_localizacion"].Value = nom_localizacion;

                oCommandSQL.Parameters.Add("@indicador_principal", SqlDbType.VarChar);
                oCommandSQL.Parameters["@indicador_principal"].Value = ind_principal;

                oCommandSQL.Parameters.Add("@EsClienteFentabex", SqlDbType.VarChar);
                oCommandSQL.Parameters["@EsClienteFentabex"].Value = EsClienteFentabex;

                oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Usuario"].Value = Usuario;

                oCommandSQL.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                oCommandSQL.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // A procedure error throws here and skips the commit.
                oCommandSQL.ExecuteNonQuery();
                sqlTran.Commit();

                conn.Close();
                return "Transacción Exitosa DB";
            }

            catch (Exception ex)
            {

                // Close on the error path ends the uncommitted transaction along with the
                // connection.
                conn.Close();
                return "Error DB:" + ex.ToString();
            }
        }


        /// <summary>
        /// Sends one address for a client to PROCESO_DIRECCIONES in its own transaction. The
        /// address is passed as four separate location codes plus sennas, all as text.
        /// </summary>
        public string Procesodirecciones(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente,
        string id_provincia, string id_canton, string id_distrito, string id_barrio, string sennas, string ind_principal,
        string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);


            try
            {
                conn.Open();
                oCommandSQL.Connection = conn;
                // Start a local transaction.
                SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

                // Enlist a command in the current transaction.
                oCommandSQL.Transaction = sqlTran;
                oCommandSQL.CommandType = CommandType.StoredProcedure;
                oCommandSQL.CommandText = "localdb.PROCESO_DIRECCIONES";

                oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

                oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

                // The province, canton, district and barrio codes are forwarded exactly as given.
                // Nothing on this side checks that they exist or that they belong together.
                oCommandSQL.Parameters.Add("@id_provincia", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_provincia"].Value = id_provincia;

                oCommandSQL.Parameters.Add("@id_canton", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_canton"].Value = id_canton;

                oCommandSQL.Parameters.Add("@id_distrito", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_distrito"].Value = id_distrito;

                oCommandSQL.Parameters.Add("@id_barrio", SqlDbType.VarChar);
                oCommandSQL.Parameters["@id_barrio"].Value = id_barrio;

                oCommandSQL.Parameters.Add("@sennas", SqlDbType.VarChar);
                oCommandSQL.Parameters["@sennas"].Value = sennas;

                oCommandSQL.Parameters.Add("@indicador_principal", SqlDbType.VarChar);
                oCommandSQL.Parameters["@indicador_principal"].Value = ind_principal;

                oCommandSQL.Parameters.Add("@EsClienteFentabex", SqlDbType.VarChar);
                oCommandSQL.Parameters["@EsClienteFentabex"].Value = EsClienteFentabex;

                oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Usuario"].Value = Usuario;

                oCommandSQL.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                oCommandSQL.Parameters["@ZonaHoraria"].Value = ZonaHoraria;



                // Procedure errors throw here, leaving the commit undone, and the catch returns
                // them as text.
                oCommandSQL.ExecuteNonQuery();
                sqlTran.Commit();

                conn.Close();
                return "Transacción Exitosa DB";
            }

            catch (Exception ex)
            {

                conn.Close();
                return "Error DB:" + ex.ToString();
            }
        }


        /// <summary>
        /// Writes a discount for one product through PROCESO_DESCUENTOPV. Unlike the client
        /// methods, it takes no identification type, identification number or EsClienteFentabex
        /// flag; the only client value sent is id_cliente_ws.
        /// </summary>
        public string ProcesoDescuentoPV(int id_cliente_ws, string codigo_producto, string id_descuento, decimal tarifadescuento,
            string Activo,string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);


            try
            {
                conn.Open();
                oCommandSQL.Connection = conn;
                // Start a local transaction.
                SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

                // Enlist a command in the current transaction.
                oCommandSQL.Transaction = sqlTran;
                oCommandSQL.CommandType = CommandType.StoredProcedure;
                oCommandSQL.CommandText = "localdb.PROCESO_DESCUENTOPV";

                oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                oCommandSQL.Parameters.Add("@codigo_producto", SqlDbType.VarChar);
                oCommandSQL.Parameters["@codigo_producto"].Value = codigo_producto;

                oCommandSQL.Parameters.Add("@id_descuento", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@id_descuento"].Value = id_descuento;

                // tarifadescuento is passed as a .NET decimal, so a rate such as 12.5 keeps its
                // exact digits on the way to the server. Any value, including zero or a negative
                // number, is forwarded unchanged.
                oCommandSQL.Parameters.Add("@tarifadescuento", SqlDbType.Decimal);
                oCommandSQL.Parameters["@tarifadescuento"].Value = tarifadescuento;

                oCommandSQL.Parameters.Add("@Activo", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Activo"].Value = Activo;

                oCommandSQL.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                oCommandSQL.Parameters["@nom_localizacion"].Value = nom_localizacion;

                oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Usuario"].Value = Usuario;

                oCommandSQL.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                oCommandSQL.Parameters["@ZonaHoraria"].Value = ZonaHoraria;



                // Same order as the other Proceso methods: run, commit, close, then return the
                // fixed success text.
                oCommandSQL.ExecuteNonQuery();
                sqlTran.Commit();

                conn.Close();
                return "Transacción Exitosa DB";
            }

            catch (Exception ex)
            {

                conn.Close();
                return "Error DB:" + ex.ToString();
            }
        }


        /// <summary>
        /// Returns the DataSet filled from SELECT_DESCUENTOPV for one client and product code.
        /// There is no try block, so an exception from Open, the procedure call or Fill propagates
        /// to the caller.
        /// </summary>
        public DataSet SelectDescuentoPV(int id_cliente_ws, string codigo_producto )
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_DESCUENTOPV";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@codigo_producto", SqlDbType.VarChar);
            oCommandSQL.Parameters["@codigo_producto"].Value = codigo_producto;

            // The adapter wraps the same command, so it reuses the open connection and the
            // parameters set above.
            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            // Commit runs before Fill, so the transaction has already ended when the rows are
            // read.
            sqlTran.Commit();
            // Because the connection is already open, Fill leaves it open, and the Close below is
            // what releases it. Each result set from the procedure becomes a table in oDatos,
            // named Table, Table1 and so on. If the procedure returns none, the DataSet has no
            // tables.
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }


        /// <summary>
        /// Funciones para mostrar todos los datos de clientes y sus datos relacionados
        /// </summary>

        public DataSet SelectCorreosClientes(int id_cliente_ws, string id_tipo_identificacion, 
            string identificacion_cliente, string pEsClienteFentabex = "N")
        {
            // Reads a client's email records from SELECT_CORREOS_CLIENTES. pEsClienteFentabex
            // defaults to "N" when the caller omits it; the other three client reads that follow
            // have no default and require it.
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_CORREOS_CLIENTES";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            
            oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
            oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            // identificacion_cliente goes as VarChar in the reads, while the Proceso methods send
            // it as NVarChar.
            oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            // The flag is sent as Char with no Size, so its length follows the value: "N" goes as
            // one character.
            oCommandSQL.Parameters.Add("@esClienteFentabex", SqlDbType.Char);
            oCommandSQL.Parameters["@esClienteFentabex"].Value = pEsClienteFentabex;
            

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }

        /// <summary>
        /// The same lookup as SelectCorreosClientes, run against SELECT_TELEFONOS_CLIENTES,
        /// returning the client's phone rows.
        /// </summary>
        public DataSet SelecttelefonosClientes(int id_cliente_ws, string id_tipo_identificacion,
            string identificacion_cliente, string pEsClienteFentabex)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_TELEFONOS_CLIENTES";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
            oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            oCommandSQL.Parameters.Add("@esClienteFentabex", SqlDbType.Char);
            oCommandSQL.Parameters["@esClienteFentabex"].Value = pEsClienteFentabex;


            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            // Fill adds one table per result set. The caller reads them from the returned DataSet
            // after the connection is closed.
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }


        /// <summary>
        /// The same lookup pattern, run against SELECT_DIRECCIONES_CLIENTES, returning the client's
        /// address rows.
        /// </summary>
        public DataSet SelectDireccionesClientes(int id_cliente_ws, string id_tipo_identificacion,
            string identificacion_cliente, string pEsClienteFentabex)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_DIRECCIONES_CLIENTES";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
            oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            oCommandSQL.Parameters.Add("@esClienteFentabex", SqlDbType.Char);
            oCommandSQL.Parameters["@esClienteFentabex"].Value = pEsClienteFentabex;


            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }

        /// <summary>
        /// The same lookup pattern, run against SELECT_CLIENTE_WS_ACTIVIDADES, returning the
        /// client's activity rows.
        /// </summary>
        public DataSet SelectActividadesCliente(int id_cliente_ws, string id_tipo_identificacion,
            string identificacion_cliente, string pEsClienteFentabex)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_CLIENTE_WS_ACTIVIDADES";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
            oCommandSQL.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            oCommandSQL.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            oCommandSQL.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            oCommandSQL.Parameters.Add("@esClienteFentabex", SqlDbType.Char);
            oCommandSQL.Parameters["@esClienteFentabex"].Value = pEsClienteFentabex;


            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }

        /// <summary>
        /// Reads activity rows by client and location name only. It passes no identification values
        /// and no flag, unlike SelectActividadesCliente.
        /// </summary>
        public DataSet SelectActividadesLocalizacion(int id_cliente_ws, string nom_localizacion)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_CLIENTE_WS_ACTIVIDADES_LOCALIZACION";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            oCommandSQL.Parameters["@nom_localizacion"].Value = nom_localizacion;

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }

        /// <summary>
        /// Reads a user's cash-box expenses from SELECT_GASTOS_CAJA_DIARIO. This and the other
        /// three cash-box reads open their connection with ReconnectionString rather than
        /// connectionString, so they can reach a different database than the rest of this class.
        /// </summary>
        public DataSet SelectGastosCajaUsuario(int id_cliente_ws, string Usuario)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(ReconnectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_GASTOS_CAJA_DIARIO";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Usuario"].Value = Usuario;

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }


        /// <summary>
        /// Like SelectGastosCajaUsuario, with a starting date added for
        /// SELECT_GASTOS_CAJA_DIARIO_FECHA.
        /// </summary>
        public DataSet SelectGastosCajaUsuariofecha(int id_cliente_ws, string Usuario, string fecha)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(ReconnectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_GASTOS_CAJA_DIARIO_FECHA";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Usuario"].Value = Usuario;

            // fecha is sent to @Fecha_ini as VarChar text exactly as given. Nothing here parses or
            // formats it, so the string format the caller uses is what the procedure receives.
            oCommandSQL.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Fecha_ini"].Value = fecha;

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }

        /// <summary>
        /// Reads a user's cash-box income from SELECT_INGRESOS_CAJA_DIARIO, also through
        /// ReconnectionString.
        /// </summary>
        public DataSet SelectIngresosCajaUsuario(int id_cliente_ws, string Usuario)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(ReconnectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_INGRESOS_CAJA_DIARIO";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Usuario"].Value = Usuario;

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }


        /// <summary>
        /// The income counterpart of SelectGastosCajaUsuariofecha, calling
        /// SELECT_INGRESOS_CAJA_DIARIO_FECHA with the same text date parameter.
        /// </summary>
        public DataSet SelectIngresosCajaUsuariofecha(int id_cliente_ws, string Usuario, string fecha)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(ReconnectionString);

            conn.Open();
            oCommandSQL.Connection = conn;
            // Start a local transaction.
            SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

            // Enlist a command in the current transaction.
            oCommandSQL.Transaction = sqlTran;
            oCommandSQL.CommandType = CommandType.StoredProcedure;
            oCommandSQL.CommandText = "localdb.SELECT_INGRESOS_CAJA_DIARIO_FECHA";

            oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Usuario"].Value = Usuario;

            // As in the expense version, the date goes as unparsed VarChar text.
            oCommandSQL.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            oCommandSQL.Parameters["@Fecha_ini"].Value = fecha;

            SqlDataAdapter da = (new SqlDataAdapter(oCommandSQL));

            sqlTran.Commit();
            da.Fill(oDatos);

            conn.Close();
            return oDatos;
        }
        /// <summary>
        /// Sends a full product record to PROCESO_PRODUCTOSPV in one transaction: codes, name,
        /// category, location, units, stock levels, purchase price, margin, three sale prices and
        /// flags. Its 26 arguments map one to one, by name, to procedure parameters. Adding a field
        /// therefore means changing both the signature and the parameter block below.
        /// </summary>
        public string ProcesoProductosPV(int id_cliente_ws, string codigo_producto, string nom_producto, string id_tipo_producto, string cod_proveedor, string cod_tipo_producto, string CodigoCategoria, string nom_localizacion, int id_unidadmedida, string id_unidadmedidapv, string tamano, decimal existencia_actual, decimal existencia_min, decimal unidades_reponer, decimal precio_compra, decimal utilidad_porcentual, decimal precio_venta, decimal precio_venta2, decimal precio_venta3, string actualizar_precioconcompra, string Observaciones, string Activo, string Compuesto, int numDocumentoOrdenES, string Usuario, string ZonaHoraria)
        {
            SqlCommand oCommandSQL = new SqlCommand();
            SqlDataAdapter oAdaptador = new SqlDataAdapter();
            DataSet oDatos = new DataSet();
            SqlConnection conn = new SqlConnection(connectionString);


            try
            {
                conn.Open();
                oCommandSQL.Connection = conn;
                // Start a local transaction.
                SqlTransaction sqlTran = conn.BeginTransaction("SampleTransaction");

                // Enlist a command in the current transaction.
                oCommandSQL.Transaction = sqlTran;
                oCommandSQL.CommandType = CommandType.StoredProcedure;
                oCommandSQL.CommandText = "localdb.PROCESO_PRODUCTOSPV";

                oCommandSQL.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                oCommandSQL.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                oCommandSQL.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@codigo_producto"].Value = codigo_producto;

                oCommandSQL.Parameters.Add("@nom_producto", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@nom_producto"].Value = nom_producto;

                // id_tipo_producto goes as Char; with no Size set, its length follows the string
                // passed.
                oCommandSQL.Parameters.Add("@id_tipo_producto", SqlDbType.Char);
                oCommandSQL.Parameters["@id_tipo_producto"].Value = id_tipo_producto;

                oCommandSQL.Parameters.Add("@cod_proveedor", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@cod_proveedor"].Value = cod_proveedor;

                oCommandSQL.Parameters.Add("@cod_tipo_producto", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@cod_tipo_producto"].Value = cod_tipo_producto;

                oCommandSQL.Parameters.Add("@CodigoCategoria", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@CodigoCategoria"].Value = CodigoCategoria;

                oCommandSQL.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@nom_localizacion"].Value = nom_localizacion;

                oCommandSQL.Parameters.Add("@id_unidadmedida", SqlDbType.Int);
                oCommandSQL.Parameters["@id_unidadmedida"].Value = id_unidadmedida;

                oCommandSQL.Parameters.Add("@id_unidadmedidapv", SqlDbType.NVarChar);
                oCommandSQL.Parameters["@id_unidadmedidapv"].Value = id_unidadmedidapv;

                oCommandSQL.Parameters.Add("@tamano", SqlDbType.VarChar);
                oCommandSQL.Parameters["@tamano"].Value = tamano;

                oCommandSQL.Parameters.Add("@existencia_actual", SqlDbType.Decimal);
                oCommandSQL.Parameters["@existencia_actual"].Value = existencia_actual;

                oCommandSQL.Parameters.Add("@existencia_min", SqlDbType.Decimal);
                oCommandSQL.Parameters["@existencia_min"].Value = existencia_min;

                oCommandSQL.Parameters.Add("@unidades_reponer", SqlDbType.Decimal);
                oCommandSQL.Parameters["@unidades_reponer"].Value = unidades_reponer;

                // The purchase price, margin and three sale prices are each forwarded as given.
                // This method computes none of them from the others.
                oCommandSQL.Parameters.Add("@precio_compra", SqlDbType.Decimal);
                oCommandSQL.Parameters["@precio_compra"].Value = precio_compra;

                oCommandSQL.Parameters.Add("@utilidad_porcentual", SqlDbType.Decimal);
                oCommandSQL.Parameters["@utilidad_porcentual"].Value = utilidad_porcentual;

                oCommandSQL.Parameters.Add("@precio_venta", SqlDbType.Decimal);
                oCommandSQL.Parameters["@precio_venta"].Value = precio_venta;

                oCommandSQL.Parameters.Add("@precio_venta2", SqlDbType.Decimal);
                oCommandSQL.Parameters["@precio_venta2"].Value = precio_venta2;

                oCommandSQL.Parameters.Add("@precio_venta3", SqlDbType.Decimal);
                oCommandSQL.Parameters["@precio_venta3"].Value = precio_venta3;

                oCommandSQL.Parameters.Add("@actualizar_precioconcompra", SqlDbType.VarChar);
                oCommandSQL.Parameters["@actualizar_precioconcompra"].Value = actualizar_precioconcompra;

                oCommandSQL.Parameters.Add("@Observaciones", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Observaciones"].Value = Observaciones;

                oCommandSQL.Parameters.Add("@Activo", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Activo"].Value = Activo;

                oCommandSQL.Parameters.Add("@Compuesto", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Compuesto"].Value = Compuesto;

                // numDocumentoOrdenES is a plain int, so the caller always supplies a number, and
                // 0 is sent as 0 rather than as NULL.
                oCommandSQL.Parameters.Add("@numDocumentoOrdenES", SqlDbType.Int);
                oCommandSQL.Parameters["@numDocumentoOrdenES"].Value = numDocumentoOrdenES;

                oCommandSQL.Parameters.Add("@Usuario", SqlDbType.VarChar);
                oCommandSQL.Parameters["@Usuario"].Value = Usuario;

                oCommandSQL.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                oCommandSQL.Parameters["@ZonaHoraria"].Value = ZonaHoraria;



                // As in the other Proceso methods, a procedure error throws here and the commit is
                // skipped.
                oCommandSQL.ExecuteNonQuery();
                sqlTran.Commit();

                conn.Close();
                return "Transacción Exitosa DB";
            }

            catch (Exception ex)
            {

                // Returns the same "Error DB:" prefix followed by the full exception text as the
                // other Proceso methods.
                return "Error DB:" + ex.ToString();
            }
        }
    }
}
