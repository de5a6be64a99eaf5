/*
 * Wraps calls to stored procedures in the localdb schema for catalog lists, payment forms,
 * locations, mesas, invoices per mesa and printers, as members of the partial AccesoDB class. Each
 * read method opens its own connection (ReconnectionString for all but SelectMesasFacturasPV),
 * binds any filter values, fills a new DataSet through a SqlDataAdapter and returns it. Exceptions
 * in the read methods reach the caller. Each write method opens a connection from
 * connectionString, binds its arguments, runs ExecuteNonQuery inside a local transaction and
 * commits it. Write methods never throw: they return "Transacción Exitosa DB" on success or "Error
 * DB:" followed by the exception text. No state is shared between calls except the two connection
 * string members that the methods read.
 */
using System;
using System.Data;
using System.Data.SqlClient;


namespace AccesoLocalDB
{
    public partial class AccesoDB
    {

        #region Selects

        /// <summary>
        /// Returns the rows of localdb.SELECT_TIPOS_IDENTIFICACION with no parameters. The
        /// parameterless catalog selects below repeat the same open, bind, fill and close steps, so
        /// a change to this sequence usually has to be copied to each of them.
        /// </summary>
        public DataSet SelectTipoIdentificacion()
        {
            // The adapter created here is replaced once the command is configured. The DataSet is
            // the object the caller receives.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            // Reads use ReconnectionString, while the write methods use connectionString. If the
            // two strings differ, a read may not see what a write stored.
            SqlConnection con = new SqlConnection(ReconnectionString);
            // The connection is opened before Fill, so Fill finds it open and leaves it open.
            // There is no try block, so a failure here propagates to the caller.
            con.Open();
            cmd.Connection = con;
            // While a local transaction is pending, a command on that connection must carry that
            // transaction or SqlClient refuses to run it. That is why the next line assigns it.
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            // StoredProcedure makes CommandText a procedure name rather than SQL text, and the
            // parameters are passed by name.
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIPOS_IDENTIFICACION";

            // The adapter takes cmd as its SelectCommand, so the command's connection, transaction
            // and parameters all carry into Fill.
            da = new SqlDataAdapter(cmd);

            trans.Commit();

            // Fill adds one DataTable for each result set the procedure returns, named Table,
            // Table1 and so on. A result set with no rows still gives a table, with zero rows.
            da.Fill(dsSelect);
            // This Close is what releases the connection, because Fill leaves open a connection
            // that it did not open itself.
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_PAISES, following the same steps as
        /// SelectTipoIdentificacion.
        /// </summary>
        public DataSet SelectPaises()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_PAISES";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_TIPOS_TELEFONO. It takes no parameters.
        /// </summary>
        public DataSet SelectTiposTelefono()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIPOS_TELEFONO";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns every row of localdb.SELECT_TIPO_ACTIVIDADES. SelectTipoActividadesFiltros is
        /// the variant that narrows the list by text.
        /// </summary>
        public DataSet SelectTipoActividades()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIPO_ACTIVIDADES";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_IMPUESTOS_FACTORES_IVA as the procedure produces
        /// them. No values are computed in C#.
        /// </summary>
        public DataSet SelectImpuestosFactoresIVA()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_IMPUESTOS_FACTORES_IVA";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// The only catalog select that takes an argument. It forwards busqueda to
        /// localdb.SELECT_TIPO_ACTIVIDADES_FILTROS, and how the procedure matches the text is
        /// decided there.
        /// </summary>
        public DataSet SelectTipoActividadesFiltros(string busqueda)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIPO_ACTIVIDADES_FILTROS";

            // A VarChar parameter with no size is sized from the string's length. A null busqueda
            // leaves the value unset, so SQL Server treats the parameter as not supplied: the
            // procedure's default applies, or it raises an error if it has none.
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_MONEDAS. It takes no parameters.
        /// </summary>
        public DataSet SelectMonedas()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MONEDAS";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_MEDIOS_PAGOS.
        /// </summary>
        public DataSet SelectMediosPagos()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MEDIOS_PAGOS";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_IMPUESTOS_EXCEPCIONES.
        /// </summary>
        public DataSet SelectImpuestosExcepciones()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_IMPUESTOS_EXCEPCIONES";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// The method name says CondicionVentas, but the procedure called is
        /// localdb.SELECT_CONDICIONES_VENTA. Searches by procedure name have to use the latter.
        /// </summary>
        public DataSet SelectCondicionVentas()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CONDICIONES_VENTA";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_MOTIVOS_NC.
        /// </summary>
        public DataSet SelectMotivosNC()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MOTIVOS_NC";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Returns the rows of localdb.SELECT_CODIGOS_PRODUCTOS_SERVICIOS. This is the last of the
        /// parameterless catalog selects.
        /// </summary>
        public DataSet SelectCodigosProductosServicios()
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CODIGOS_PRODUCTOS_SERVICIOS";

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        #endregion

        // MAESTROS: FORMAS DE PAGO
        public string ProcesoCuentasFormasdePago(int id_cliente_ws, string nom_formaPago,
            string Observaciones, string Activo, string MedioPagoAsociado,
            string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            // Write methods use connectionString. Every step from Open to Commit is inside the try
            // block, so a bad connection string also ends up as an "Error DB:" string.
            SqlConnection con = new SqlConnection(connectionString);
            // Any exception is caught and turned into the return value. Callers must check the
            // returned text, because nothing is thrown from here.
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                // Seven values go to localdb.PROCESO_CUENTAS_FORMAS_DE_PAGO. The procedure decides
                // what is stored; this method only passes the values through.
                cmd.CommandText = "localdb.PROCESO_CUENTAS_FORMAS_DE_PAGO";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_formaPago", SqlDbType.VarChar);
                cmd.Parameters["@nom_formaPago"].Value = nom_formaPago;
                cmd.Parameters.Add("@Observaciones", SqlDbType.VarChar);
                cmd.Parameters["@Observaciones"].Value = Observaciones;
                cmd.Parameters.Add("@Activo", SqlDbType.VarChar);
                cmd.Parameters["@Activo"].Value = Activo;
                // The C# argument MedioPagoAsociado is bound to the procedure parameter
                // @MedioPago. Renaming either side must keep this mapping.
                cmd.Parameters.Add("@MedioPago", SqlDbType.VarChar);
                cmd.Parameters["@MedioPago"].Value = MedioPagoAsociado;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // If the procedure raises an error, ExecuteNonQuery throws, Commit on the next
                // line is skipped, and control jumps to the catch block.
                cmd.ExecuteNonQuery();
                // The procedure's changes become permanent only at this Commit. Until then they
                // are pending in trans.
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // Closing a connection that still has a pending transaction rolls that transaction
                // back, so a failed call commits nothing. If Open itself failed, Close on the
                // unopened connection does nothing.
                con.Close();
                // ex.ToString() includes the exception type, message and stack trace, for example
                // "Error DB:System.Data.SqlClient.SqlException: ...". Callers can tell the
                // outcomes apart only by this prefix or by the exact success text.
                return "Error DB:" + ex.ToString();
            }
        }

