/*
 * Runs SQL Server stored procedures in the localdb schema for three kinds of work: reversing a
 * payment on a supplier invoice, recording tax exemptions on lines of temporary invoices and
 * credit notes, and reading history and cash reports. Every method follows the same path: it opens
 * a new connection, begins a transaction, binds the caller's arguments as typed parameters by
 * name, runs one procedure and returns either a DataSet or a status string. Writes connect with
 * the class member connectionString, and reports connect with ReconnectionString. The methods
 * never call one another. Between calls they share only the members mensaje, retryIntervalSeconds,
 * totalNumberOfTimesToTry and TransientErrorNumbers, which the two retrying methods read and
 * update. Errors reach callers in three ways: as thrown exceptions, as an "Error DB:" string, or
 * as an empty DataSet with the cause left in mensaje.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Threading;

namespace AccesoLocalDB
{
    public partial class AccesoDB
    {
        #region Metodos

        /// <summary>
        /// Reverses one payment on a supplier invoice through a stored procedure and returns
        /// whatever result sets the procedure produces. There is no catch here, so an open or
        /// execution error reaches the caller as an exception.
        /// </summary>
        public DataSet ProcesoReversarPagoFacturaProveedor(int id_cliente_ws, 
                                                    int id_facturaPV, 
                                                    int id_pago, 
                                                    string id_tipo_identificacion, 
                                                    string identificacion_cliente, 
                                                    string sucursal, string nro_terminal, 
                                                    string nom_localizacion,
                                                    string nom_formaPago,
                                                    string cliente, 
                                                    string id_condicion_venta, 
                                                    int plazo_credito, 
                                                    string id_moneda, 
                                                    decimal tipo_cambio, 
                                                    decimal total_comprobante, 
                                                    decimal total_pendiente, 
                                                    decimal total_pago_reversar,  
                                                    string observaciones,
                                                    string ZonaHoraria,
                                                    string Usuario )
        {
            // The procedure's parameters are bound by name, so their order in the collection does
            // not matter. Each name must match the procedure's declaration exactly.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            // dataSet receives one DataTable for each result set the procedure returns. If the
            // procedure returns none, the caller gets a DataSet with no tables rather than null.
            DataSet dataSet = new DataSet();

            // Writes use connectionString, while the report methods below use ReconnectionString.
            SqlConnection cn = new SqlConnection(connectionString);
            cn.Open();

            command.Connection = cn;

            // Because the command is attached to this transaction, the procedure's work is
            // enlisted in it.
            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            // With CommandType.StoredProcedure, CommandText is read as a procedure name and the
            // parameters travel as named arguments, not as text spliced into a batch.
            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.PROCESO_REVERSAR_PAGOS_FACTURA_PROVEEDORES";

            // Each parameter is added in two steps. Add fixes the name and SQL type, and the
            // indexer then finds the parameter by the same name to set its value. If the two names
            // were spelled differently, the indexer would throw, because the second name would not
            // be in the collection.
            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@id_facturaPV", SqlDbType.Int);
            command.Parameters["@id_facturaPV"].Value = id_facturaPV;

            command.Parameters.Add("@id_pago", SqlDbType.Int);
            command.Parameters["@id_pago"].Value = id_pago;

            // A Char parameter with no size is sized from its value, so a two-character code goes
            // as a two-character value. The exemption methods below send a parameter of this same
            // name as VarChar.
            command.Parameters.Add("@id_tipo_identificacion", SqlDbType.Char);
            command.Parameters["@id_tipo_identificacion"].Value = id_tipo_identificacion;

            command.Parameters.Add("@identificacion_cliente", SqlDbType.VarChar);
            command.Parameters["@identificacion_cliente"].Value = identificacion_cliente;

            // NVarChar carries any Unicode character. The Char and VarChar parameters in this
            // method are sent as non-Unicode text.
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

            // plazo_credito arrives as an int but is sent as SmallInt. A value outside
            // -32768..32767 fails when the command executes, not when the value is assigned here.
            command.Parameters.Add("@plazo_credito", SqlDbType.SmallInt);
            command.Parameters["@plazo_credito"].Value = plazo_credito;

            // id_moneda is Char, like the other code-style arguments, and is sent without trimming
            // or any check.
            command.Parameters.Add("@id_moneda", SqlDbType.Char);
            command.Parameters["@id_moneda"].Value = id_moneda;

            // The Decimal parameters are given no precision or scale, so SqlClient infers them
            // from each value. For example, a tipo_cambio of 540.25m goes as precision 5 and scale
            // 2.
            command.Parameters.Add("@tipo_cambio", SqlDbType.Decimal);
            command.Parameters["@tipo_cambio"].Value = tipo_cambio;


            // total_comprobante and total_pendiente also take their precision from the value.
            // 1000m goes as precision 4, scale 0, while 1000.50m goes as precision 6, scale 2,
            // because a C# decimal keeps its trailing zero.
            command.Parameters.Add("@total_comprobante", SqlDbType.Decimal);
            command.Parameters["@total_comprobante"].Value = total_comprobante;

            command.Parameters.Add("@total_pendiente", SqlDbType.Decimal);
            command.Parameters["@total_pendiente"].Value = total_pendiente;

            // total_pago_reversar is passed alongside total_comprobante and total_pendiente. Any
            // check of the reversed amount against the pending balance is left to the procedure.
            command.Parameters.Add("@total_pago_reversar", SqlDbType.Decimal);
            command.Parameters["@total_pago_reversar"].Value = total_pago_reversar;

            // observaciones goes as NVarChar with no size set, so the whole string is sent as
            // given.
            command.Parameters.Add("@observaciones", SqlDbType.NVarChar);
            command.Parameters["@observaciones"].Value = observaciones;

            // @Usuario and @ZonaHoraria are added after the other parameters. That is harmless
            // because binding is by name.
            command.Parameters.Add("@Usuario", SqlDbType.VarChar);
            command.Parameters["@Usuario"].Value = Usuario;

            command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            command.Parameters["@ZonaHoraria"].Value = ZonaHoraria;

            // The adapter wraps the command already configured above, so Fill runs the procedure
            // with these parameters and inside this transaction.
            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            // Fill executes the procedure and adds one table per result set, named Table, Table1
            // and so on, in the order the sets arrive.
            sqlDataAdapter.Fill(dataSet);
            // Commit comes after Fill returns, so the procedure's work is committed only once all
            // result sets have been read. If Fill throws, Commit and the Close below are both
            // skipped.
            trn.Commit();

            // Close is reached only on the success path, after the commit.
            cn.Close();

            return dataSet;
        }

        /// <summary>
        /// Records an exemption on one line of a temporary invoice. Failure is reported through the
        /// return value, not by throwing. Callers must test for the "Error DB:" prefix, because
        /// success is only the literal "Transacción Exitosa DB".
        /// </summary>
        public string ProcesoExoneracionDetalleFacturaTemporal(int id_cliente_ws,
                                                    int id_facturaPV,
                                                    int id_linea,
                                                    string codigo_producto,
                                                    decimal sUB_TOTAL_DESC,
                                                    string codigo_tipo_exoneracion,
                                                    string codigo_autorizacion_exoneracion,
                                                    string nombre_institucion_exoneracion,
                                                    int porcentaje_exoneracion,
                                                    string fecha_emision_exoneracion,
                                                    decimal monto_impuesto_exoneracion,
                                                    string nom_localizacion,
                                                    string identificacion_proveedor,
                                                    string id_tipo_identificacion,
                                                    string codigo_impuesto,
                                                    decimal tarifa_impuesto,
                                                    decimal monto_impuesto,
                                                    string usuario,
                                                    string zonaHoraria)
        {
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            // The connection is created before the try so that it stays in scope for the catch
            // block, which closes it.
            SqlConnection cn = new SqlConnection(connectionString);

            try
            {
                // Opening happens inside the try, so a connection failure is also turned into an
                // "Error DB:" string.
                cn.Open();

                command.Connection = cn;

                // If ExecuteNonQuery throws, Commit is never reached and the transaction's work is
                // not committed.
                SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
                command.Transaction = trn;

                command.CommandType = CommandType.StoredProcedure;
                // This procedure name is the only difference from the credit-note method below.
                // The parameter set that follows is the same, name for name.
                command.CommandText = "localdb.PROCESO_DETALLE_FACTURA_EXONERACION_TEMPORAL";

                // This method uses the chained form, which sets Value on the parameter that Add
                // returns, so each name is written only once.
                command.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

                command.Parameters.Add("@id_facturaPV", SqlDbType.Int).Value = id_facturaPV;

                command.Parameters.Add("@id_linea", SqlDbType.Int).Value = id_linea;

                // String parameters are added without a size, so SqlClient sizes each one from its
                // value. A null string (as opposed to DBNull.Value) makes SqlClient treat the
                // parameter as not supplied, and the procedure then needs a default for it.
                command.Parameters.Add("@identificacion_proveedor", SqlDbType.VarChar).Value = identificacion_proveedor;

                // id_tipo_identificacion is VarChar here, whereas the reversal method above sends
                // a parameter of the same name as Char.
                command.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar).Value = id_tipo_identificacion;

                command.Parameters.Add("@codigo_producto", SqlDbType.VarChar).Value = codigo_producto;

                command.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

                // The parameter named sUB_TOTAL_DESC is sent as @BASE_IMPONIBLE. The discounted
                // subtotal is what the procedure receives as the taxable base.
                command.Parameters.Add("@BASE_IMPONIBLE", SqlDbType.Decimal).Value = sUB_TOTAL_DESC;

                command.Parameters.Add("@codigo_impuesto", SqlDbType.VarChar).Value = codigo_impuesto;

                // tarifa_impuesto and monto_impuesto go as Decimal with precision inferred from
                // the value. For example, 13m goes as precision 2, scale 0, and 13.00m as
                // precision 4, scale 2.
                command.Parameters.Add("@tarifa_impuesto", SqlDbType.Decimal).Value = tarifa_impuesto;

                command.Parameters.Add("@monto_impuesto", SqlDbType.Decimal).Value = monto_impuesto;

                command.Parameters.Add("@codigo_tipo_exoneracion", SqlDbType.VarChar).Value = codigo_tipo_exoneracion;

                command.Parameters.Add("@codigo_autorizacion_exoneracion", SqlDbType.VarChar).Value = codigo_autorizacion_exoneracion;

                command.Parameters.Add("@nombre_institucion_exoneracion", SqlDbType.VarChar).Value = nombre_institucion_exoneracion;

                // porcentaje_exoneracion is an int, so fractional percentages cannot be passed
                // through this method.
                command.Parameters.Add("@porcentaje_exoneracion", SqlDbType.Int).Value = porcentaje_exoneracion;

                // The issue date travels as text. Its format must be one the procedure or the
                // server can parse.
                command.Parameters.Add("@fecha_emision_exoneracion", SqlDbType.VarChar).Value = fecha_emision_exoneracion;

                // The exempted tax amount is sent as given. No check against monto_impuesto is
                // made here.
                command.Parameters.Add("@monto_impuesto_exoneracion", SqlDbType.Decimal).Value = monto_impuesto_exoneracion;

                // The last two parameters switch back to the two-step form used in the reversal
                // method. Both forms produce the same parameter.
                command.Parameters.Add("@Usuario", SqlDbType.VarChar);
                command.Parameters["@Usuario"].Value = usuario;

                command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                command.Parameters["@ZonaHoraria"].Value = zonaHoraria;

                // The procedure returns no result set that is read here; only success or failure
                // matters.
                command.ExecuteNonQuery();
                trn.Commit();

                // Close runs before the return, so the connection is closed on the success path as
                // well as in the catch.
                cn.Close();
                // The success text is a fixed literal that contains an accented letter. A caller
                // comparing against it must match it exactly, accent included.
                return "Transacción Exitosa DB";
            }
            catch(Exception ex)
            {
                // ex.ToString() includes the exception type, message and stack trace, so the
                // returned string can be long.
                cn.Close();
                // There is no space after the colon. Because Exception.ToString begins with the
                // exception's type name, the text reads "Error DB:" followed directly by that
                // name.
                return "Error DB:" + ex.ToString();
            }
        }

        /// <summary>
        /// This is the credit-note counterpart of ProcesoExoneracionDetalleFacturaTemporal, with
        /// the same parameters and the same return convention. Only the procedure name differs:
        /// localdb.PROCESO_DETALLE_NC_TEMPORAL_EXONERACION.
        /// </summary>
        public string ProcesoExoneracionDetalleNCTemporal(int id_cliente_ws,
                                                    int id_facturaPV,
                                                    int id_linea,
                                                    string codigo_producto,
                                                    decimal sUB_TOTAL_DESC,
                                                    string codigo_tipo_exoneracion,
                                                    string codigo_autorizacion_exoneracion,
                                                    string nombre_institucion_exoneracion,
                                                    int porcentaje_exoneracion,
                                                    string fecha_emision_exoneracion,
                                                    decimal monto_impuesto_exoneracion,
                                                    string nom_localizacion,
                                                    string identificacion_proveedor,
                                                    string id_tipo_identificacion,
                                                    string codigo_impuesto,
                                                    decimal tarifa_impuesto,
                                                    decimal monto_impuesto,
                                                    string usuario,
                                                    string zonaHoraria)
        {
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            // As in the invoice version, the connection is declared outside the try so that the
            // catch can close it.
            SqlConnection cn = new SqlConnection(connectionString);
            try
            {
                // A failed open is caught below and returned as an "Error DB:" string; it is not
                // thrown.
                cn.Open();

                command.Connection = cn;

                // "SampleTransaction" is only a label passed to BeginTransaction, and every method
                // in this file uses the same label.
                SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
                command.Transaction = trn;

                command.CommandType = CommandType.StoredProcedure;
                // The credit-note procedure receives exactly the parameters the invoice version
                // sends. They are also added in the same order, although binding is by name.
                command.CommandText = "localdb.PROCESO_DETALLE_NC_TEMPORAL_EXONERACION";

                command.Parameters.Add("@id_cliente_ws", SqlDbType.Int).Value = id_cliente_ws;

                command.Parameters.Add("@id_facturaPV", SqlDbType.Int).Value = id_facturaPV;

                command.Parameters.Add("@id_linea", SqlDbType.Int).Value = id_linea;

                command.Parameters.Add("@identificacion_proveedor", SqlDbType.VarChar).Value = identificacion_proveedor;

                command.Parameters.Add("@id_tipo_identificacion", SqlDbType.VarChar).Value = id_tipo_identificacion;

                command.Parameters.Add("@codigo_producto", SqlDbType.VarChar).Value = codigo_producto;

                command.Parameters.Add("@nom_localizacion", SqlDbType.VarChar).Value = nom_localizacion;

                // As in the invoice version, the discounted subtotal is sent as the taxable base,
                // @BASE_IMPONIBLE.
                command.Parameters.Add("@BASE_IMPONIBLE", SqlDbType.Decimal).Value = sUB_TOTAL_DESC;

                command.Parameters.Add("@codigo_impuesto", SqlDbType.VarChar).Value = codigo_impuesto;

                command.Parameters.Add("@tarifa_impuesto", SqlDbType.Decimal).Value = tarifa_impuesto;

                command.Parameters.Add("@monto_impuesto", SqlDbType.Decimal).Value = monto_impuesto;

                command.Parameters.Add("@codigo_tipo_exoneracion", SqlDbType.VarChar).Value = codigo_tipo_exoneracion;

                command.Parameters.Add("@codigo_autorizacion_exoneracion", SqlDbType.VarChar).Value = codigo_autorizacion_exoneracion;

                command.Parameters.Add("@nombre_institucion_exoneracion", SqlDbType.VarChar).Value = nombre_institucion_exoneracion;

                command.Parameters.Add("@porcentaje_exoneracion", SqlDbType.Int).Value = porcentaje_exoneracion;

                // The issue date is text here too, and nothing parses or checks it before it is
                // sent.
                command.Parameters.Add("@fecha_emision_exoneracion", SqlDbType.VarChar).Value = fecha_emision_exoneracion;

                command.Parameters.Add("@monto_impuesto_exoneracion", SqlDbType.Decimal).Value = monto_impuesto_exoneracion;

                command.Parameters.Add("@Usuario", SqlDbType.VarChar);
                command.Parameters["@Usuario"].Value = usuario;

                command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
                command.Parameters["@ZonaHoraria"].Value = zonaHoraria;

                // Commit follows only a successful execution. If the procedure throws, the catch
                // below returns the error text instead.
                command.ExecuteNonQuery();
                trn.Commit();

                cn.Close();
                return "Transacción Exitosa DB";
            }catch(Exception ex)
            {
                // Closing in the catch also works when Open itself failed, because closing a
                // connection that never opened does not throw.
                cn.Close();
                return "Error DB:" + ex.ToString();                
            }            
        }

        //reportes
        public DataSet SelecthistoricoVentas(int id_cliente_ws,
                                            string Fecha_ini,
                                            string Fecha_fin,
                                            string CondicionVenta,
                                            string Moneda,
                                            string FiltroCodiPro,
                                            string Usuario)
        {
            // Reads the sales history for a text date range, filtered by sale condition, currency,
            // product filter and user. The DataSet is created once outside the loop, so every
            // attempt fills the same object, and a successful attempt returns it from inside the
            // try. All exceptions raised inside the loop are caught, so failure is reported
            // through an empty DataSet with the cause left in mensaje. If totalNumberOfTimesToTry
            // is zero or less, the loop never runs, and the empty DataSet comes back with mensaje
            // unchanged.
            DataSet dataSet = new DataSet();
            // Each attempt builds a new command and connection, so a failed attempt leaves nothing
            // behind that the next one reuses.
            for (int tries = 1; tries <= totalNumberOfTimesToTry; tries++)
            {
                // The whole attempt, the wait included, sits inside the try, so any failure in it
                // is routed to the catch blocks below.
                try
                {
                    // There is no wait before the first attempt. Each later attempt sleeps first
                    // and then enlarges the interval.
                    if (tries > 1)
                    {
                        // mensaje is written here before the wait and is not reset on success.
                        // After a successful retry it still holds this attempt notice. After a
                        // first-try success it keeps whatever an earlier call left in it.
                        mensaje = String.Format("Transient error encountered. Will begin attempt number {0} of {1} max...", tries, totalNumberOfTimesToTry);
                        // The interval is in whole seconds, scaled to milliseconds. With
                        // retryIntervalSeconds at 2, the calling thread blocks for 2000 ms before
                        // this attempt starts.
                        Thread.Sleep(1000 * retryIntervalSeconds);
                        // The interval grows by half each time, and Convert.ToInt32 rounds halves
                        // to even. Starting from 2 seconds, the waits are 2, then 3, then 4
                        // seconds (4.5 rounds to 4). Because retryIntervalSeconds is a member, not
                        // a local, the enlarged value carries over into later calls on the same
                        // instance.
                        retryIntervalSeconds = Convert.ToInt32(retryIntervalSeconds * 1.5);
                    }

                    SqlCommand command = new SqlCommand();
                    SqlDataAdapter adapter = new SqlDataAdapter();
                    // Reports connect with ReconnectionString, so changing connectionString alone
                    // does not affect them.
                    SqlConnection cn = new SqlConnection(ReconnectionString);

                    // When Open fails with a SqlException, its Number decides in the catch below
                    // whether another attempt follows.
                    cn.Open();
                    command.Connection = cn;

                    // The transaction uses the same label as every other method in this file.
                    SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
                    command.Transaction = trn;

                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "localdb.SELECT_HISTORICO_VENTAS";

                    command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                    command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                    // Dates are sent as text, so their format must be one the procedure can
                    // interpret.
                    command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
                    // No check that Fecha_ini comes before Fecha_fin is made here. Both strings
                    // are passed unchanged.
                    command.Parameters["@Fecha_ini"].Value = Fecha_ini;

                    command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
                    command.Parameters["@Fecha_fin"].Value = Fecha_fin;

                    command.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
                    command.Parameters["@CondicionVenta"].Value = CondicionVenta;

                    // Moneda is Char, so a three-letter code is sent as a three-character value,
                    // sized from the string.
                    command.Parameters.Add("@Moneda", SqlDbType.Char);
                    command.Parameters["@Moneda"].Value = Moneda;

                    // FiltroCodiPro is passed unchanged, with no trimming or validation on this
                    // side.
                    command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
                    command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

                    command.Parameters.Add("@usuario", SqlDbType.VarChar);
                    command.Parameters["@usuario"].Value = Usuario;

                    // The adapter wraps the command that already carries the parameters and
                    // transaction set above.
                    SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
                    trn.Commit();
                    // If Fill adds no tables, the method still returns the empty DataSet created
                    // above.
                    sqlDataAdapter.Fill(dataSet);

                    cn.Close();

                    return dataSet;
                }
                catch (SqlException ex)
                {
                    // Only error numbers listed in TransientErrorNumbers are retried. Any other
                    // SQL error stops the loop at once.
                    if (TransientErrorNumbers.Contains(ex.Number))
                    {
                        // Only the error number is recorded, not the exception text, so the
                        // details of a transient failure are not kept. For example, with
                        // totalNumberOfTimesToTry at 3 and three transient failures, mensaje ends
                        // as the third error's number followed by ": transient occurred."
                        mensaje = String.Format("{0}: transient occurred.", ex.Number);
                        // On the last try, continue ends the loop, and the empty DataSet is
                        // returned with mensaje holding the last transient number.
                        continue;
                    }
                    else
                    {
                        // mensaje keeps the full exception text, and break skips any remaining
                        // tries.
                        mensaje = ex.ToString();
                        break;
                    }
                }
                catch (TestSqlException ex)
                {
                    // TestSqlException is handled like SqlException: its Number is checked against
                    // the same TransientErrorNumbers list, and only the message differs, by its
                    // testing marker.
                    if (TransientErrorNumbers.Contains(ex.Number))
                    {
                        mensaje = String.Format("{0}: transient occurred. (TESTING.)", ex.Number);
                        continue;
                    }
                    else
                    {
                        mensaje = ex.ToString();
                        break;
                    }
                }
                catch (Exception ex)
                {
                    // Any other exception type ends the loop at once without a retry, whatever its
                    // cause, and mensaje keeps its full text.
                    mensaje = ex.ToString();
                    break;
                }
            }
            // This line is reached only when no attempt succeeded, so the DataSet is empty.
            return dataSet;
        }

        //reportes
        public DataSet SelecthistoricoNCClientes(int id_cliente_ws,
                                        string Fecha_ini,
                                        string Fecha_fin,
                                        string CondicionVenta,
                                        string Moneda,
                                        string FiltroCodiPro,
                                        string Usuario)
        {
            // Runs SELECT_HISTORICO_NC_CLIENTES with the same seven filter arguments as the sales
            // report, but without a retry loop or try block. An open or execution error is thrown
            // to the caller, and mensaje is not touched.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_NC_CLIENTES";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // Both dates go as VarChar text, in whatever format the caller supplies. No conversion
            // happens here.
            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;

            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;

            command.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            command.Parameters["@CondicionVenta"].Value = CondicionVenta;

            command.Parameters.Add("@Moneda", SqlDbType.Char);
            command.Parameters["@Moneda"].Value = Moneda;

            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            command.Parameters.Add("@usuario", SqlDbType.VarChar);
            command.Parameters["@usuario"].Value = Usuario;

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            // Fill adds one table per result set to the new DataSet. If there are no result sets,
            // the caller receives a DataSet with no tables.
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }

        //reportes
        public DataSet SelecthistoricoNCProveedores(int id_cliente_ws,
                                        string Fecha_ini,
                                        string Fecha_fin,
                                        string CondicionVenta,
                                        string Moneda,
                                        string FiltroCodiPro,
                                        string Usuario)
        {
            // The parameter list and its order match the customer credit-note report exactly; only
            // the procedure called differs. Failures are thrown, as there is no try block.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_NC_PROVEEDORES";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;

            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;

            command.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            command.Parameters["@CondicionVenta"].Value = CondicionVenta;

            command.Parameters.Add("@Moneda", SqlDbType.Char);
            command.Parameters["@Moneda"].Value = Moneda;

            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            command.Parameters.Add("@usuario", SqlDbType.VarChar);
            command.Parameters["@usuario"].Value = Usuario;

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }

        //reportes
        public DataSet SelecthistoricoGastos(int id_cliente_ws,
                                            string Fecha_ini,
                                            string Fecha_fin,
                                            string CondicionVenta,
                                            string Moneda,
                                            string FiltroCodiPro)
        {
            // Runs SELECT_HISTORICO_GASTOS with the client id, the text date range, the condition,
            // currency and product filter, but no user argument, unlike the sales and credit-note
            // reports. Errors are thrown to the caller.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_GASTOS";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;

            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;

            command.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            command.Parameters["@CondicionVenta"].Value = CondicionVenta;

            command.Parameters.Add("@Moneda", SqlDbType.Char);
            command.Parameters["@Moneda"].Value = Moneda;

            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            // This is the last parameter. No @usuario is added, so the procedure receives no user
            // value from this method.
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;            

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }


        //reportes
        public DataSet SelecthistoricoIngresosEntradas(int id_cliente_ws,
                                            string Fecha_ini,
                                            string Fecha_fin,
                                            string CondicionVenta,
                                            string Moneda,
                                            string FiltroCodiPro)
        {
            // Runs SELECT_HISTORICO_INGRESOS_ENTRADAS with the same six arguments as
            // SelecthistoricoGastos and the same flow without a try block, so errors are thrown to
            // the caller.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_INGRESOS_ENTRADAS";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;

            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;

            command.Parameters.Add("@CondicionVenta", SqlDbType.VarChar);
            command.Parameters["@CondicionVenta"].Value = CondicionVenta;

            command.Parameters.Add("@Moneda", SqlDbType.Char);
            command.Parameters["@Moneda"].Value = Moneda;

            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }

        //reportes
        public DataSet SelecthistoricocierresCajas(int id_cliente_ws,
                                                    string Fecha_ini,
                                                    string Fecha_fin,
                                                    string FiltroCodiPro)
        {
            // Runs SELECT_HISTORICO_CAJAS_DIARIAS with only the client id, the two text dates and
            // the product filter. There is no condition or currency argument, and no user
            // argument.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_CAJAS_DIARIAS";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            command.Parameters.Add("@Fecha_ini", SqlDbType.VarChar);
            command.Parameters["@Fecha_ini"].Value = Fecha_ini;

            command.Parameters.Add("@Fecha_fin", SqlDbType.VarChar);
            command.Parameters["@Fecha_fin"].Value = Fecha_fin;

            // Apart from the date range, FiltroCodiPro is the only filter this report sends.
            command.Parameters.Add("@FiltroCodiPro", SqlDbType.VarChar);
            command.Parameters["@FiltroCodiPro"].Value = FiltroCodiPro;

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }

        //reportes
        public DataSet Selectcajasdeldia(int id_cliente_ws,
                                        string ZonaHoraria)
        {
            // Runs SELECT_CAJAS_DEL_DIA with just the client id and the time-zone text. No date is
            // sent from here, so any choice of day happens inside the procedure. Errors are thrown
            // to the caller.
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_CAJAS_DEL_DIA";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;
           
            // ZonaHoraria is passed as text without any check, so its format is whatever the
            // procedure expects.
            command.Parameters.Add("@ZonaHoraria", SqlDbType.VarChar);
            command.Parameters["@ZonaHoraria"].Value = ZonaHoraria;            

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet;
        }

        /// <summary>
        /// First-load sales history for one user. It uses the same retry pattern as
        /// SelecthistoricoVentas and shares its retryIntervalSeconds, so each method's back-off
        /// affects the other's next wait.
        /// </summary>
        public DataSet SelecthistoricoVentasIni(int id_cliente_ws,
                                     string usuario)
        {
            // As in SelecthistoricoVentas, one DataSet serves every attempt, and a successful
            // attempt returns it from inside the try.
            DataSet dataSet = new DataSet();
            for (int tries = 1; tries <= totalNumberOfTimesToTry; tries++)
            {
                try
                {
                    if (tries > 1)
                    {                        
                       mensaje = String.Format("Transient error encountered. Will begin attempt number {0} of {1} max...", tries, totalNumberOfTimesToTry);
                       Thread.Sleep(1000 * retryIntervalSeconds);
                       // The back-off is the same as in SelecthistoricoVentas. With
                       // retryIntervalSeconds at 5, the wait is 5 seconds, and the interval then
                       // becomes 8, because 7.5 rounds to the even 8.
                       retryIntervalSeconds = Convert.ToInt32(retryIntervalSeconds * 1.5);
                    }

                    SqlCommand command = new SqlCommand();
                    SqlDataAdapter adapter = new SqlDataAdapter();

                    // Each attempt makes a new connection on ReconnectionString, so a retry does
                    // not reuse a connection from a failed attempt.
                    SqlConnection cn = new SqlConnection(ReconnectionString);
                    cn.Open();
                    command.Connection = cn;

                    SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
                    command.Transaction = trn;

                    command.CommandType = CommandType.StoredProcedure;
                    command.CommandText = "localdb.SELECT_HISTORICO_VENTAS_INICAL";

                    command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
                    command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

                    // @usuario is NVarChar here, while SelecthistoricoVentas sends it as VarChar.
                    command.Parameters.Add("@usuario", SqlDbType.NVarChar);
                    command.Parameters["@usuario"].Value = usuario;

                    SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
                    trn.Commit();
                    sqlDataAdapter.Fill(dataSet);

                    cn.Close();

                    return dataSet;
                }
                catch (SqlException ex)
                {
                    // The check uses the same TransientErrorNumbers member as the other retrying
                    // method, so editing that list changes both.
                    if (TransientErrorNumbers.Contains(ex.Number))
                    {
                        mensaje = String.Format("{0}: transient occurred.", ex.Number);
                        continue;
                    }
                    else
                    {
                        mensaje = ex.ToString();
                        break;
                    }
                }
                catch (TestSqlException ex)
                {
                    if (TransientErrorNumbers.Contains(ex.Number))
                    {
                        mensaje = String.Format("{0}: transient occurred. (TESTING.)", ex.Number);
                        continue;
                    }
                    else
                    {
                        mensaje = ex.ToString();
                        break;
                    }
                }
                catch (Exception ex)
                {
                    mensaje = ex.ToString();
                    break;
                }
            }
            // This line is reached after the last transient failure, after a non-transient error,
            // or after any other exception. The caller can tell these apart only through mensaje.
            return dataSet;
        }
        
        /// <summary>
        /// First-load purchase history for one user. Unlike the sales version it has no retries, so
        /// failures surface as exceptions.
        /// </summary>
        public DataSet SelecthistoricoComprasIni(int id_cliente_ws,
                                     string usuario)
        {
            SqlCommand command = new SqlCommand();
            SqlDataAdapter adapter = new SqlDataAdapter();
            DataSet dataSet = new DataSet();

            // There is no retry loop or try block here, so a failed open or execution is thrown to
            // the caller, and mensaje is left as it was.
            SqlConnection cn = new SqlConnection(ReconnectionString);
            cn.Open();

            command.Connection = cn;

            SqlTransaction trn = cn.BeginTransaction("SampleTransaction");
            command.Transaction = trn;

            command.CommandType = CommandType.StoredProcedure;
            command.CommandText = "localdb.SELECT_HISTORICO_COMPRAS_INICAL";

            command.Parameters.Add("@id_cliente_ws", SqlDbType.Int);
            command.Parameters["@id_cliente_ws"].Value = id_cliente_ws;

            // @usuario is NVarChar, as in the sales first-load method, whereas the sales and
            // credit-note reports send it as VarChar.
            command.Parameters.Add("@usuario", SqlDbType.NVarChar);
            command.Parameters["@usuario"].Value = usuario;

            SqlDataAdapter sqlDataAdapter = new SqlDataAdapter(command);
            trn.Commit();
            // If the procedure returns several result sets, Fill adds several tables, which the
            // caller reads by index or by their default names Table, Table1 and so on.
            sqlDataAdapter.Fill(dataSet);

            cn.Close();

            return dataSet ;
        }
       
        #endregion
    }
}
