/*
 * Sends supplier, system-user, password, cash-entry, cash-opening and billing-customer data to SQL
 * Server stored procedures under the localdb schema, reads supplier lists back, and builds a fixed
 * list of credit terms in memory. The write methods share one shape: open a fresh SqlConnection
 * from connectionString, start a named transaction, bind each argument by name to a
 * stored-procedure parameter, run ExecuteNonQuery, commit, and report the outcome as a string
 * instead of throwing. The read methods use ReconnectionString instead, fill a DataSet through a
 * SqlDataAdapter and let any exception reach the caller. Each method creates its own connection
 * and command as locals, so no connection is shared between calls.
 */
using System;
using System.Data;
using System.Data.SqlClient;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        /// <summary>
        /// Hands a supplier record to localdb.PROCESO_PROVEEDORESPV under id_cliente_ws. Every text
        /// field, including the date and the yes/no flags, is sent as VarChar exactly as received,
        /// so formats such as fechacomiezorelacion must already match what the procedure expects.
        /// It returns "Transacción Exitosa DB" after a commit, or "Error DB:" followed by the
        /// exception text. Callers must therefore test the returned string rather than catch
        /// exceptions.
        /// </summary>
        public string ProcesoProveedoresPV(
            int id_cliente_ws,
            String proveedor,
            String cod_proveedor,
            String contacto,
            String cedula,
            String id_pais,
            String id_provincia,
            String id_canton,
            String email,
            String siteweb,
            String tel1,
            String tel1_id_pais,
            String tel2,
            String tel2_id_pais,
            String celular,
            String fax,
            String fechacomiezorelacion,
            String ind_excento_impuesto,
            String Activo,
            String codigo_actividad,
            String senias,
            String ind_pyme,
            String id_tipocedula,
            String tipodocumentosrecepcion,
            String Usuario,
            String ZonaHoraria)
        {
            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            // The connection is created outside the try so the catch block can reach it. The
            // constructor parses connectionString, so a malformed string throws here, before the
            // try, and goes straight to the caller instead of becoming an "Error DB:" string.
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                // Because Open is inside the try, a server that cannot be reached becomes an
                // "Error DB:" string, not an exception.
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                // The command must be given this transaction explicitly. SqlClient refuses to run
                // a command on a connection with a pending local transaction unless the command's
                // Transaction property points to it.
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                // With CommandType.StoredProcedure, CommandText is only the procedure name and
                // parameters are matched to the procedure's by name. The order of the Add calls
                // below therefore does not matter.
                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.PROCESO_PROVEEDORESPV";

                // Parameters are added without a size, so SqlClient infers each VarChar length
                // from the string passed. A null argument leaves Value null, which SqlClient does
                // not send as SQL NULL. The procedure then falls back to its own default for that
                // parameter or fails, and the failure comes back as an "Error DB:" string.
                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@proveedor", SqlDbType.VarChar);
                sqlCommand.Parameters["@proveedor"].Value = proveedor;

                sqlCommand.Parameters.Add("@cod_proveedor", SqlDbType.VarChar);
                sqlCommand.Parameters["@cod_proveedor"].Value = cod_proveedor;

                sqlCommand.Parameters.Add("@contacto", SqlDbType.VarChar);
                sqlCommand.Parameters["@contacto"].Value = contacto;

                sqlCommand.Parameters.Add("@cedula", SqlDbType.VarChar);
                sqlCommand.Parameters["@cedula"].Value = cedula;

                // @id_tipocedula is bound here, beside @cedula, although it sits near the end of
                // the argument list; binding by name makes its position irrelevant.
                sqlCommand.Parameters.Add("@id_tipocedula", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_tipocedula"].Value = id_tipocedula;

                sqlCommand.Parameters.Add("@id_pais", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_pais"].Value = id_pais;
                
                sqlCommand.Parameters.Add("@id_provincia", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_provincia"].Value = id_provincia;

                sqlCommand.Parameters.Add("@id_canton", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_canton"].Value = id_canton;

                sqlCommand.Parameters.Add("@email", SqlDbType.VarChar);
                sqlCommand.Parameters["@email"].Value = email;

                sqlCommand.Parameters.Add("@siteweb", SqlDbType.VarChar);
                sqlCommand.Parameters["@siteweb"].Value = siteweb;

                sqlCommand.Parameters.Add("@tel1", SqlDbType.VarChar);
                sqlCommand.Parameters["@tel1"].Value = tel1;

                sqlCommand.Parameters.Add("@tel1_id_pais", SqlDbType.VarChar);
                sqlCommand.Parameters["@tel1_id_pais"].Value = tel1_id_pais;

                // @tel2 and @tel2_id_pais are both added before either is assigned. Each Value
                // lookup is by name, so the result is the same as the add-then-assign pairs used
                // elsewhere.
                sqlCommand.Parameters.Add("@tel2", SqlDbType.VarChar);
                sqlCommand.Parameters.Add("@tel2_id_pais", SqlDbType.VarChar);
                sqlCommand.Parameters["@tel2_id_pais"].Value = tel2_id_pais;
                sqlCommand.Parameters["@tel2"].Value = tel2;

                sqlCommand.Parameters.Add("@celular", SqlDbType.VarChar);
                sqlCommand.Parameters["@celular"].Value = celular;

                sqlCommand.Parameters.Add("@fax", SqlDbType.VarChar);
                sqlCommand.Parameters["@fax"].Value = fax;

                sqlCommand.Parameters.Add("@fechacomiezorelacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@fechacomiezorelacion"].Value = fechacomiezorelacion;

                sqlCommand.Parameters.Add("@ind_excento_impuesto", SqlDbType.VarChar);
                sqlCommand.Parameters["@ind_excento_impuesto"].Value = ind_excento_impuesto;

                sqlCommand.Parameters.Add("@codigo_actividad", SqlDbType.VarChar);
                sqlCommand.Parameters["@codigo_actividad"].Value = codigo_actividad;

                sqlCommand.Parameters.Add("@senias", SqlDbType.VarChar);
                sqlCommand.Parameters["@senias"].Value = senias;

                // The argument ind_pyme is sent under the parameter name @indicador_pyme, so a
                // rename on either side must keep this mapping.
                sqlCommand.Parameters.Add("@indicador_pyme", SqlDbType.VarChar);
                sqlCommand.Parameters["@indicador_pyme"].Value = ind_pyme;

                sqlCommand.Parameters.Add("@tipodocumentosrecepcion", SqlDbType.VarChar);
                sqlCommand.Parameters["@tipodocumentosrecepcion"].Value = tipodocumentosrecepcion;

                sqlCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                sqlCommand.Parameters["@Activo"].Value = Activo;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The affected-row count from ExecuteNonQuery is discarded. Success here means
                // only that the procedure raised no error, not that any row changed.
                sqlCommand.ExecuteNonQuery();
                // Commit makes the procedure's changes permanent. If an exception occurs before
                // this line, the transaction stays uncommitted, and the catch block's Dispose of
                // the connection rolls it back.
                myTrans.Commit();
                myConnection.Close();

                // The success message is a fixed literal. Callers that compare against it must
                // match the accented text exactly.
                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                // e.ToString() includes the exception type, message, any SQL Server error text and
                // the stack trace, so the returned string can be long.
                return "Error DB:" + e.ToString();
            }

        }// termina proceso proveedores

        /// <summary>
        /// Builds the credit-term choices entirely in memory, with no database access, and returns
        /// a new DataTable named "Tabla" on each call, so callers can change it without affecting
        /// later calls. Rows keep insertion order: "0" first, then codes 100 to 103 for the
        /// day-based terms, then month counts 1 to 12, 18, 24 and 48, twenty rows in all.
        /// </summary>
        public DataTable SelectPlazoCredito()
        {
            // creamos un objeto de tipo datatable
            DataTable tabla = new DataTable("Tabla");
            // Columns added without a type default to string, so Codigo holds text such as "100".
            // A sort on Codigo orders it as text, putting "10" before "100" and "2" after "18".
            tabla.Columns.Add("Codigo");
            tabla.Columns.Add("Descripcion");

            // fila is reused. Each NewRow call returns a fresh detached row with this table's
            // columns, and Rows.Add attaches it, so reassigning fila afterwards does not touch
            // rows already added.
            DataRow fila = tabla.NewRow();
            fila["Codigo"] = "0";
            fila["Descripcion"] = "No aplica";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "100";
            fila["Descripcion"] = "8 Dias";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "101";
            fila["Descripcion"] = "15 Dias";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "102";
            fila["Descripcion"] = "22 Dias";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "103";
            fila["Descripcion"] = "45 Dias";
            tabla.Rows.Add(fila);

            // From here on, each code equals the month count in its description, for example "6"
            // is "6 meses". Only the four day-based rows above use separate codes.
            fila = tabla.NewRow();
            fila["Codigo"] = "1";
            fila["Descripcion"] = "1 mes";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "2";
            fila["Descripcion"] = "2 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "3";
            fila["Descripcion"] = "3 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "4";
            fila["Descripcion"] = "4 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "5";
            fila["Descripcion"] = "5 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "6";
            fila["Descripcion"] = "6 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "7";
            fila["Descripcion"] = "7 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "8";
            fila["Descripcion"] = "8 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "9";
            fila["Descripcion"] = "9 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "10";
            fila["Descripcion"] = "10 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "11";
            fila["Descripcion"] = "11 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "12";
            fila["Descripcion"] = "12 meses";
            tabla.Rows.Add(fila);

            // After 12 the list jumps to 18, 24 and 48; any other month count has no row here.
            fila = tabla.NewRow();
            fila["Codigo"] = "18";
            fila["Descripcion"] = "18 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "24";
            fila["Descripcion"] = "24 meses";
            tabla.Rows.Add(fila);

            fila = tabla.NewRow();
            fila["Codigo"] = "48";
            fila["Descripcion"] = "48 meses";
            tabla.Rows.Add(fila);

            return tabla;
        }

        /// <summary>
        /// Sends cedula and Password for id_cliente_ws to localdb.UPDATE_USUARIOS_CAMBIO_CLAVE,
        /// together with Usuario and ZonaHoraria. It follows the same open, transaction, commit and
        /// string-result steps as the supplier method above.
        /// </summary>
        public string ProcesoCambioPassWord(
        int id_cliente_ws,            
        String cedula,
        String Password, 
        String Usuario,
        String ZonaHoraria)
        {

            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.UPDATE_USUARIOS_CAMBIO_CLAVE";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@cedula", SqlDbType.VarChar);
                sqlCommand.Parameters["@cedula"].Value = cedula;

                sqlCommand.Parameters.Add("@Password", SqlDbType.VarChar);
                sqlCommand.Parameters["@Password"].Value = Password;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                // The affected-row count is discarded. A call that matches no user still returns
                // the success message unless the procedure itself raises an error.
                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso usuario

        /// <summary>
        /// Sends a system user to localdb.PROCESO_USUARIOS along with role, sucursal, terminal,
        /// location, printer and serial-port settings. Most arguments are forwarded unchanged, but
        /// pTipoPapel and pCortaPapel are translated from incoming codes into the values the
        /// procedure takes. The serial-port settings go as NVarChar, while the other text goes as
        /// VarChar.
        /// </summary>
        public string ProcesoUsuariosSis(
        int id_cliente_ws,            
        String CodRol,
        String cedula,
        String nombre, 
        String apellidos,
        String email, 
        String tel1,   
        String Password,
        String sucursal,
        String nro_terminal,
        String nom_localizacion,
        String pNombreImpresora,
        String pTipoPapel,       
        String pCortaPapel,
        String protocolo, 
        String portname, 
        String baudrate, 
        String parity,
        String stopbits, 
        String Activo, 
        String Usuario,
        String ZonaHoraria)
        {

            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.PROCESO_USUARIOS";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@CodRol", SqlDbType.VarChar);
                sqlCommand.Parameters["@CodRol"].Value = CodRol;

                sqlCommand.Parameters.Add("@cedula", SqlDbType.VarChar);
                sqlCommand.Parameters["@cedula"].Value = cedula;

                sqlCommand.Parameters.Add("@nombre", SqlDbType.VarChar);
                sqlCommand.Parameters["@nombre"].Value = nombre;
            
                sqlCommand.Parameters.Add("@apellidos", SqlDbType.VarChar);
                sqlCommand.Parameters["@apellidos"].Value = apellidos;

                sqlCommand.Parameters.Add("@email", SqlDbType.VarChar);
                sqlCommand.Parameters["@email"].Value = email;

                sqlCommand.Parameters.Add("@tel1", SqlDbType.VarChar);
                sqlCommand.Parameters["@tel1"].Value = tel1;
     
                sqlCommand.Parameters.Add("@Password", SqlDbType.VarChar);
                sqlCommand.Parameters["@Password"].Value = Password;

                sqlCommand.Parameters.Add("@sucursal", SqlDbType.VarChar);
                sqlCommand.Parameters["@sucursal"].Value = sucursal;

                sqlCommand.Parameters.Add("@nro_terminal", SqlDbType.VarChar);
                sqlCommand.Parameters["@nro_terminal"].Value = nro_terminal;

                sqlCommand.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;

                // The argument pNombreImpresora is bound as @nombre_impresora, so the C# name and
                // the parameter name differ.
                sqlCommand.Parameters.Add("@nombre_impresora", SqlDbType.VarChar);
                sqlCommand.Parameters["@nombre_impresora"].Value = pNombreImpresora;

                // @tipo_papel is TinyInt, so it carries the millimetre width as a number, not the
                // code received in pTipoPapel.
                sqlCommand.Parameters.Add("@tipo_papel", SqlDbType.TinyInt);

                // A switch on a string also sends null to the default branch. A null, empty or
                // unknown code such as "7" is therefore stored as 80, the same as code "1".
                switch (pTipoPapel)
                {
                    case "1": //80mm 
                        sqlCommand.Parameters["@tipo_papel"].Value = 80;
                        break;
                    case "2": //58mm 
                        sqlCommand.Parameters["@tipo_papel"].Value = 58;
                        break;
                    case "3": //75mm 
                        sqlCommand.Parameters["@tipo_papel"].Value = 75;
                        break;
                    case "4": //70mm 
                        sqlCommand.Parameters["@tipo_papel"].Value = 70;
                        break;
                    case "5": //44mm 
                        sqlCommand.Parameters["@tipo_papel"].Value = 44;
                        break;
                    default:
                        sqlCommand.Parameters["@tipo_papel"].Value = 80;
                        break;
                }

                // @corta_papel is a one-character flag. Only the exact string "1" yields "S"; "0",
                // " 1", null or any other text yields "N".
                sqlCommand.Parameters.Add("@corta_papel", SqlDbType.Char);


                // String == is ordinal and case-sensitive, and comparing null with "1" is simply
                // false, so no separate null check is needed.
                if (pCortaPapel == "1")
                {
                    sqlCommand.Parameters["@corta_papel"].Value = "S";
                }
                else
                {
                    sqlCommand.Parameters["@corta_papel"].Value = "N";
                }

                // The five serial-port values are sent as NVarChar text. baudrate, parity and
                // stopbits are not parsed or checked here, so a value like "9600" reaches the
                // procedure as text.
                sqlCommand.Parameters.Add("@protocolo", SqlDbType.NVarChar);
                sqlCommand.Parameters["@protocolo"].Value = protocolo;

                sqlCommand.Parameters.Add("@portname", SqlDbType.NVarChar);
                sqlCommand.Parameters["@portname"].Value = portname;

                sqlCommand.Parameters.Add("@baudrate", SqlDbType.NVarChar);
                sqlCommand.Parameters["@baudrate"].Value = baudrate;

                sqlCommand.Parameters.Add("@parity", SqlDbType.NVarChar);
                sqlCommand.Parameters["@parity"].Value = parity;

                sqlCommand.Parameters.Add("@stopbits", SqlDbType.NVarChar);
                sqlCommand.Parameters["@stopbits"].Value = stopbits;

         
                sqlCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                sqlCommand.Parameters["@Activo"].Value = Activo;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso

        /// <summary>
        /// Sends an entry keyed by id_cliente_ws and id_ingreso to localdb.PROCESO_INGRESO, for the
        /// given sucursal, terminal and location. The amount and the exchange rate go as Decimal,
        /// and id_moneda is sent next to tipo_cambio, so any currency conversion is left to the
        /// procedure.
        /// </summary>
        public string ProcesoIngresosEntradas(
            int id_cliente_ws,
            int id_ingreso, 
            String sucursal,
            String nro_terminal,
            String nom_localizacion,
            String motivo,
            decimal monto_ingreso,
            String nom_formaPago,
            String id_moneda,             
            decimal tipo_cambio,
            String observaciones,
            String Activo,
            String Usuario,
            String ZonaHoraria)
        {
            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.PROCESO_INGRESO";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                // id_ingreso is sent as Int alongside id_cliente_ws; this method does not check
                // either value.
                sqlCommand.Parameters.Add("@id_ingreso", SqlDbType.Int);
                sqlCommand.Parameters["@id_ingreso"].Value = id_ingreso;

                sqlCommand.Parameters.Add("@sucursal", SqlDbType.VarChar);
                sqlCommand.Parameters["@sucursal"].Value = sucursal;

                sqlCommand.Parameters.Add("@nro_terminal", SqlDbType.VarChar);
                sqlCommand.Parameters["@nro_terminal"].Value = nro_terminal;

                sqlCommand.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;

                sqlCommand.Parameters.Add("@motivo", SqlDbType.VarChar);
                sqlCommand.Parameters["@motivo"].Value = motivo;

                // Decimal parameters are added without precision or scale, so SqlClient derives
                // them from each value; 1500.50m, for example, is sent with scale 2.
                sqlCommand.Parameters.Add("@monto_ingreso", SqlDbType.Decimal);
                sqlCommand.Parameters["@monto_ingreso"].Value = monto_ingreso;

                // @id_moneda is added before @nom_formaPago, the reverse of the argument order.
                // Binding by name makes the order irrelevant.
                sqlCommand.Parameters.Add("@id_moneda", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_moneda"].Value = id_moneda;

                sqlCommand.Parameters.Add("@nom_formaPago", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_formaPago"].Value = nom_formaPago;

                sqlCommand.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
                sqlCommand.Parameters["@tipo_cambio"].Value = tipo_cambio;

                sqlCommand.Parameters.Add("@observaciones", SqlDbType.VarChar);
                sqlCommand.Parameters["@observaciones"].Value = observaciones;

                sqlCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                sqlCommand.Parameters["@Activo"].Value = Activo;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso

        public string ProcesoGastos(
           int id_cliente_ws,
           int id_gastos,
           String sucursal,
           String nro_terminal,
           String nom_localizacion,
           String motivo,
           decimal monto_gasto,
           String nom_formaPago,
           String id_moneda,
           decimal tipo_cambio,
           String observaciones,
           String Activo,
           String Usuario,
           String ZonaHoraria)
        {
            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.PROCESO_GASTOS";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@id_gastos", SqlDbType.Int);
                sqlCommand.Parameters["@id_gastos"].Value = id_gastos;

                sqlCommand.Parameters.Add("@sucursal", SqlDbType.VarChar);
                sqlCommand.Parameters["@sucursal"].Value = sucursal;

                sqlCommand.Parameters.Add("@nro_terminal", SqlDbType.VarChar);
                sqlCommand.Parameters["@nro_terminal"].Value = nro_terminal;

                sqlCommand.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;

                sqlCommand.Parameters.Add("@motivo", SqlDbType.VarChar);
                sqlCommand.Parameters["@motivo"].Value = motivo;

                // monto_gasto is forwarded as given; its sign and size are not checked here.
                sqlCommand.Parameters.Add("@monto_gasto", SqlDbType.Decimal);
                sqlCommand.Parameters["@monto_gasto"].Value = monto_gasto;

                sqlCommand.Parameters.Add("@id_moneda", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_moneda"].Value = id_moneda;

                sqlCommand.Parameters.Add("@nom_formaPago", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_formaPago"].Value = nom_formaPago;

                sqlCommand.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
                sqlCommand.Parameters["@tipo_cambio"].Value = tipo_cambio;

                sqlCommand.Parameters.Add("@observaciones", SqlDbType.VarChar);
                sqlCommand.Parameters["@observaciones"].Value = observaciones;

                sqlCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                sqlCommand.Parameters["@Activo"].Value = Activo;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso

        /// <summary>
        /// Sends monto_apertura for the given sucursal, terminal and location to
        /// localdb.INSERT_APERTURA_CAJA. Unlike the other write methods, it takes no record id and
        /// no Activo flag, but it uses the same transaction and string-result handling.
        /// </summary>
        public string ProcesoAperturaCaja(
          int id_cliente_ws,         
          String sucursal,
          String nro_terminal,
          String nom_localizacion,
          decimal monto_apertura,        
          String Usuario,
          String ZonaHoraria)
        {
            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;

                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.INSERT_APERTURA_CAJA";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@sucursal", SqlDbType.VarChar);
                sqlCommand.Parameters["@sucursal"].Value = sucursal;

                sqlCommand.Parameters.Add("@nro_terminal", SqlDbType.VarChar);
                sqlCommand.Parameters["@nro_terminal"].Value = nro_terminal;

                sqlCommand.Parameters.Add("@nom_localizacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@nom_localizacion"].Value = nom_localizacion;

                // monto_apertura goes as Decimal with precision taken from the value, and zero is
                // sent as zero.
                sqlCommand.Parameters.Add("@monto_apertura", SqlDbType.Decimal);
                sqlCommand.Parameters["@monto_apertura"].Value = monto_apertura;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso

        /// <summary>
        /// Returns the DataSet filled by localdb.SELECT_PROVEEDORES for id_cliente_ws. There is no
        /// try/catch, so a failed Open or query throws to the caller. The connection comes from
        /// ReconnectionString rather than connectionString.
        /// </summary>
        public System.Data.DataSet SelectProveedores(int id_cliente_ws)
        {
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            sqlCommand.Connection = myConnection;
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");           
            sqlCommand.Transaction = myTrans;

            sqlCommand.CommandType = CommandType.StoredProcedure;
            sqlCommand.CommandText = "localdb.SELECT_PROVEEDORES";
            sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // Passing sqlCommand to the constructor makes it the adapter's SelectCommand. The
            // procedure runs only later, inside Fill.
            SqlDataAdapter da = new SqlDataAdapter(sqlCommand);
            myTrans.Commit();

            // Fill finds the connection already open, so it leaves it open for the Close below.
            // Each result set the procedure returns becomes a table, the first named "Table"; a
            // result set with no rows still yields a table with columns but no rows.
            da.Fill(myDS);

            myConnection.Close();
            return myDS;

        }// FIN METODO

        public System.Data.DataSet SelectProveedoresFiltro(int id_cliente_ws, String busqueda)
        {
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            sqlCommand.Connection = myConnection;
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
            sqlCommand.Transaction = myTrans;

            sqlCommand.CommandType = CommandType.StoredProcedure;
            sqlCommand.CommandText = "localdb.SELECT_PROVEEDORESPV_FILTRO";

            sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
            // busqueda is sent as VarChar exactly as typed. No wildcards are added or escaped
            // here, so any pattern characters reach the procedure unchanged.
            sqlCommand.Parameters.Add("@busqueda", SqlDbType.VarChar);
            sqlCommand.Parameters["@busqueda"].Value = busqueda;

            SqlDataAdapter da = new SqlDataAdapter(sqlCommand);
            myTrans.Commit();

            da.Fill(myDS);

            myConnection.Close();
            return myDS;

        }// FIN METODO

        /// <summary>
        /// Follows the same steps as SelectProveedores against localdb.SELECT_PROVEEDORES_ACTIVOS,
        /// taking only id_cliente_ws; any filtering is done by the procedure.
        /// </summary>
        public System.Data.DataSet SelectProveedoresActivos(int id_cliente_ws)
        {
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(ReconnectionString);

            myConnection.Open();

            sqlCommand.Connection = myConnection;
            SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
            sqlCommand.Transaction = myTrans;

            sqlCommand.CommandType = CommandType.StoredProcedure;
            sqlCommand.CommandText = "localdb.SELECT_PROVEEDORES_ACTIVOS";
            sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            SqlDataAdapter da = new SqlDataAdapter(sqlCommand);
            myTrans.Commit();

            da.Fill(myDS);

            myConnection.Close();
            return myDS;

        }// FIN METODO

        /// <summary>
        /// Sends a billing customer with discount and credit settings to
        /// localdb.PROCESO_FACTURACION_CLIENTES, using the same transaction and string-result
        /// pattern as the other write methods. Besides VarChar text, it carries two Decimal values,
        /// a Bit and one NVarChar.
        /// </summary>
        public string ProcesoClientesCPV(int id_cliente_ws, String nombre, String apellidos, String nombre_empresa, String id_tipo_identificacion, String identificacion_cliente, String Activo,  decimal Desc_cliente, string Usuario, String ZonaHoraria, String CorreosCopia, decimal LimiteCredito, bool CreditoActivo, String PrecioVentaDefault)
        {
            //Conexion a la BD
            SqlCommand sqlCommand = new SqlCommand();
            SqlDataAdapter myDA = new SqlDataAdapter();
            DataSet myDS = new DataSet();
            SqlConnection myConnection = new SqlConnection(connectionString);

            try
            {
                myConnection.Open();

                sqlCommand.Connection = myConnection;
                SqlTransaction myTrans = myConnection.BeginTransaction("SampleTransaction");
                sqlCommand.Transaction = myTrans;
              
                sqlCommand.CommandType = CommandType.StoredProcedure;
                sqlCommand.CommandText = "localdb.PROCESO_FACTURACION_CLIENTES";

                sqlCommand.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                sqlCommand.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                sqlCommand.Parameters.Add("@nombre", SqlDbType.VarChar);
                sqlCommand.Parameters["@nombre"].Value = nombre;

                sqlCommand.Parameters.Add("@apellidos", SqlDbType.VarChar);
                sqlCommand.Parameters["@apellidos"].Value = apellidos;

                sqlCommand.Parameters.Add("@nombre_empresa", SqlDbType.VarChar);
                sqlCommand.Parameters["@nombre_empresa"].Value = nombre_empresa;

                sqlCommand.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar);
                sqlCommand.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

                sqlCommand.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
                sqlCommand.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

                sqlCommand.Parameters.Add("@Activo", SqlDbType.VarChar);
                sqlCommand.Parameters["@Activo"].Value = Activo;

                // Desc_cliente is bound as @descuentonew. Because the C# name and the parameter
                // name differ, both must be kept in step when either is renamed.
                sqlCommand.Parameters.Add("@descuentonew", SqlDbType.Decimal);
                sqlCommand.Parameters["@descuentonew"].Value = Desc_cliente;

                sqlCommand.Parameters.Add("@Usuario", SqlDbType.VarChar);
                sqlCommand.Parameters["@Usuario"].Value = Usuario;

                sqlCommand.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                sqlCommand.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

                sqlCommand.Parameters.Add("@CorreosCopia", SqlDbType.VarChar);
                sqlCommand.Parameters["@CorreosCopia"].Value = CorreosCopia;

                sqlCommand.Parameters.Add("@LimiteCredito", SqlDbType.Decimal);
                sqlCommand.Parameters["@LimiteCredito"].Value = LimiteCredito;

                // A C# bool maps directly to SqlDbType.Bit, true as 1 and false as 0.
                // CreditoActivo therefore needs no conversion, unlike the "S"/"N" text used for
                // @corta_papel.
                sqlCommand.Parameters.Add("@CreditoActivo", SqlDbType.Bit);
                sqlCommand.Parameters["@CreditoActivo"].Value = CreditoActivo;

                // PrecioVentaDefault is the only text argument of this method sent as NVarChar.
                sqlCommand.Parameters.Add("@precioVentaDefault", SqlDbType.NVarChar);
                sqlCommand.Parameters["@precioVentaDefault"].Value = PrecioVentaDefault;

                sqlCommand.ExecuteNonQuery();
                myTrans.Commit();
                myConnection.Close();

                return "Transacción Exitosa DB";
            }
            catch (Exception e)
            {
                // Disposing here also ends the uncommitted transaction. The exception is turned
                // into the returned string rather than rethrown, so a failed save shows up only
                // through the "Error DB:" prefix.
                myConnection.Dispose();
                return "Error DB:" + e.ToString();
            }

        }// termina proceso

    }// Fin class
}// Fin namespace