        // MAESTROS: LOCALIZACION PV
        public string ProcesoLocalizacionPV(int id_cliente_ws, string nom_localizaciones,
           string Observaciones, string Activo, string NombreComercial, string Logo,
            string Usuario, string ZonaHoraria)
        {
            // Sends a location record to localdb.PROCESO_LOCALIZACIONPV. It has the same
            // transaction and string-result handling as ProcesoCuentasFormasdePago.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_LOCALIZACIONPV";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                // The argument nom_localizaciones, plural, is bound to the parameter
                // @nom_localizacion, singular.
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizaciones;
                cmd.Parameters.Add("@Observaciones", SqlDbType.VarChar);
                cmd.Parameters["@Observaciones"].Value = Observaciones;
                cmd.Parameters.Add("@Activo", SqlDbType.VarChar);
                cmd.Parameters["@Activo"].Value = Activo;
                cmd.Parameters.Add("@NombreComercial", SqlDbType.VarChar);
                cmd.Parameters["@NombreComercial"].Value = NombreComercial;
                // Logo is sent as plain VarChar, sized from its length. The method does no
                // conversion, so the procedure receives exactly the string the caller passes.
                cmd.Parameters.Add("@Logo", SqlDbType.VarChar);
                cmd.Parameters["@Logo"].Value = Logo;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                cmd.ExecuteNonQuery();
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                con.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Searches mesas by text, location and a date range through localdb.SELECT_MESAPV_FILTRO.
        /// Failures throw instead of returning a string.
        /// </summary>
        public DataSet SelectMesaPVFiltro(int id_cliente_ws, string busqueda, string nom_localizacion, string fecha_ini, string fecha_fin)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MESAPV_FILTRO";
            // Chaining .Value onto Add does the same thing as the two-line Add-then-indexer form
            // used in the write methods.
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;
            // Both dates go as VarChar, so their format is whatever the caller builds and the
            // procedure must parse. No date validation is done here.
            cmd.Parameters.Add("@Fecha_ini", SqlDbType.VarChar).Value = fecha_ini;
            cmd.Parameters.Add("@Fecha_fin", SqlDbType.VarChar).Value = fecha_fin;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Looks up one mesa. Here id_mesa is a string bound as VarChar, while the other mesa
        /// methods take and bind id_mesa as Int.
        /// </summary>
        public DataSet SelectMesaPVId(int id_cliente_ws, string id_mesa, string nom_localizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MESAPV_POR_ID";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@id_mesa", SqlDbType.VarChar).Value = id_mesa;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Lists mesas for a customer and location, optionally narrowed by busqueda. It calls
        /// localdb.SELECT_MESAPV, the unfiltered-by-date counterpart of SelectMesaPVFiltro.
        /// </summary>
        public DataSet SelectMesas(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MESAPV";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// The only select that reads through connectionString, the same string the write methods
        /// use. Like the other selects it has no try block, so errors reach the caller.
        /// </summary>
        public DataSet SelectMesasFacturasPV(int id_cliente_ws, string nom_localizaciones, int id_mesa, string fecha_ini, string fecha_fin, string moneda)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_MESA_FACTURASPV";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // id_mesa is bound as Int here, so the caller must already have the numeric id. The
            // argument order differs from the parameter order, but binding is by name, so the
            // order does not matter.
            cmd.Parameters.Add("@id_mesa", SqlDbType.Int);
            cmd.Parameters["@id_mesa"].Value = id_mesa;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizaciones;
            cmd.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_ini"].Value = fecha_ini;
            cmd.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_fin"].Value = fecha_fin;
            // The currency is passed as text, and how it filters or converts amounts is decided
            // inside localdb.SELECT_MESA_FACTURASPV.
            cmd.Parameters.Add("@Moneda", SqlDbType.VarChar);
            cmd.Parameters["@Moneda"].Value = moneda;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            // Fill runs after the commit on the still-open connection. The Close on the next line
            // is again the only release of the connection.
            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Sends a mesa, location and id_facturaPV to localdb.PROCESO_MESA_FACTURAPV. It takes the
        /// same arguments as EliminarMesasFacturasPV, so the two differ only in the procedure
        /// called.
        /// </summary>
        public string ProcesoMesasFacturasPV(int id_cliente_ws, int id_mesa, string nom_localizacion, int id_facturaPV, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_MESA_FACTURAPV";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                cmd.Parameters.Add("@id_mesa", SqlDbType.Int).Value = id_mesa;
                // id_facturaPV is an int but the parameter is VarChar, so the provider converts it
                // to text on send. For example, 1057 is sent as '1057'.
                cmd.Parameters.Add("@id_facturaPV", SqlDbType.VarChar).Value = id_facturaPV;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                cmd.ExecuteNonQuery();
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                con.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Sends one printer record, identified by id_cliente_ws_impresora within id_cliente_ws and
        /// nom_localizacion, to localdb.PROCESO_CLIENTE_WS_IMPRESORA.
        /// </summary>
        public string ProcesoImpresorasCliente(int id_cliente_ws, int id_cliente_ws_impresora, string nom_localizacion, string nombre,
           string tamano_papel, int cortar_papel, string tipo, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_CLIENTE_WS_IMPRESORA";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                // Both id_cliente_ws and id_cliente_ws_impresora are ints, so passing them in
                // swapped order compiles and binds without any error.
                cmd.Parameters.Add("@id_cliente_ws_impresora", SqlDbType.Int).Value = id_cliente_ws_impresora;
                cmd.Parameters.Add("@nombre", SqlDbType.VarChar).Value = nombre;
                cmd.Parameters.Add("@tamano_papel", SqlDbType.VarChar).Value = tamano_papel;
                // cortar_papel is an int, not a bool. Whatever number the caller passes, such as 0
                // or 1, is forwarded without any range check.
                cmd.Parameters.Add("@cortar_papel", SqlDbType.Int).Value = cortar_papel;
                cmd.Parameters.Add("@tipo", SqlDbType.VarChar).Value = tipo;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                cmd.ExecuteNonQuery();
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                con.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Lists printers for a customer and location, optionally narrowed by busqueda, through
        /// localdb.SELECT_IMPRESORAS_CLIENTE_WS. Failures throw to the caller.
        /// </summary>
        public DataSet SelectImpresorasCliente(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(ReconnectionString);
            con.Open();
            cmd.Connection = con;
            SqlTransaction trans = con.BeginTransaction("SampleTransaction");
            cmd.Transaction = trans;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_IMPRESORAS_CLIENTE_WS";
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar).Value = busqueda;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

            da = new SqlDataAdapter(cmd);

            trans.Commit();

            da.Fill(dsSelect);
            con.Close();
            return dsSelect;
        }

        /// <summary>
        /// Calls localdb.DELETE_MESA_FACTURAPV with exactly the parameters ProcesoMesasFacturasPV
        /// sends. Callers can pass the same values to either method.
        /// </summary>
        public string EliminarMesasFacturasPV(int id_cliente_ws, int id_mesa, string nom_localizacion, int id_facturaPV, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.DELETE_MESA_FACTURAPV";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
                cmd.Parameters.Add("@id_mesa", SqlDbType.Int).Value = id_mesa;
                // The same int-to-VarChar conversion as in ProcesoMesasFacturasPV applies, so both
                // procedures receive id_facturaPV as text.
                cmd.Parameters.Add("@id_facturaPV", SqlDbType.VarChar).Value = id_facturaPV;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                cmd.ExecuteNonQuery();
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                con.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Sends a mesa's id, name, notes and active flag to localdb.PROCESO_MESAPV. Activo is a
        /// string here, so its accepted values are defined by the procedure, not by this method.
        /// </summary>
        public string ProcesoMesaPV(int id_cliente_ws, string nom_localizaciones, int id_mesa, string nom_mesa,
           string observaciones, string activo, string Usuario, string ZonaHoraria)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet dsSelect = new DataSet();

            SqlConnection con = new SqlConnection(connectionString);
            try
            {
                con.Open();
                cmd.Connection = con;
                SqlTransaction trans = con.BeginTransaction("SampleTransaction");
                cmd.Transaction = trans;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_MESAPV";
                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
                cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                cmd.Parameters["@nom_localizacion"].Value = nom_localizaciones;
                // id_mesa is an int here, unlike SelectMesaPVId, which takes the id as a string.
                cmd.Parameters.Add("@id_mesa", SqlDbType.Int).Value = id_mesa;
                cmd.Parameters.Add("@nom_mesa", SqlDbType.VarChar).Value = nom_mesa;
                cmd.Parameters.Add("@Observaciones", SqlDbType.VarChar).Value = observaciones;
                cmd.Parameters.Add("@Activo", SqlDbType.VarChar);
                cmd.Parameters["@Activo"].Value = activo;
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;
                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;
                // Any error from the procedure throws here and skips the commit.
                cmd.ExecuteNonQuery();
                trans.Commit();
                con.Close();
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // On failure the pending transaction is rolled back by the Close, and the
                // exception text is returned in place of the success message.
                con.Close();
                return "Error DB:" + ex.ToString();
            }
        }

    }
}
