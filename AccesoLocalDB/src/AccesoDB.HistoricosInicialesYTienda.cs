/*
 * Runs stored procedures in the localdb schema and hands back their results. All but one method
 * follow the same pattern: open a new SqlConnection, start a named transaction, bind it to a
 * stored-procedure command, add typed parameters, commit, then fill and return a DataSet. The
 * methods share no state with each other apart from the static connection strings they read, so
 * each call is independent and can run in any order. ProcesoTiendaVirtualCategorias is the
 * exception: it executes a procedure that returns no rows, commits after it, and reports success
 * or failure as a string instead of throwing.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
       #region Declaración de Funciones

        #region "Facturacion Electronica"

        #region "Historico NC Clientes e Proveedores Inicial"

        /// <summary>
        /// Returns the rows produced by SELECT_HISTORICO_NC_CLIENTES_INICIAL for one client id and
        /// user. The connect, transaction, parameter, commit, fill and close steps here are
        /// repeated almost unchanged by every DataSet method below, so the notes on this method
        /// apply to them as well. Any exception from Open, the procedure or Fill propagates to the
        /// caller.
        /// </summary>
        public DataSet SelecthistoricoNCClientesInicial(Int32 id_cliente_ws,
            string usuario)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            // Each call builds its own connection from the static ReconnectionString, so no
            // connection object is shared between calls or methods.
            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            // SQL Server receives the transaction name, and it is the same for every call in this
            // class.
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            // While a local transaction is pending on the connection, SqlClient refuses to execute
            // any command whose Transaction does not match it. This assignment is therefore
            // required once BeginTransaction has run.
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            
            cmd.CommandText = "localdb.SELECT_HISTORICO_NC_CLIENTES_INICIAL";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // No size is given, so SqlClient takes the size from the value. A null string is not
            // sent as SQL NULL: SqlClient treats a null Value as an omitted parameter, so the
            // procedure's default is used or the call fails.
            cmd.Parameters.Add("@usuario", SqlDbType.NVarChar);
            cmd.Parameters["@usuario"].Value = usuario;
            
            // The new adapter uses cmd as its SelectCommand and replaces the adapter created at
            // the top of the method.
            da = new SqlDataAdapter(cmd);
            // Commit runs before Fill, so the procedure does not execute inside this transaction.
            // Once a transaction has completed, SqlClient drops the command's reference to it, and
            // Fill then runs in autocommit mode.
            transaction.Commit();   //make sure you don't take this out
            // The connection is already open, so Fill leaves it open. Fill adds one DataTable per
            // result set, named Table, Table1 and so on. A result set with no rows still yields a
            // table with its columns, and a procedure that returns no result set leaves the
            // DataSet empty.
            da.Fill(ds);
            // This explicit Close is needed because Fill only closes connections that it opened
            // itself.
            conn.Close();
            return ds;
        }

        public DataSet SelecthistoricoNCProveedoresInicial(Int32 id_cliente_ws,
            string Usuario)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_NC_PROVEEDORES_INICIAL";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@usuario", SqlDbType.NVarChar);
            cmd.Parameters["@usuario"].Value = Usuario;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }
        #endregion

        #region "Historico Compras, Fact Clientes, Proveedores"
        /// <summary>
        /// Passes seven filters to SELECT_HISTORICO_COMPRAS and returns its result sets. Every
        /// filter is passed through unchanged, so how an empty string is handled is decided
        /// entirely by the procedure.
        /// </summary>
        public DataSet SelecthistoricoCompras(Int32 id_cliente_ws,
            String Fecha_ini,
            String Fecha_fin,
            String CondicionVenta,
            String Moneda,
            String FiltroCodiPro,
            string Usuario)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_COMPRAS";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // The dates travel as VarChar text, not as date values. Any conversion happens on the
            // server, so callers must supply a format the procedure accepts.
            cmd.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_ini"].Value = Fecha_ini;

            cmd.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_fin"].Value = Fecha_fin;

            cmd.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            cmd.Parameters["@CondicionVenta"].Value = CondicionVenta;

            // Char with no size takes its length from the value: a three-character string is sent
            // as char(3).
            cmd.Parameters.Add("@Moneda", SqlDbType.Char);
            cmd.Parameters["@Moneda"].Value = Moneda;

            cmd.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            cmd.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;           

            // Unlike the NC methods, @usuario is declared VarChar here, so the value is sent as
            // non-Unicode text.
            cmd.Parameters.Add("@usuario", SqlDbType.VarChar);
            cmd.Parameters["@usuario"].Value = Usuario;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        /// <summary>
        /// Unfiltered counterpart of SelecthistoricoAbonosFactClientesFiltro: only the client id is
        /// sent, so the procedure alone decides which rows are returned.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactClientes(Int32 id_cliente_ws)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_FACT_CLIENTES";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        public DataSet SelecthistoricoAbonosFactClientesFiltro(Int32 id_cliente_ws,
            String Fecha_ini,
            String Fecha_fin,
            String CondicionVenta,
            String Moneda,
            String FiltroCodiPro)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_FACT_CLIENTES_FILTRO";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            cmd.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_ini"].Value = Fecha_ini;

            cmd.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_fin"].Value = Fecha_fin;

            cmd.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            cmd.Parameters["@CondicionVenta"].Value = CondicionVenta;

            cmd.Parameters.Add("@Moneda", SqlDbType.Char);
            cmd.Parameters["@Moneda"].Value = Moneda;

            cmd.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            cmd.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;            

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        /// <summary>
        /// Supplier twin of SelecthistoricoAbonosFactClientesFiltro: it has an identical parameter
        /// list and types and differs only in the procedure name.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactProveedoresFiltro(Int32 id_cliente_ws,
            String Fecha_ini,
            String Fecha_fin,
            String CondicionVenta,
            String Moneda,
            String FiltroCodiPro)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_FACT_PROVEEDORES_FILTRO";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            cmd.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_ini"].Value = Fecha_ini;

            cmd.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            cmd.Parameters["@Fecha_fin"].Value = Fecha_fin;

            cmd.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            cmd.Parameters["@CondicionVenta"].Value = CondicionVenta;

            cmd.Parameters.Add("@Moneda", SqlDbType.Char);
            cmd.Parameters["@Moneda"].Value = Moneda;

            cmd.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            cmd.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;            

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        /// <summary>
        /// Supplier twin of SelecthistoricoAbonosFactClientes, taking only the client id.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactProveedores(Int32 id_cliente_ws)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;

            cmd.CommandText = "localdb.SELECT_HISTORICO_FACT_PROVEEDORES";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        #endregion

        /// <summary>
        /// Fetches the rows for one document, identified by client id, location text and document
        /// number.
        /// </summary>
        public DataSet SelectProductosFacturCompraGrid(Int32 id_cliente_ws, string ubicacion, Int32 num_documento)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            // This method uses connectionString rather than ReconnectionString, so it reaches
            // whatever database that other static string names.
            SqlConnection conn = new SqlConnection(AccesoDB.connectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            // The three parameters below are matched to the procedure by name, not by position.
            cmd.CommandText = "localdb.SELECT_PRODUCTOSPV_X_FACTURA_COMPRA";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@ubicacion", SqlDbType.VarChar);
            cmd.Parameters["@ubicacion"].Value = ubicacion;
            cmd.Parameters.Add("@num_documento", SqlDbType.Int);
            cmd.Parameters["@num_documento"].Value = num_documento;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        /// <summary>
        /// Takes the same three keys as SelectProductosFacturCompraGrid and also uses
        /// connectionString, but calls the procedure that returns the temporary invoice details.
        /// </summary>
        public DataSet SelectProductosFacturaTempRecepcionCorreo(Int32 id_cliente_ws, string ubicacion, Int32 num_documento)
        {
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.connectionString);

            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_DETALLES_FACTURA_TEMP_RECEPCION_CORREO";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@ubicacion", SqlDbType.VarChar);
            cmd.Parameters["@ubicacion"].Value = ubicacion;
            cmd.Parameters.Add("@num_documento", SqlDbType.Int);
            cmd.Parameters["@num_documento"].Value = num_documento;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }
        #endregion

        #region "TIENDA VIRTUAL"
        //SELECCIONA PRODUCTOS Y TIENDA VIRTUAL
        public DataSet SelectTiendaVirtualProductos(Int32 id_cliente_ws, 
            String nombrevirtual,
            String codigo_producto_origen,
            Int32 id_producto_virtual,
            Boolean sincronizado)
        {
            // Returns the result of SELECT_TIENDA_VIRTUAL_PRODUCTOS for five lookup values. The
            // connect, commit-before-fill and close sequence is the same as in the historic
            // methods.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIENDA_VIRTUAL_PRODUCTOS";

            // Add(...).Value in one statement has the same effect as the two-step Add followed by
            // indexer assignment used elsewhere. The argument nombrevirtual is sent as
            // @nom_localizacion_virtual.
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@nom_localizacion_virtual", System.Data.SqlDbType.VarChar).Value = nombrevirtual;
            cmd.Parameters.Add("@codigo_producto_origen", System.Data.SqlDbType.VarChar).Value = codigo_producto_origen;
            // Int32 cannot be null, so this parameter always carries a concrete number, 0
            // included.
            cmd.Parameters.Add("@id_producto_virtual", System.Data.SqlDbType.Int).Value = id_producto_virtual;
            // A Boolean maps to bit, so false is sent as 0 and never as NULL.
            cmd.Parameters.Add("@sincronizado", System.Data.SqlDbType.Bit).Value = sincronizado;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        //SELECCION TIENDA VIRTUAL CATEGORIAS
        public DataSet SelectTiendaVirtualCategorias(Int32 id_cliente_ws,
            String nombrevirtual,
            String codigo_categoria_origen,
            Int32 id_categoria_virtual,
            Boolean sincronizado)
        {
            // Category counterpart of SelectTiendaVirtualProductos, with a category code and
            // virtual category id in place of the product ones.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIENDA_VIRTUAL_CATEGORIAS";

            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@nom_localizacion_virtual", System.Data.SqlDbType.VarChar).Value = nombrevirtual;
            cmd.Parameters.Add("@codigo_categoria_origen", System.Data.SqlDbType.VarChar).Value = codigo_categoria_origen;
            cmd.Parameters.Add("@id_categoria_virtual", System.Data.SqlDbType.Int).Value = id_categoria_virtual;
            cmd.Parameters.Add("@sincronizado", System.Data.SqlDbType.Bit).Value = sincronizado;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        //SELECCIONA PRODUCTOS FILTRO
        public DataSet SelectProductosPVFiltroUbicacionParaTienda(Int32 id_cliente_ws, string busqueda, string moneda_local, 
            string moneda_global, string nom_localizacion, string nom_localizacion_virtual)
        {
            // Sends search text, two currency codes, an origin location and a virtual location
            // name to the product filter procedure, and returns its result sets.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_PRODUCTO_UBICACION_FILTRO_PARA_TIENDA";

            // All string filters here are VarChar without a size, so each value's length sets the
            // parameter size.
            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;
            cmd.Parameters.Add("@moneda_local", SqlDbType.VarChar);
            cmd.Parameters["@moneda_local"].Value = moneda_local;
            cmd.Parameters.Add("@moneda_global", SqlDbType.VarChar);
            cmd.Parameters["@moneda_global"].Value = moneda_global;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        //SELECCIONA CATEGORIAS FILTRO
        public DataSet SelectCategoriasPVFiltroUbicacionParaTienda(Int32 id_cliente_ws, string busqueda, string nom_localizacion, 
            string nom_localizacion_virtual)
        {
            // Like the product filter, but without the two currency parameters, and it calls the
            // category filter procedure.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CATEGORIA_UBICACION_FILTRO_PARA_TIENDA";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@busqueda", SqlDbType.VarChar);
            cmd.Parameters["@busqueda"].Value = busqueda;            
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }
        //PROCESO TIENDA VIRTUAL CATEGORIAS
        public string ProcesoTiendaVirtualCategorias(Int32 id_cliente_ws, string codigo_categoria_origen, 
            string nom_localizacion_virtual, string nom_localizacion_origen, string nombre_categoria, 
            Int32 id_categoria_virtual, Boolean sincronizado, string Usuario, string ZonaHoraria)
        {
            // Runs PROCESO_TIENDA_VIRTUAL_CATEGORIAS inside a transaction and never throws to the
            // caller. Instead it returns a fixed success text or "Error DB:" followed by the
            // exception text, so callers must inspect the string to detect failure.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            // Like the invoice-grid methods, this one uses connectionString, not
            // ReconnectionString.
            SqlConnection conn = new SqlConnection(AccesoDB.connectionString);
            try
            {
                conn.Open();

                cmd.Connection = conn;
                // Here the transaction is still pending when the procedure runs, so the
                // procedure's writes are made permanent only by the Commit below.
                SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
                cmd.Transaction = transaction;
                cmd.CommandType = CommandType.StoredProcedure;
                cmd.CommandText = "localdb.PROCESO_TIENDA_VIRTUAL_CATEGORIAS";

                cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                cmd.Parameters.Add("@codigo_categoria_origen", SqlDbType.NVarChar);
                cmd.Parameters["@codigo_categoria_origen"].Value = codigo_categoria_origen;

                cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.NVarChar);
                cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;

                cmd.Parameters.Add("@nom_localizacion_origen", SqlDbType.NVarChar);
                cmd.Parameters["@nom_localizacion_origen"].Value = nom_localizacion_origen;

                // These parameters are added in a different order from the method signature.
                // Stored-procedure parameters are bound by name, so the order is irrelevant, but
                // each name must match the procedure exactly.
                cmd.Parameters.Add("@sincronizado", SqlDbType.Bit);
                cmd.Parameters["@sincronizado"].Value = sincronizado;

                cmd.Parameters.Add("@id_categoria_virtual", SqlDbType.Int);
                cmd.Parameters["@id_categoria_virtual"].Value = id_categoria_virtual;

                cmd.Parameters.Add("@nombre_categoria", SqlDbType.NVarChar);
                cmd.Parameters["@nombre_categoria"].Value = nombre_categoria;

                // @Usuario and @ZonaHoraria are VarChar, while the other text parameters in this
                // method are NVarChar.
                cmd.Parameters.Add("@Usuario", SqlDbType.VarChar);
                cmd.Parameters["@Usuario"].Value = Usuario;

                cmd.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                cmd.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The affected-row count that ExecuteNonQuery returns is discarded, so success
                // means only that no exception was raised.
                cmd.ExecuteNonQuery();
                // Commit is reached only when the procedure succeeded. If the procedure throws,
                // control jumps to the catch block with the transaction still open.
                transaction.Commit();
                conn.Close();                

                // Callers receive this exact literal on success.
                return "Transacción Exitosa DB";
            }
            catch (Exception ex)
            {
                // Closing a connection that has an uncommitted transaction rolls that transaction
                // back, so a failed procedure leaves no partial writes. If Open itself failed,
                // Close on a connection that was never opened does nothing.
                conn.Close();
                // ex.ToString() includes the exception type, message and stack trace, so the
                // returned text can be long.
                return "Error DB:" + ex.ToString();
            }
        }

        //SELECCIONA CLIENTES Y TIENDA VIRTUAL
        public DataSet SelectTiendaVirtualClientes(Int32 id_cliente_ws,
            String nombrevirtual,
            String identificacion_cliente,
            Int32 id_cliente_virtual,
            Boolean sincronizado)
        {
            // Customer counterpart of SelectTiendaVirtualProductos: it looks up by customer
            // identification text and virtual customer id together with the virtual location and
            // sync flag.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIENDA_VIRTUAL_CLIENTES";

            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@nom_localizacion_virtual", System.Data.SqlDbType.VarChar).Value = nombrevirtual;
            cmd.Parameters.Add("@identificacion_cliente", System.Data.SqlDbType.VarChar).Value = identificacion_cliente;
            cmd.Parameters.Add("@id_cliente_virtual", System.Data.SqlDbType.Int).Value = id_cliente_virtual;
            cmd.Parameters.Add("@sincronizado", System.Data.SqlDbType.Bit).Value = sincronizado;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        //SELECT TIENDA VIRTUAL DE ULTIMO DATOS ENVIO
        public DataSet SelectTiendaVirtualClienteDatosEnvio(Int32 id_cliente_ws, string nom_localizacion_virtual, 
            
            string identificacion_cliente, Int32 id_tienda_virtual, string id_tipo_identificacion)
        {
            // Returns the latest shipping data for one customer of one virtual store. The blank
            // line inside the parameter list has no effect.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_TIENDA_VIRTUAL_CLIENTES_DATOS_ENVIO";

            // The parameters are added in a different order from the signature. Because they bind
            // by name, id_tienda_virtual still reaches @id_tienda_virtual.
            cmd.Parameters.Add("@id_cliente_ws", System.Data.SqlDbType.Int).Value = id_cliente_ws;
            cmd.Parameters.Add("@id_tienda_virtual", System.Data.SqlDbType.Int).Value = id_tienda_virtual;
            cmd.Parameters.Add("@identificacion_cliente", System.Data.SqlDbType.VarChar).Value = identificacion_cliente;
            // The identification type is sent as VarChar text, not as a number.
            cmd.Parameters.Add("@id_tipo_identificacion", System.Data.SqlDbType.VarChar).Value = id_tipo_identificacion;
            cmd.Parameters.Add("@nom_localizacion_virtual", System.Data.SqlDbType.VarChar).Value = nom_localizacion_virtual;

            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }

        //SELECCIONA CLIENTES FILTRO
        public DataSet SelectClientesPVFiltroUbicacionParaTienda(Int32 id_cliente_ws, string identificacion_cliente, string nom_localizacion,
            string nom_localizacion_virtual)
        {
            // Customer filter: identification text plus origin and virtual location names,
            // following the same connect, commit-before-fill and close sequence.
            SqlCommand cmd = new SqlCommand();
            SqlDataAdapter da = new SqlDataAdapter();
            DataSet ds = new DataSet();

            SqlConnection conn = new SqlConnection(AccesoDB.ReconnectionString);
            conn.Open();
            cmd.Connection = conn;
            SqlTransaction transaction = conn.BeginTransaction("SampleTransaction");
            cmd.Transaction = transaction;
            cmd.CommandType = CommandType.StoredProcedure;
            cmd.CommandText = "localdb.SELECT_CLIENTE_UBICACION_FILTRO_PARA_TIENDA";

            cmd.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            cmd.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            cmd.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            cmd.Parameters["@identificacion_cliente"].Value = identificacion_cliente;
            cmd.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion"].Value = nom_localizacion;
            cmd.Parameters.Add("@nom_localizacion_virtual", SqlDbType.VarChar);
            cmd.Parameters["@nom_localizacion_virtual"].Value = nom_localizacion_virtual;

            // As in every DataSet method here, the adapter fills after the commit, and any
            // exception propagates to the caller.
            da = new SqlDataAdapter(cmd);
            transaction.Commit();   //make sure you don't take this out
            da.Fill(ds);
            conn.Close();
            return ds;
        }
        #endregion
        #endregion
    }
}
