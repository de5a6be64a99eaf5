/*
 * Wraps calls to stored procedures in the localdb schema, one public method per procedure, and
 * each method opens its own SqlConnection. The three write methods (InsertarPrueba,
 * ProcesoCategoriasPV, ProcesoUnidadMedidasPV) use connectionString. They run ExecuteNonQuery
 * inside a local transaction and report the outcome as a status string instead of throwing. The
 * read methods use ReconnectionString: they bind parameters, commit the local transaction, then
 * let a SqlDataAdapter fill and return a new DataSet, and their exceptions reach the caller. Every
 * method except SelectUnidadMedidasHacienda scopes its procedure by the tenant id id_cliente_ws.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        private Boolean succeeded;

        /// <summary>
        /// Runs localdb.INSERT_PRUEBA with a tenant id, user, free text and time zone, and commits
        /// on success. The result is a status string: exactly "Transacción Exitosa DB" on success,
        /// or "Error DB:" followed by the exception's full ToString text. Callers must therefore
        /// compare or prefix-check the returned string rather than catch exceptions.
        /// </summary>
        public String InsertarPrueba(int id_cliente_ws,string Usuario, string Prueba,string ZonaHoraria)
        {
            // Create the Command and Parameter objects.
            SqlCommand InsertCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            // Writes go through connectionString, while every Select method and
            // ProcesoImprimirTicket use ReconnectionString, so reads and writes can target
            // different servers or credentials.
            SqlConnection myConnection = new SqlConnection(connectionString);
            try
            {
                // Open sits inside the try, so a failure to reach the server is also turned into
                // an "Error DB:" string instead of escaping the method.
                myConnection.Open();

                // The command must share the transaction's connection; SqlClient refuses to
                // execute a command whose Transaction belongs to a different connection.
                InsertCommand.Connection = myConnection;

                // Start a local transaction
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

                // Assign transaction object for a pending local transaction
                InsertCommand.Transaction = myTrans;

                // StoredProcedure makes CommandText a procedure name, so the parameters below are
                // bound by name, not position, and each name must match the procedure's
                // declaration exactly.
                InsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                InsertCommand.CommandText = "localdb.INSERT_PRUEBA";

                // VarChar parameters are added without a size, so SqlClient sizes each one from
                // the value assigned to it.
                InsertCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                InsertCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                InsertCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                // A null Usuario leaves Value null rather than DBNull.Value, and SqlClient then
                // sends no value for that parameter; the procedure's own default applies, or the
                // call fails if it declares none. The same holds for every string argument in this
                // class.
                InsertCommand.Parameters["@Usuario"].Value = Usuario;

                InsertCommand.Parameters.Add("@Prueba", SqlDbType.VarChar);
                InsertCommand.Parameters["@Prueba"].Value = Prueba;

                InsertCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                InsertCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The affected-row count returned by ExecuteNonQuery is discarded; success is
                // judged only by the absence of an exception.
                InsertCommand.ExecuteNonQuery();

                // Commit must come before Close: closing a connection that still has a pending
                // local transaction rolls that transaction back, so the insert would be lost.
                myTrans.Commit();
                            
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                // Closing here also ends any transaction that was begun but not committed, which
                // rolls back whatever ExecuteNonQuery had already written.
                myConnection.Close();
                // e.ToString() includes the exception type, message and stack trace, so a failed
                // call returns text such as "Error DB:System.Data.SqlClient.SqlException (...): "
                // followed by the server's message and the trace.
                return "Error DB:" + e.ToString();
            }
        }
        /// <summary>
        /// Runs localdb.PROCESO_CATEGORIASPV with a category's code, name, parent, notes, active
        /// flag, user and time zone, leaving all row logic to the procedure. It follows the same
        /// open, bind, execute, commit, close order and the same status-string contract as
        /// InsertarPrueba.
        /// </summary>
        public String ProcesoCategoriasPV(int id_cliente_ws, string codigo, string Categoria, string Padre, string Observaciones, 
            string Activo, string Usuario, string ZonaHoraria)
        {
            // Create the Command and Parameter objects.
            SqlCommand InsertCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(connectionString);
            try
            {
                myConnection.Open();
                                
                InsertCommand.Connection = myConnection;

                // Start a local transaction
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

                // Assign transaction object for a pending local transaction
                InsertCommand.Transaction = myTrans;

                InsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                InsertCommand.CommandText = "localdb.PROCESO_CATEGORIASPV";
                InsertCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                InsertCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                InsertCommand.Parameters.Add("@codigo", SqlDbType.VarChar);
                InsertCommand.Parameters["@codigo"].Value = codigo;

                InsertCommand.Parameters.Add("@Categoria", SqlDbType.VarChar);
                InsertCommand.Parameters["@Categoria"].Value = Categoria;

                // Padre is sent as VarChar text, so the parent category is passed as a string
                // value, not as a numeric id.
                InsertCommand.Parameters.Add("@Padre", SqlDbType.VarChar);
                InsertCommand.Parameters["@Padre"].Value = Padre;

                InsertCommand.Parameters.Add("@Observaciones", SqlDbType.VarChar);
                InsertCommand.Parameters["@Observaciones"].Value = Observaciones;

                // Activo travels as a string, not a bit; its accepted values are whatever the
                // procedure reads from that text.
                InsertCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                InsertCommand.Parameters["@Activo"].Value = Activo;

                InsertCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                InsertCommand.Parameters["@Usuario"].Value = Usuario;

                InsertCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                InsertCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                InsertCommand.ExecuteNonQuery();

                myTrans.Commit();

                myConnection.Close();                

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                // Same error contract as InsertarPrueba: the caller receives "Error DB:" plus the
                // exception text, and the uncommitted transaction is rolled back by the Close.
                myConnection.Close();
                return "Error DB:" + e.ToString();
            }
        }
        /// <summary>
        /// Returns the result sets of localdb.SELECT_CLIENTES_DE_CLIENTESWS for one id_cliente_ws
        /// as a new DataSet. Unlike the write methods there is no try/catch, so a failed Open, a
        /// missing procedure or a server error propagates to the caller as an exception.
        /// </summary>
        public DataSet SelectClientesdeClientesWS(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            // The connection is opened before Fill, and SqlDataAdapter.Fill leaves an already open
            // connection open, which is why the explicit Close further down is required.
            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CLIENTES_DE_CLIENTESWS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // The adapter takes SelectCommand as its select command, so Fill runs this procedure
            // call with the parameters bound above.
            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            // No statement has run yet when Commit is called; the procedure executes only when
            // Fill runs on the next line.
            myTrans.Commit();

            // Each result set the procedure returns becomes one DataTable, in order, named Table,
            // Table1 and so on. If no rows match, the table is still added but holds zero rows.
            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Calls localdb.SELECT_PROVEEDORES_BUSCAR using the same read pattern as
        /// SelectClientesdeClientesWS. Only the tenant id is passed; there is no search argument
        /// here, unlike SelectProveedoresWSFiltro.
        /// </summary>
        public DataSet SelectProveedoresbuscar(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_PROVEEDORES_BUSCAR";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Search variant of SelectClientesdeClientesWS. It passes the tenant id, a search string
        /// and an optional client id to localdb.SELECT_CLIENTES_DE_CLIENTESWS_FILTRO.
        /// </summary>
        public DataSet SelectClientesdeClientesWSFiltro(int id_cliente_ws,string busqueda,int? id_clienteC)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CLIENTES_DE_CLIENTESWS_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SelectCommand.Parameters.Add("@id_clienteC", SqlDbType.Int);
            // When id_clienteC is null, Value is set to null, not DBNull.Value, and SqlClient
            // omits @id_clienteC, so the procedure's default applies or the call fails if it has
            // none. With id_clienteC = 42, the int 42 is sent.
            SelectCommand.Parameters["@id_clienteC"].Value = id_clienteC;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Searches users through localdb.SELECT_USUARIOS_FILTRO for one tenant.
        /// </summary>
        public DataSet SelectUsuariosFiltro(int id_cliente_ws, string busqueda)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            // Reads go through ReconnectionString, like every other DataSet-returning method in
            // this class.
            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_USUARIOS_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            // busqueda is sent exactly as given; this method adds no wildcards or trimming. An
            // empty string is sent as an empty value, while null is omitted entirely.
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        public DataSet SelectUsuariosActivos(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_USUARIOS_FILTRO_ACTIVOS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Supplier search: the tenant id and busqueda go to
        /// localdb.SELECT_PROVEEDORES_BUSCAR_FILTRO, a separate procedure from the one
        /// SelectProveedoresbuscar calls.
        /// </summary>
        public DataSet SelectProveedoresWSFiltro(int id_cliente_ws, string busqueda)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_PROVEEDORES_BUSCAR_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Returns the result sets of localdb.SELECT_CATEGORIASPV for a tenant. It reads through
        /// ReconnectionString, while ProcesoCategoriasPV writes through connectionString.
        /// </summary>
        public DataSet SelectCategoriasPV(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CATEGORIASPV";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Returns the output of localdb.SELECT_ROLES_SISTEMA for one tenant, using the same open,
        /// bind, commit, Fill, close order as the other readers.
        /// </summary>
        public DataSet SelectRolesSistema(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_ROLES_SISTEMA";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// The method name speaks of client locations, but the procedure called is
        /// localdb.SELECT_LOCALIZACIONPV_ACTIVAS; callers get whatever result sets it returns for
        /// the tenant.
        /// </summary>
        public DataSet SelectUbicacionesClienteWS(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_LOCALIZACIONPV_ACTIVAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        public DataSet SelectCategorias(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CATEGORIAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        public DataSet SelectCategoriasActivas(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CATEGORIAS_ACTIVAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Category list with a search term, sent to localdb.SELECT_LISTADO_CATEGORIAS_ACTIVAS.
        /// SelectCategoriasFiltro sends the same two parameters to a different procedure.
        /// </summary>
        public DataSet SelectListadoCategoriasActivas(int id_cliente_ws, string busqueda)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_LISTADO_CATEGORIAS_ACTIVAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Product search within a category: the tenant id, search text, location and category code
        /// go to localdb.SELECT_PRODUCTOSPV_X_CATEGORIA_FILTRO, and any null string among them is
        /// omitted from the call.
        /// </summary>
        public DataSet SelectProductosActivosPorCategoria(int id_cliente_ws, string busqueda, string ubicacion, string codigoCategoria)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_PRODUCTOSPV_X_CATEGORIA_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            // The C# argument names differ from the procedure's: ubicacion binds to
            // @UsuarioUbicacion and codigoCategoria to @categoriaCodigo. Renaming either side must
            // keep this mapping intact.
            SelectCommand.Parameters.Add("@UsuarioUbicacion", SqlDbType.VarChar);
            SelectCommand.Parameters["@UsuarioUbicacion"].Value = ubicacion;

            SelectCommand.Parameters.Add("@categoriaCodigo", SqlDbType.VarChar);
            SelectCommand.Parameters["@categoriaCodigo"].Value = codigoCategoria;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Fetches the data for one sale document from localdb.SELECT_IMPRIMIR_FACTURA_VENTA, given
        /// a tenant id and an invoice id. Nothing is printed here; the DataSet is returned for the
        /// caller to render.
        /// </summary>
        public DataSet ProcesoImprimirTicket(int id_cliente_ws, int id_facturaPV)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_IMPRIMIR_FACTURA_VENTA";

            // These parameter names carry a pi_ prefix, unlike the other procedures, and
            // Add(...).Value binds each one in a single statement. Both arguments are ints and
            // cannot be null, so both parameters are always sent.
            SelectCommand.Parameters.Add("@pi_id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            SelectCommand.Parameters.Add("@pi_id_factura", SqlDbType.Int).Value = id_facturaPV;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            // If the procedure returns more than one result set, for example two, they arrive as
            // ds.Tables[0] and ds.Tables[1] in the order the procedure emits them.
            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Same shape as SelectListadoCategoriasActivas, but calls
        /// localdb.SELECT_CATEGORIAS_FILTRO.
        /// </summary>
        public DataSet SelectCategoriasFiltro(int id_cliente_ws, string busqueda)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_CATEGORIAS_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Runs localdb.PROCESO_UNIDADMEDIDASPV with a unit's name, short unit text, notes, active
        /// flag, user and time zone. It uses the same transaction and status-string contract as
        /// ProcesoCategoriasPV.
        /// </summary>
        public String ProcesoUnidadMedidasPV(int id_cliente_ws, string nom_unidadmedida,
            string unidad, string Observaciones, string Activo, string Usuario, string ZonaHoraria)
        {
            // Create the Command and Parameter objects.
            SqlCommand InsertCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(connectionString);
            try
            {
                myConnection.Open();

                InsertCommand.Connection = myConnection;

                // Start a local transaction
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

                // Assign transaction object for a pending local transaction
                InsertCommand.Transaction = myTrans;

                InsertCommand.CommandType = System.Data.CommandType.StoredProcedure;
                InsertCommand.CommandText = "localdb.PROCESO_UNIDADMEDIDASPV";
                // id_cliente_ws is an int, so 0 or a negative value is sent as is; this method
                // does no range check.
                InsertCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                InsertCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                InsertCommand.Parameters.Add("@nom_unidadmedida", SqlDbType.VarChar);
                InsertCommand.Parameters["@nom_unidadmedida"].Value = nom_unidadmedida;

                InsertCommand.Parameters.Add("@unidad", SqlDbType.VarChar);
                InsertCommand.Parameters["@unidad"].Value = unidad;

                InsertCommand.Parameters.Add("@Observaciones", SqlDbType.VarChar);
                InsertCommand.Parameters["@Observaciones"].Value = Observaciones;

                InsertCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                InsertCommand.Parameters["@Activo"].Value = Activo;

                InsertCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                InsertCommand.Parameters["@Usuario"].Value = Usuario;

                InsertCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                InsertCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // A SqlException from the procedure, including an error it raises at severity 11
                // or higher, jumps to the catch before Commit, so nothing is committed.
                InsertCommand.ExecuteNonQuery();

                myTrans.Commit();

                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Close();
                return "Error DB:" + e.ToString();
            }
        }
        /// <summary>
        /// Lists the tenant's units from localdb.SELECT_UNIDADMEDIDAS, reading through
        /// ReconnectionString.
        /// </summary>
        public DataSet SelectUnidadMedidas(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_UNIDADMEDIDAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Despite the method name, the procedure called is
        /// localdb.SELECT_UNIDADMEDIDASINTERNAS_ACTIVAS, bound only by the tenant id.
        /// </summary>
        public DataSet SelectUnidadMedidasintActivas(int id_cliente_ws)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_UNIDADMEDIDASINTERNAS_ACTIVAS";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// The only method here with no parameters: localdb.SELECT_UNIDADES_MEDIDAS is called
        /// without a tenant id, so its result does not depend on any id_cliente_ws.
        /// </summary>
        public DataSet SelectUnidadMedidasHacienda()
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_UNIDADES_MEDIDAS";

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
        /// <summary>
        /// Unit search: the tenant id and busqueda go unchanged to
        /// localdb.SELECT_UNIDADMEDIDASPV_FILTRO, and the DataSet holds one table per result set.
        /// </summary>
        public DataSet SelectUnidadMedidasFiltro(int id_cliente_ws, string busqueda)
        {
            // Create the Command and Parameter objects.
            SqlCommand SelectCommand = new SqlCommand();
            SqlDataAdapter DataAdapter = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            SelectCommand.Connection = myConnection;

            // Start a local transaction
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");

            // Assign transaction object for a pending local transaction
            SelectCommand.Transaction = myTrans;

            SelectCommand.CommandType = System.Data.CommandType.StoredProcedure;
            SelectCommand.CommandText = "localdb.SELECT_UNIDADMEDIDASPV_FILTRO";

            SelectCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            SelectCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SelectCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            SelectCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter sda = new SqlDataAdapter(SelectCommand);

            myTrans.Commit();

            sda.Fill(ds);

            myConnection.Close();

            return ds;
        }
    }
}
