/*
 * Runs local stored procedures for point-of-sale product lookups and invoice and proforma writes.
 * Each public method opens its own SqlConnection, starts a transaction, binds its arguments as
 * typed parameters and runs one procedure, so no connection, command or transaction is shared
 * between calls. The Select methods use ReconnectionString and return every result set in a
 * DataSet. The write methods use connectionString and return a DataSet, an int read from the first
 * cell of the result, or a text message. ProcesoFacturasPV and the detail methods all take an
 * id_facturaPV, and this class never carries that value between calls, so the caller supplies it
 * each time.
 */
using System;
using System.Data.SqlClient;
using System.Data;


namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Runs localdb.SELECT_PRODUCTOSPV for one id_cliente_ws and returns what it selects. Fill
        /// adds one DataTable per result set, named Table, Table1 and so on. There is no try/catch,
        /// so an exception from Open, BeginTransaction or Fill reaches the caller unchanged.
        /// </summary>
        public DataSet SelectProductosPV(int id_cliente_ws)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            // ReconnectionString is used by all six Select methods here, while the write methods
            // below use connectionString, so changing one of the two fields affects only its own
            // group of methods.
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            // SqlClient refuses to run a command on a connection that has a pending local
            // transaction unless the command is enlisted in it, which is why the transaction is
            // assigned to the command right after it is begun.
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTOSPV";
            // The int goes out as SQL int with no conversion. The same binding is repeated in
            // every method of this class.
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // This adapter replaces the empty one created at the top of the method. Its
            // constructor makes the prepared command the SelectCommand, so the procedure name and
            // parameters set above are what Fill runs.
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            // Fill leaves an already open connection open, so the explicit Close on the next line
            // is what releases it back to the pool.
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }

           public DataSet SelectProductosPVFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTOSPV_FILTRO";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // No size is given, so SqlClient sizes the parameter from the string passed: a
            // 12-character search goes as varchar(12). VarChar is non-Unicode. A null busqueda
            // leaves Value null, and SqlClient then sends the parameter as not supplied rather
            // than as NULL.
            con.Parameters.Add("@busqueda", SqlDbType.VarChar);
            con.Parameters["@busqueda"].Value = busqueda;
            
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }

        /// <summary>
        /// Adds a location name to the search. Both text filters are bound as VarChar and sized
        /// from their values, and the rest of the method matches SelectProductosPVFiltro.
        /// </summary>
        public DataSet SelectProductosPVFiltroUbicacion(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTO_UBICACION_FILTRO";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            con.Parameters.Add("@busqueda", SqlDbType.VarChar);
            con.Parameters["@busqueda"].Value = busqueda;
            con.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
            // nom_localizacion is VarChar here but NVarChar in the detail methods and Char in the
            // header and delete methods. Each binding sends the same C# string under a different
            // SQL type.
            con.Parameters["@nom_localizacion"].Value = nom_localizacion;
            
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }

       /// <summary>
       /// Differs from SelectProductosPVFiltro only in the procedure it calls,
       /// localdb.SELECT_PRODUCTOS_EXISTEN_ACTUAL_FILTRO. Any change to how parameters or the
       /// connection are handled has to be repeated in each of these near-identical Select methods.
       /// </summary>
       public DataSet SelectProductosExistenciaActualFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTOS_EXISTEN_ACTUAL_FILTRO";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            con.Parameters.Add("@busqueda", SqlDbType.VarChar);
            con.Parameters["@busqueda"].Value = busqueda;
            
            
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }

        /// <summary>
        /// Same two parameters and flow as the other filtered Select methods, against
        /// localdb.SELECT_PRODUCTOS_FALTANTES_FILTRO. The returned DataSet holds whatever result
        /// sets that procedure produces.
        /// </summary>
        public DataSet SelectProductossinExistenciaFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTOS_FALTANTES_FILTRO";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            con.Parameters.Add("@busqueda", SqlDbType.VarChar);
            con.Parameters["@busqueda"].Value = busqueda;
            
            
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }
        
          /// <summary>
          /// Same two parameters and flow as the other filtered Select methods, against
          /// localdb.SELECT_PRODUCTOS_X_AGOTARSE_FILTRO.
          /// </summary>
          public DataSet SelectProductoPorAcabarFiltro(int id_cliente_ws, string busqueda)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(ReconnectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.SELECT_PRODUCTOS_X_AGOTARSE_FILTRO";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            con.Parameters.Add("@busqueda", SqlDbType.VarChar);
            con.Parameters["@busqueda"].Value = busqueda;
            
            
            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }


        /// <summary>
        /// Runs localdb.ELIMINAR_NC_PROVEEDOR_TEMPORAL on connectionString with eight inputs and
        /// returns the procedure's result sets through Fill. Unlike the Proceso methods below it
        /// has no try/catch, so any database error is thrown straight to the caller.
        /// </summary>
        public DataSet EliminarNCPROVEEDORESTemporal(int id_cliente_ws, int id_facturaPV, int id_documento,
     string sucursal, string nro_terminal, string nom_localizacion, string usuario, string zonaHoraria)

        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            // Unlike the Select methods, this one opens on connectionString, the same field the
            // invoice write methods use.
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            con.Transaction = transaction;

            con.CommandType = CommandType.StoredProcedure;
            con.CommandText = "localdb.ELIMINAR_NC_PROVEEDOR_TEMPORAL";
            con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            con.Parameters["@id_facturaPV"].Value = id_facturaPV;

            con.Parameters.Add("@id_documento", SqlDbType.Int);
            con.Parameters["@id_documento"].Value = id_documento;

            // The branch and terminal identifiers are bound as NVarChar, matching how
            // ProcesoFacturasPV binds them.
            con.Parameters.Add("@sucursal", SqlDbType.NVarChar);
            con.Parameters["@sucursal"].Value = sucursal;

            con.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
            con.Parameters["@nro_terminal"].Value = nro_terminal;
            
            // Char is a fixed-length type. With no size set, SqlClient takes the length from the
            // value, so a six-character location name is sent as char(6).
            con.Parameters.Add("@nom_localizacion", SqlDbType.Char);
            con.Parameters["@nom_localizacion"].Value = nom_localizacion;

            con.Parameters.Add("@Usuario", SqlDbType.VarChar);
            con.Parameters["@Usuario"].Value = usuario;

            con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            con.Parameters["@ZonaHoraria"].Value = zonaHoraria;

            adapter = new SqlDataAdapter(con);
            transaction.Commit();
            adapter.Fill(ds);
            sqlConnection.Close();
            return ds;
        }

        /// <summary>
        /// Runs localdb.PROCESO_FACTURASPV with the invoice header fields and returns the int found
        /// in the first column of the first row the procedure selects. A 0 result can come from the
        /// catch after a rollback, and also from Convert.ToInt32 when the procedure selects no row,
        /// because ExecuteScalar then yields null.
        /// </summary>
        public int ProcesoFacturasPV(int id_cliente_ws, int id_facturaPV,
            string consecutivoMH, string id_tipo_identificacion,
            string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion, string cliente, string id_condicion_venta,
            int plazo_credito, string id_medio_pago, string id_moneda, decimal tipo_cambio,
            string observaciones, string isguardado, String pCodigoAfiliado, String pCodigoActividad
            , string ZonaHoraria, string Usuario)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            // Open and BeginTransaction run outside the try, so a failure to connect or start the
            // transaction throws to the caller instead of producing the 0 return.
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_FACTURASPV";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                con.Parameters["@id_facturaPV"].Value = id_facturaPV;

                con.Parameters.Add("@consecutivoMH", SqlDbType.NVarChar);
                con.Parameters["@consecutivoMH"].Value = consecutivoMH;

                con.Parameters.Add("@id_tipo_identificacion", SqlDbType.Char);
                con.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

                con.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
                con.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

                con.Parameters.Add("@sucursal", SqlDbType.NVarChar);
                con.Parameters["@sucursal"].Value = sucursal;

                con.Parameters.Add("@nro_terminal", SqlDbType.NVarChar);
                con.Parameters["@nro_terminal"].Value = nro_terminal;

                con.Parameters.Add("@nom_localizacion", SqlDbType.Char);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                con.Parameters.Add("@cliente", SqlDbType.NVarChar);
                con.Parameters["@cliente"].Value = cliente;

                con.Parameters.Add("@id_condicion_venta", SqlDbType.Char);
                con.Parameters["@id_condicion_venta"].Value = id_condicion_venta;

                // plazo_credito is an int but is bound as SmallInt. A value outside -32768..32767,
                // such as 40000, cannot be converted when the command runs; the exception is
                // caught and the method returns 0.
                con.Parameters.Add("@plazo_credito", SqlDbType.SmallInt);
                con.Parameters["@plazo_credito"].Value = plazo_credito;

                con.Parameters.Add("@id_medio_pago", SqlDbType.Char);
                con.Parameters["@id_medio_pago"].Value = id_medio_pago;

                con.Parameters.Add("@id_moneda", SqlDbType.Char);
                con.Parameters["@id_moneda"].Value = id_moneda;

                // No Precision or Scale is set, so SqlClient derives them from the decimal itself:
                // 540.25 is sent with scale 2.
                con.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
                con.Parameters["@tipo_cambio"].Value = tipo_cambio;

                con.Parameters.Add("@observaciones", SqlDbType.NVarChar);
                con.Parameters["@observaciones"].Value = observaciones;

                con.Parameters.Add("@isguardado", SqlDbType.NVarChar);
                con.Parameters["@isguardado"].Value = isguardado;

                // A null pCodigoAfiliado (no affiliate) goes out as NULL: the local procedure
                // cannot give @codigo_afiliado a default. An empty string is still sent as a value.
                con.Parameters.Add("@codigo_afiliado", SqlDbType.NVarChar);
                con.Parameters["@codigo_afiliado"].Value = (object)pCodigoAfiliado ?? DBNull.Value;

                con.Parameters.Add("@codigo_actividad", SqlDbType.NVarChar);
                // Unlike @codigo_afiliado, a null pCodigoActividad is assigned as it is. SqlClient
                // treats a parameter whose Value is null as not supplied, so the two null cases
                // reach the procedure differently.
                con.Parameters["@codigo_actividad"].Value = pCodigoActividad;

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The value of @id_asignado is not read back after execution. salida comes from
                // the scalar result instead, so the procedure has to select the number for it to
                // reach the caller.
                con.Parameters.Add("@id_asignado", SqlDbType.Int);
                con.Parameters["@id_asignado"].Direction = ParameterDirection.Output;

                // ExecuteScalar returns the first column of the first row. Convert.ToInt32 turns
                // null into 0 and a string such as "125" into 125. A DBNull cell throws
                // InvalidCastException, which the catch turns into 0.
                int salida = Convert.ToInt32(con.ExecuteScalar());

                // Commit runs only after the scalar has been read, so a non-zero return means the
                // procedure's work was committed. An exception at any step before it sends control
                // to the rollback below.
                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception)
            {
                // Rolls back everything the procedure did in this call. The exception itself is
                // discarded, so callers can only see the failure as a 0 return.
                transaction.Rollback();
                return 0;
            }
        }

        /// <summary>
        /// Runs localdb.PROCESO_DETALLE_FACTURA for one product line on id_facturaPV, with
        /// quantity, discount and price, and returns the procedure's first scalar as text. Two more
        /// methods below call the same procedure with extra parameters, so a change to its
        /// parameter list must be mirrored in all three.
        /// </summary>
        public String ProcesoDetalleFacturasPV(int id_cliente_ws, int id_facturaPV,
         string codigo_producto, string nom_localizacion,
         decimal cant, decimal descuentonew, decimal precio, string isexonerado, string Usuario, string ZonaHoraria)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_DETALLE_FACTURA";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                con.Parameters["@id_facturaPV"].Value = id_facturaPV;

                con.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                con.Parameters["@codigo_producto"].Value = codigo_producto;

                con.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                // cant, descuentonew and precio are all bound as Decimal without precision or
                // scale. Each is sized from its own value, for example 3.5 with scale 1.
                con.Parameters.Add("@cant", SqlDbType.Decimal);
                con.Parameters["@cant"].Value = cant;

                con.Parameters.Add("@descuentonew", SqlDbType.Decimal);
                con.Parameters["@descuentonew"].Value = descuentonew;

                con.Parameters.Add("@precio", SqlDbType.Decimal);
                con.Parameters["@precio"].Value = precio;

                con.Parameters.Add("@isexonerado", SqlDbType.VarChar);
                con.Parameters["@isexonerado"].Value = isexonerado;

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // A variable-length output parameter needs an explicit Size, or SqlClient rejects
                // the command. 250 is the most @msg text the driver accepts back. The value is not
                // read afterwards; the return comes from ExecuteScalar.
                con.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                con.Parameters["@msg"].Direction = ParameterDirection.Output;

                // Convert.ToString turns both a null scalar (no row selected) and a DBNull cell
                // into an empty string, so an empty return means the procedure selected nothing or
                // a NULL.
                String salida = Convert.ToString(con.ExecuteScalar());

                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception ex)
            {
                // Closing the connection while the transaction is uncommitted rolls it back, so a
                // failed call leaves none of the procedure's changes.
                sqlConnection.Close();
                // The text is "Error DB:" followed by the full exception, including its stack
                // trace. Callers tell failures from procedure messages by this prefix.
                return "Error DB:" + ex.ToString();
            }
        }

       /// <summary>
       /// Sends to the same localdb.PROCESO_DETALLE_FACTURA the fields of ProcesoDetalleFacturasPV
       /// plus the exoneration data: an on/off flag as Bit, codes, institution and issue date as
       /// VarChar, and the percentage as Int. Error handling and the return are the same as in
       /// ProcesoDetalleFacturasPV.
       /// </summary>
       public String ProcesoDetalleFacturasPVConExoneracion(int id_cliente_ws, int id_facturaPV,
         string codigo_producto, string nom_localizacion,
         decimal cant, decimal descuentonew, decimal precio, string isexonerado, bool exoneracionImpuestoActivo,string codigoTipoExoneracion, string codigoAutorizacionExoneracion, string nombreInstitucionExoneracion, int porcentajeExoneracion, string fechaEmisionExoneracion, string Usuario, string ZonaHoraria)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_DETALLE_FACTURA";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                con.Parameters["@id_facturaPV"].Value = id_facturaPV;

                con.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                con.Parameters["@codigo_producto"].Value = codigo_producto;

                con.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                con.Parameters.Add("@cant", SqlDbType.Decimal);
                con.Parameters["@cant"].Value = cant;

                con.Parameters.Add("@descuentonew", SqlDbType.Decimal);
                con.Parameters["@descuentonew"].Value = descuentonew;

                con.Parameters.Add("@precio", SqlDbType.Decimal);
                con.Parameters["@precio"].Value = precio;

                con.Parameters.Add("@isexonerado", SqlDbType.VarChar);
                con.Parameters["@isexonerado"].Value = isexonerado;

                // The bool is bound as Bit, so true goes as 1 and false as 0.
                con.Parameters.Add("@exoneracion_impuesto_activo", SqlDbType.Bit);
                con.Parameters["@exoneracion_impuesto_activo"].Value = exoneracionImpuestoActivo;

                con.Parameters.Add("@codigo_tipo_exoneracion", SqlDbType.VarChar);
                con.Parameters["@codigo_tipo_exoneracion"].Value = codigoTipoExoneracion;

                con.Parameters.Add("@codigo_autorizacion_exoneracion", SqlDbType.VarChar);
                con.Parameters["@codigo_autorizacion_exoneracion"].Value = codigoAutorizacionExoneracion;

                con.Parameters.Add("@nombre_institucion_exoneracion", SqlDbType.VarChar);
                con.Parameters["@nombre_institucion_exoneracion"].Value = nombreInstitucionExoneracion;

                con.Parameters.Add("@porcentaje_exoneracion", SqlDbType.Int);
                con.Parameters["@porcentaje_exoneracion"].Value = porcentajeExoneracion;

                // The issue date travels as text rather than as a DateTime, so its format is
                // whatever string the caller produces.
                con.Parameters.Add("@fecha_emision_exoneracion", SqlDbType.VarChar);
                con.Parameters["@fecha_emision_exoneracion"].Value = fechaEmisionExoneracion;

                // Always an empty string in this method, and an empty VarChar is a value, not
                // NULL. ProcesoDetalleFacturasPVConExoneracionPrecioExtra passes the caller's text
                // here instead.
                con.Parameters.Add("@precio_extra", SqlDbType.VarChar);
                con.Parameters["@precio_extra"].Value = "";

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                con.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                con.Parameters["@msg"].Direction = ParameterDirection.Output;

                // As in the other detail methods, the returned text is the first scalar the
                // procedure selects, not the @msg output value.
                String salida = Convert.ToString(con.ExecuteScalar());

                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception ex)
            {
                sqlConnection.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        public String ProcesoDetalleFacturasPVConExoneracionPrecioExtra(int id_cliente_ws, int id_facturaPV,
         string codigo_producto, string nom_localizacion,decimal cant, decimal descuentonew, decimal precio, string isexonerado, bool exoneracionImpuestoActivo,
         string codigoTipoExoneracion, string codigoAutorizacionExoneracion, string nombreInstitucionExoneracion, int porcentajeExoneracion,string fechaEmisionExoneracion,
         string precioExtra, string clienteConfigPrecioSinImpuesto, string Usuario, string ZonaHoraria, decimal precio_ingresado)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_DETALLE_FACTURA";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                con.Parameters["@id_facturaPV"].Value = id_facturaPV;

                con.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                con.Parameters["@codigo_producto"].Value = codigo_producto;

                con.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                con.Parameters.Add("@cant", SqlDbType.Decimal);
                con.Parameters["@cant"].Value = cant;

                con.Parameters.Add("@descuentonew", SqlDbType.Decimal);
                con.Parameters["@descuentonew"].Value = descuentonew;

                con.Parameters.Add("@precio", SqlDbType.Decimal);
                con.Parameters["@precio"].Value = precio;

                con.Parameters.Add("@isexonerado", SqlDbType.VarChar);
                con.Parameters["@isexonerado"].Value = isexonerado;

                con.Parameters.Add("@exoneracion_impuesto_activo", SqlDbType.Bit);
                con.Parameters["@exoneracion_impuesto_activo"].Value = exoneracionImpuestoActivo;
               
                con.Parameters.Add("@codigo_tipo_exoneracion", SqlDbType.VarChar);
                con.Parameters["@codigo_tipo_exoneracion"].Value = codigoTipoExoneracion;

                con.Parameters.Add("@codigo_autorizacion_exoneracion", SqlDbType.VarChar);
                con.Parameters["@codigo_autorizacion_exoneracion"].Value = codigoAutorizacionExoneracion;

                con.Parameters.Add("@nombre_institucion_exoneracion", SqlDbType.VarChar);
                con.Parameters["@nombre_institucion_exoneracion"].Value = nombreInstitucionExoneracion;

                con.Parameters.Add("@porcentaje_exoneracion", SqlDbType.Int);
                con.Parameters["@porcentaje_exoneracion"].Value = porcentajeExoneracion;

                con.Parameters.Add("@fecha_emision_exoneracion", SqlDbType.VarChar);
                con.Parameters["@fecha_emision_exoneracion"].Value = fechaEmisionExoneracion;


                con.Parameters.Add("@precio_extra", SqlDbType.VarChar);
                con.Parameters["@precio_extra"].Value = precioExtra;

                // clienteConfigPrecioSinImpuesto is taken as a string and bound as VarChar, so it
                // arrives as text rather than as a Bit.
                con.Parameters.Add("@clienteConfigPrecioSinImpuesto", SqlDbType.VarChar);
                con.Parameters["@clienteConfigPrecioSinImpuesto"].Value = clienteConfigPrecioSinImpuesto;

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // Sent alongside @precio, each as its own Decimal; this method neither compares
                // nor combines the two values.
                con.Parameters.Add("@precio_ingresado", SqlDbType.Decimal);
                con.Parameters["@precio_ingresado"].Value = precio_ingresado;

                con.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                con.Parameters["@msg"].Direction = ParameterDirection.Output;

                String salida = Convert.ToString(con.ExecuteScalar());

                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception ex)
            {
                sqlConnection.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Sends a new descripcion_producto for codigo_producto on id_facturaPV to
        /// localdb.PROCESO_CAMBIO_DESCRIPCION_DETALLE_FACTURA. It returns the procedure's first
        /// scalar as text, or the "Error DB:" text after closing the connection, which undoes the
        /// uncommitted work.
        /// </summary>
        public String ProcesoCambioDescripcionDetalleFactura(int id_cliente_ws, int id_facturaPV,
         string codigo_producto, string descripcion_producto, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_CAMBIO_DESCRIPCION_DETALLE_FACTURA";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                con.Parameters.Add("@id_facturaPV", SqlDbType.Int);
                con.Parameters["@id_facturaPV"].Value = id_facturaPV;

                con.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                con.Parameters["@codigo_producto"].Value = codigo_producto;

                // The description is bound as NVarChar, so Unicode characters reach the procedure
                // intact, unlike the VarChar parameters used elsewhere in this class.
                con.Parameters.Add("@descripcion_producto", SqlDbType.NVarChar);
                con.Parameters["@descripcion_producto"].Value = descripcion_producto;

                con.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                con.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                con.Parameters["@msg"].Direction = ParameterDirection.Output;

                // A null or DBNull scalar becomes an empty string here, the same as in the detail
                // methods.
                String salida = Convert.ToString(con.ExecuteScalar());

                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception ex)
            {
                sqlConnection.Close();
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// Mirrors ProcesoCambioDescripcionDetalleFactura step for step. Only the procedure name
        /// and the id parameter differ, so the two methods must be kept in step when either
        /// changes.
        /// </summary>
        public String ProcesoCambioDescripcionDetalleProforma(int id_cliente_ws, int id_proformaPV,
         string codigo_producto, string descripcion_producto, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            SqlCommand con = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet ds = new DataSet();
            SqlConnection sqlConnection = new SqlConnection(connectionString);
            sqlConnection.Open();
            con.Connection = sqlConnection;
            SqlTransaction transaction = sqlConnection.BeginTransaction("SampleTransaction");
            try
            {
                con.Transaction = transaction;
                con.CommandType = CommandType.StoredProcedure;
                con.CommandText = "localdb.PROCESO_CAMBIO_DESCRIPCION_DETALLE_PROFORMA";
                con.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                con.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                // The id is bound under @id_proformaPV rather than @id_facturaPV, so this
                // procedure receives it under its own parameter name.
                con.Parameters.Add("@id_proformaPV", SqlDbType.Int);
                con.Parameters["@id_proformaPV"].Value = id_proformaPV;

                con.Parameters.Add("@codigo_producto", SqlDbType.NVarChar);
                con.Parameters["@codigo_producto"].Value = codigo_producto;

                con.Parameters.Add("@descripcion_producto", SqlDbType.NVarChar);
                con.Parameters["@descripcion_producto"].Value = descripcion_producto;

                con.Parameters.Add("@nom_localizacion", SqlDbType.NVarChar);
                con.Parameters["@nom_localizacion"].Value = nom_localizacion;

                con.Parameters.Add("@Usuario", SqlDbType.VarChar);
                con.Parameters["@Usuario"].Value = Usuario;

                con.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                con.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                con.Parameters.Add("@msg", SqlDbType.NVarChar, 250);
                con.Parameters["@msg"].Direction = ParameterDirection.Output;

                // The result comes from ExecuteScalar, so an empty string means no row was
                // selected. Any exception is caught below and turned into "Error DB:" text.
                String salida = Convert.ToString(con.ExecuteScalar());

                transaction.Commit();
                sqlConnection.Close();
                return salida;
            }
            catch (Exception ex)
            {
                sqlConnection.Close();
                return "Error DB:" + ex.ToString();
            }
        }

    }

}
