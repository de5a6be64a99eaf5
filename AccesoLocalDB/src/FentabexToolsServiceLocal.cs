/*
 * Wraps a local data layer, AccesoDB, behind a flat set of public methods. Most of them build a
 * new AccesoDB, pass their arguments by position to one AccesoDB method and return the reply, so
 * the class has no fields and needs no call order. Select and lookup methods return the DataSet,
 * DataTable, int or object as is and let exceptions propagate. Most bool methods give true only
 * when the text reply equals "Transacción Exitosa DB" and give false on any exception. The
 * invoice-detail and inventory-line methods instead return the reply text, or "Error en Proceso :
 * " plus the exception text. SaveBulkData, ReversarFacturasIncompletas and
 * ObtenerValorConfiguracionClienteWs add their own logic: choosing a bulk loader by table name,
 * looping over invoices, and looking up a setting in a DataTable.
 */
using System;
using System.Data;

namespace AccesoLocalDB
{
    /// <summary>
    /// Facade over AccesoDB. Every method builds a fresh AccesoDB per call, so no instance state is
    /// shared between calls and the class can be created and used freely.
    /// </summary>
    public class FentabexToolsServiceLocal
    {
        /// <summary>
        /// Forwards to AccesoDB.InsertarPrueba. It returns true only when the
        /// reply text is exactly "Transacción Exitosa DB", so any other wording, even a change in
        /// accent or case, counts as failure.
        /// </summary>
        public bool InsertarPrueba(int id_cliente_ws, string Usuario, string Prueba, string ZonaHoraria)
        {
            // The try covers both the AccesoDB constructor and the data-layer call, so a failure
            // in either ends in the catch and yields false instead of an exception.
            try
            {
                // This data-layer object serves this call alone. Nothing is reused from an earlier
                // call or kept for a later one.
                AccesoDB dataLayer = new AccesoDB();
                // A null reply would throw at the Equals below and end in the catch, which
                // returns false.
                string respuesta = dataLayer.InsertarPrueba(id_cliente_ws, Usuario, Prueba, ZonaHoraria);

                // The comparison is ordinal and exact. "Transacción exitosa DB" or a trailing
                // space would return false.
                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    // Any reply other than the exact success text lands here, including an error
                    // message that the data layer returns as text.
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                // The error text built in the catch blocks is never returned or logged, so the
                // caller only ever sees false. The exception detail is lost.
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso: " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Create or update of a category, with the same success rule: true only on the exact reply
        /// "Transacción Exitosa DB", false on any other reply or any exception.
        /// </summary>
        public bool ProcesoCategoria(int id_cliente_ws, string codigo,
            string Categoria, string Padre, string Observaciones, string Activo, string Usuario, string ZonaHoraria)
        {
            // The try has the same shape as in InsertarPrueba: the constructor and the call both
            // sit inside it, so any failure becomes false.
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The facade is named ProcesoCategoria but calls ProcesoCategoriasPV. The eight
                // arguments, codigo through ZonaHoraria, keep the signature's order, and Categoria
                // and Padre are adjacent strings the compiler cannot tell apart.
                string respuesta = dataLayer.ProcesoCategoriasPV(id_cliente_ws, codigo, Categoria, Padre, Observaciones, Activo, Usuario, ZonaHoraria);

                // For example, the reply "Transacción Exitosa DB" gives true, while "Transacción
                // Exitosa DB." with a trailing period gives false.
                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
            
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// This is a plain pass-through with no try/catch: the DataSet from
        /// SelectClientesdeClientesWS is returned as is, and any exception reaches the caller. Most
        /// Select methods below have this same shape.
        /// </summary>
        public DataSet SelectClientesdeClientesWS(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesdeClientesWS(id_cliente_ws);
        }

        /// <summary>
        /// Passes id_cliente_ws to SelectProveedoresbuscar and returns its DataSet without looking
        /// at it.
        /// </summary>
        public DataSet SelectProveedoresbuscar(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProveedoresbuscar(id_cliente_ws);
        }

        /// <summary>
        /// The facade name mentions parent categories, but the call is SelectCategoriasPV with only
        /// id_cliente_ws, so this method adds no parent filter of its own.
        /// </summary>
        public DataSet SelectCategoriasPadres(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCategoriasPV(id_cliente_ws);
        }

        /// <summary>
        /// Returns the roles DataSet for the given id_cliente_ws unchanged. A data-layer exception
        /// is not caught here.
        /// </summary>
        public DataSet SelectRolesSistema(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectRolesSistema(id_cliente_ws);
        }

        /// <summary>
        /// This is a pass-through to SelectUbicacionesClienteWS. The result is whatever DataSet the
        /// data layer builds.
        /// </summary>
        public DataSet SelectUbicacionesClienteWS(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUbicacionesClienteWS(id_cliente_ws);
        }

        /// <summary>
        /// Returns the unfiltered category list for one id_cliente_ws. SelectCategoriasFiltro and
        /// SelectCategoriasActivas call separate data-layer methods for the filtered and
        /// active-only lists.
        /// </summary>
        public DataSet SelectCategorias(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCategorias(id_cliente_ws);
        }

        /// <summary>
        /// id_clienteC defaults to null and is passed through unchanged, so leaving it out sends
        /// null to the data layer.
        /// </summary>
        public DataSet SelectClientesdeClientesWSFiltro(int id_cliente_ws, string busqueda, int? id_clienteC = null)
        {
            // Because id_clienteC is int?, null and 0 reach the data layer as different values.
            // How each is treated is decided by SelectClientesdeClientesWSFiltro.
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesdeClientesWSFiltro(id_cliente_ws, busqueda, id_clienteC);
        }

        /// <summary>
        /// The facade name mentions clients, but the call is SelectUsuariosFiltro with the same two
        /// arguments. Search for both names when tracing callers.
        /// </summary>
        public DataSet SelectClientesdeUSUARIOSWSFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUsuariosFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Calls SelectUsuariosActivos. As with the filter method above, the facade and data-layer
        /// names differ.
        /// </summary>
        public DataSet SelectClientesdeUSUARIOSActivos(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUsuariosActivos(id_cliente_ws);
        }

        /// <summary>
        /// busqueda is passed as given, null or empty included. No trimming or wildcarding is done
        /// in this method.
        /// </summary>
        public DataSet SelectProveedoresWSFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProveedoresWSFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// The search text goes straight to SelectCategoriasFiltro unchanged.
        /// </summary>
        public DataSet SelectCategoriasFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCategoriasFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Returns the active categories DataSet for the client id with no post-processing.
        /// </summary>
        public DataSet SelectCategoriasActivas(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCategoriasActivas(id_cliente_ws);
        }

        /// <summary>
        /// All four arguments keep their order. ubicacion and codigoCategoria are both strings, so
        /// swapping them at a call site compiles but sends each value to the other's place.
        /// </summary>
        public DataSet SelectProductosActivosPorCategoria(int id_cliente_ws, string busqueda, string ubicacion, string codigoCategoria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosActivosPorCategoria(id_cliente_ws, busqueda, ubicacion, codigoCategoria);
        }

        /// <summary>
        /// Pass-through to SelectListadoCategoriasActivas with the client id and search text.
        /// </summary>
        public DataSet SelectListadoCategoriasActivas(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectListadoCategoriasActivas(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Same success rule as the other Proceso methods: the exact success text gives true,
        /// anything else or an exception gives false.
        /// </summary>
        public bool ProcesoUnidadMedida(int id_cliente_ws, string nom_unidadmedida,
            string unidad, string Observaciones, string Activo, string Usuario, string ZonaHoraria)
        {
            // The constructor and the call are both inside the try, so any failure returns false.
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // ProcesoUnidadMedida maps to ProcesoUnidadMedidasPV. nom_unidadmedida and unidad
                // are adjacent strings passed by position.
                string respuesta = dataLayer.ProcesoUnidadMedidasPV(id_cliente_ws, nom_unidadmedida, unidad, Observaciones, Activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Returns the unit-of-measure DataSet for the client id unchanged.
        /// </summary>
        public DataSet SelectUnidadMedidas(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUnidadMedidas(id_cliente_ws);
        }

        /// <summary>
        /// A separate data-layer query from SelectUnidadMedidas. The result is returned as is.
        /// </summary>
        public DataSet SelectUnidadMedidasintActivas(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUnidadMedidasintActivas(id_cliente_ws);
        }
        /// <summary>
        /// Takes no client id, so the result does not depend on which client calls it.
        /// </summary>
        public DataSet SelectUnidadMedidasHacienda()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUnidadMedidasHacienda();
        }
        /// <summary>
        /// busqueda is passed through to SelectUnidadMedidasFiltro without change.
        /// </summary>
        public DataSet SelectUnidadMedidasFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUnidadMedidasFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// The 26 arguments are forwarded by position. Reordering any string parameter here or in
        /// ProcesoProveedoresPV silently swaps fields, because the compiler cannot catch it when
        /// the types match.
        /// </summary>
        public bool ProcesoProveedores(int id_cliente_ws, string proveedor, string cod_proveedor, string contacto,
            string cedula, string id_pais, string id_provincia, string id_canton, string email,
            string siteweb, string tel1, string tel1_id_pais, string tel2, string tel2_id_pais, string celular,
            string fax, string fechacomiezorelacion, string ind_excento_impuesto, string Activo, string codigo_actividad, string senias, string ind_pyme, string id_tipocedula,
            string tipodocumentosrecepcion,
            string Usuario, string ZonaHoraria)
        {
            // The same try shape as the other Proceso methods: both the constructor and the long
            // call below are covered.
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The order matches the signature exactly, from id_cliente_ws to ZonaHoraria.
                // fechacomiezorelacion is a string, so this method does not parse or check any
                // date format.
                string respuesta = dataLayer.ProcesoProveedoresPV(id_cliente_ws, proveedor, cod_proveedor, contacto, cedula, id_pais, id_provincia, id_canton, email, siteweb, tel1, tel1_id_pais,
            tel2, tel2_id_pais, celular, fax, fechacomiezorelacion, ind_excento_impuesto, Activo, codigo_actividad, senias, ind_pyme, id_tipocedula, tipodocumentosrecepcion, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Password is passed as received, with no hashing or checks in this method. The result is
        /// true only on the exact success reply and false on any other reply or exception.
        /// </summary>
        public bool ProcesoCambioPassWord(int id_cliente_ws, string cedula, string Password, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The five arguments keep the signature's order: cedula then Password, then
                // Usuario and ZonaHoraria.
                string respuesta = dataLayer.ProcesoCambioPassWord(id_cliente_ws, cedula, Password, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// The password and printer/serial settings go through as strings in a fixed order. The
        /// same exact-text success rule applies.
        /// </summary>
        public bool ProcesoUsuariosSis(int id_cliente_ws, string CodRol, string cedula, string nombre,
            string apellidos, string email, string tel1, string Password, string sucursal, string nro_terminal,
            string nom_localizacion, string pNombreImpresora, string pTipoPapel, string pCortaPapel,
            string protocolo, string portname, string baudrate, string parity, string stopbits,
            string Activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // All 22 arguments keep the signature's order. Printer and serial settings such as
                // baudrate and stopbits are strings here, so any numeric conversion is left to the
                // data layer.
                string respuesta = dataLayer.ProcesoUsuariosSis(id_cliente_ws, CodRol, cedula, nombre, apellidos, email, tel1,
                    Password, sucursal, nro_terminal
                    , nom_localizacion, pNombreImpresora, pTipoPapel, pCortaPapel, protocolo
                    , portname, baudrate, parity, stopbits, Activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// id_gastos and the amounts are forwarded as given. The result is true only on the exact
        /// success text.
        /// </summary>
        public bool ProcesoGastos(
            int id_cliente_ws, int id_gastos, string sucursal, string nro_terminal, string nom_localizacion, string motivo, decimal monto_gasto, string nom_formaPago,
            string id_moneda, decimal tipo_cambio, string observaciones, string Activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // id_gastos, monto_gasto and tipo_cambio keep their int and decimal types through
                // the call, so this method does no parsing or rounding.
                string respuesta = dataLayer.ProcesoGastos(
                    id_cliente_ws, id_gastos, sucursal, nro_terminal, nom_localizacion, motivo, monto_gasto, nom_formaPago,
                id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// Mirrors ProcesoGastos argument for argument, with id_ingreso and monto_ingreso in place
        /// of the expense fields. It returns true only on the exact success reply.
        /// </summary>
        public bool ProcesoIngresosEntradas(
            int id_cliente_ws, int id_ingreso, string sucursal, string nro_terminal, string nom_localizacion, string motivo, decimal monto_ingreso, string nom_formaPago,
            string id_moneda, decimal tipo_cambio, string observaciones, string Activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The fourteen values go to the data layer in signature order. tipo_cambio stays a
                // decimal, so no currency conversion happens here.
                string respuesta = dataLayer.ProcesoIngresosEntradas(
                    id_cliente_ws, id_ingreso, sucursal, nro_terminal, nom_localizacion, motivo, monto_ingreso, nom_formaPago,
                    id_moneda, tipo_cambio, observaciones, Activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// Opening a cash register returns false both on a non-success reply and on an exception,
        /// so callers cannot tell the two apart.
        /// </summary>
        public bool ProcesoAperturaCaja(int id_cliente_ws, string sucursal,
            string nro_terminal, string nom_localizacion, decimal monto_apertura, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // monto_apertura is a decimal. sucursal, nro_terminal and nom_localizacion come
                // before it, in the same order as the signature.
                string respuesta = dataLayer.ProcesoAperturaCaja(id_cliente_ws, sucursal, nro_terminal, nom_localizacion, monto_apertura,
                    Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// The name says invoice information, but this calls ProcesoImprimirTicket.
        /// </summary>
        public DataSet ObtenerInformacionFactura(int id_cliente_ws, int vid_facturaPV)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoImprimirTicket(id_cliente_ws, vid_facturaPV);
        }

        /// <summary>
        /// Returns the active providers DataSet as built by the data layer.
        /// </summary>
        public DataSet SelectProveedoresActivos(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProveedoresActivos(id_cliente_ws);
        }

        /// <summary>
        /// Unfiltered provider list for the client id. A data-layer exception propagates.
        /// </summary>
        public DataSet SelectProveedores(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProveedores(id_cliente_ws);
        }

        /// <summary>
        /// The search text is passed unchanged to SelectProveedoresFiltro.
        /// </summary>
        public DataSet SelectProveedoresFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProveedoresFiltro(id_cliente_ws, busqueda);
        }


        /// <summary>
        /// Fourteen arguments go to ProcesoClientesCPV in signature order, with Usuario and
        /// ZonaHoraria in the middle, before correos_copia. Desc_cliente and limite_credito are
        /// decimals and credito_activo is a bool.
        /// </summary>
        public bool ProcesoClientesC(int id_cliente_ws, string nombre, string apellidos,
            string nombre_empresa, string id_tipo_identificacion, string identificacion_cliente, string Activo,
            decimal Desc_cliente, string Usuario, string ZonaHoraria, string correos_copia, decimal limite_credito, bool credito_activo, string precio_venta_default)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // A caller that reorders the trailing correos_copia or precio_venta_default gets
                // no compile error, because the values around them are of different types while
                // the two strings are not adjacent.
                string respuesta = dataLayer.ProcesoClientesCPV(id_cliente_ws, nombre, apellidos, nombre_empresa, id_tipo_identificacion, identificacion_cliente,
            Activo, Desc_cliente, Usuario, ZonaHoraria, correos_copia, limite_credito, credito_activo, precio_venta_default);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// busqueda is passed as given to SelectClienteCFiltro.
        /// </summary>
        public DataSet SelectClienteCFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClienteCFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// precio_unitario, cantidad and cantidad_minima are strings, while estado_producto is an
        /// int. All fifteen values go to the data layer in signature order.
        /// </summary>
        public bool ProcesoClientesProductos(int id_cliente_ws, string id_tipo_codigo, string codigo_producto,
            string cod_proveedor, string unidad_medida, string unidad_medida_comercial, string descripcion,
            string precio_unitario, int estado_producto, string tipo_producto, string cantidad, string cantidad_minima,
            string Activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // No numeric parsing happens here. A price such as "1500.50" reaches the data
                // layer as text, exactly as the caller formatted it.
                string respuesta = dataLayer.ProcesoClientesProductos(id_cliente_ws, id_tipo_codigo, codigo_producto, cod_proveedor, unidad_medida, unidad_medida_comercial, descripcion,
            precio_unitario, estado_producto, tipo_producto, cantidad, cantidad_minima, Activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// The return type is object, so the caller must cast it to whatever the data layer
        /// returns.
        /// </summary>
        public object  SelecttarifasTipoCambio(int id_cliente_ws, string monedaglobal)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecttarifasTipoCambio(id_cliente_ws, monedaglobal);
        }

        /// <summary>
        /// Returns the client products DataSet unchanged.
        /// </summary>
        public DataSet SelectClientesProductos(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesProductos(id_cliente_ws);
        }

        /// <summary>
        /// Takes no arguments and, unlike most lookups here, returns a DataTable instead of a
        /// DataSet.
        /// </summary>
        public DataTable SelectPlazoCredito()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectPlazoCredito();
        }

        /// <summary>
        /// Pass-through with the search text for client products.
        /// </summary>
        public DataSet SelectClientesProductosFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesProductosFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// A catalog lookup with no arguments. The result does not depend on a client id.
        /// </summary>
        public DataSet SelectProvincias()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProvincias();
        }

        /// <summary>
        /// id_provincia is a string. The cantones returned depend only on it.
        /// </summary>
        public DataSet SelectCantones(string id_provincia)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCantones(id_provincia);
        }

        /// <summary>
        /// Each level takes the ids of the levels above it, always in the order provincia, canton,
        /// distrito.
        /// </summary>
        public DataSet SelectDistritos(string id_provincia, string id_canton)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectDistritos(id_provincia, id_canton);
        }

        /// <summary>
        /// Example: SelectCantones takes one id, SelectDistritos two and SelectBarrios three, so a
        /// caller must hold the earlier selections to reach barrios.
        /// </summary>
        public DataSet SelectBarrios(string id_provincia, string id_canton, string id_distrito)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectBarrios(id_provincia, id_canton, id_distrito);
        }

        /// <summary>
        /// Catalog lookup with no arguments, returned unchanged.
        /// </summary>
        public DataSet SelectTipoIdentificacion()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectTipoIdentificacion();
        }

        /// <summary>
        /// Returns the countries DataSet with no client filter.
        /// </summary>
        public DataSet SelectPaises()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectPaises();
        }

        /// <summary>
        /// Returns the phone types DataSet with no arguments.
        /// </summary>
        public DataSet SelectTiposTelefono()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectTiposTelefono();
        }

        /// <summary>
        /// The facade name says Tipos, while the data-layer method is SelectTipoActividades.
        /// </summary>
        public DataSet SelectTiposActividades()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectTipoActividades();
        }

        /// <summary>
        /// The filter variant calls SelectTipoActividadesFiltros with only the search text and no
        /// client id.
        /// </summary>
        public DataSet SelectTiposActividadesFiltros(string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectTipoActividadesFiltros(busqueda);
        }

        /// <summary>
        /// Currency catalog with no client id.
        /// </summary>
        public DataSet SelectMonedas()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMonedas();
        }

        /// <summary>
        /// Payment means catalog, returned as is.
        /// </summary>
        public DataSet SelectMediosPagos()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMediosPagos();
        }

        /// <summary>
        /// Tax exception catalog with no arguments.
        /// </summary>
        public DataSet SelectImpuestosExcepciones()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectImpuestosExcepciones();
        }

        /// <summary>
        /// Returns the data layer's IVA factors DataSet unchanged.
        /// </summary>
        public DataSet SelectImpuestosFactoresIVA()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectImpuestosFactoresIVA();
        }

        /// <summary>
        /// Sale-condition catalog with no arguments.
        /// </summary>
        public DataSet SelectCondicionVentas()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCondicionVentas();
        }

        /// <summary>
        /// Returns the data layer's SelectMotivosNC DataSet with no arguments.
        /// </summary>
        public DataSet SelectMotivosNC()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMotivosNC();
        }

        /// <summary>
        /// Product and service code catalog, with no filter applied here.
        /// </summary>
        public DataSet SelectCodigosProductosServicios()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCodigosProductosServicios();
        }

        /// <summary>
        /// MedioPagoAsociado comes after Activo in both this signature and the call, seven
        /// arguments in all. The success rule is the same exact-text check.
        /// </summary>
        public bool ProcesoCuentasFormasdePago(int id_cliente_ws, string nom_formaPago, string Observaciones,
            string Activo, string MedioPagoAsociado, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoCuentasFormasdePago(id_cliente_ws, nom_formaPago, Observaciones, Activo, MedioPagoAsociado, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Returns all payment accounts for the client id.
        /// </summary>
        public DataSet SelectCuentasFormasdePago(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCuentasFormasdePago(id_cliente_ws);
        }

        /// <summary>
        /// Pass-through to SelectbodegasUbicaciones with the client id.
        /// </summary>
        public DataSet SelectbodegasUbicaciones(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectbodegasUbicaciones(id_cliente_ws);
        }

        /// <summary>
        /// The search text is passed unchanged.
        /// </summary>
        public DataSet SelectCuentasFormasdePagoFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCuentasFormasdePagoFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Active-only variant, a separate data-layer query.
        /// </summary>
        public DataSet SelectCuentasFormasdePagoActivas(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCuentasFormasdePagoActivas(id_cliente_ws);
        }

        /// <summary>
        /// Returns the data layer's text on success. On an exception it returns the exception
        /// message instead, so callers must interpret the text and cannot rely on an exception
        /// being thrown.
        /// </summary>
        public string VerificarNumeroDeMesas(int id_cliente_ws, string nom_localizacion, int maximo_permitido)
        {
            // respuesta starts empty, but the try assigns the data layer's reply to it directly,
            // so a null reply comes back as null, not as "".
            string respuesta = "";
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                respuesta = dataLayer.VerificarNumeroDeMesas(id_cliente_ws, nom_localizacion, maximo_permitido);

                return respuesta;
            }
            catch (Exception e1)
            {
                // Only e1.Message is kept, while the detail methods below return the full ToString
                // text. An exception with an empty message yields an empty string here.
                respuesta = e1.Message;
            }

            // Reached only after the catch, since the try always returns on its own.
            return respuesta;
        }

        /// <summary>
        /// fecha_ini and fecha_fin are strings passed through as given. This method does no date
        /// parsing or validation.
        /// </summary>
        public DataSet SelectMesaPVFiltro(int id_cliente_ws, string busqueda, string nom_localizacion, string fecha_ini, string fecha_fin)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMesaPVFiltro(id_cliente_ws, busqueda, nom_localizacion, fecha_ini, fecha_fin);
        }

        /// <summary>
        /// Calls SelectMesasFacturasPV, with Mesas in the plural. id_mesa is an int here, while
        /// SelectMesaPVId takes it as a string.
        /// </summary>
        public DataSet SelectMesaFacturasPV(int id_cliente_ws, string nom_localizacion, int id_mesa, string fecha_ini, string fecha_fin, string moneda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMesasFacturasPV(id_cliente_ws, nom_localizacion, id_mesa, fecha_ini, fecha_fin, moneda);
        }

        /// <summary>
        /// id_mesa arrives as a string in this method, unlike the int used by the other table
        /// methods.
        /// </summary>
        public DataSet SelectMesaPVId(int id_cliente_ws, string id_mesa, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMesaPVId(id_cliente_ws, id_mesa, nom_localizacion);
        }

        /// <summary>
        /// busqueda and nom_localizacion go to SelectMesas in signature order.
        /// </summary>
        public DataSet SelectMesas(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectMesas(id_cliente_ws, busqueda, nom_localizacion);
        }

        /// <summary>
        /// Note the argument order: the data layer takes id_mesa before nom_localizacion, unlike
        /// this method's signature.
        /// </summary>
        public bool ProcesaMesasFacturasPV(int id_cliente_ws, string nom_localizacion, int id_mesa, int id_facturaPV,
            string Usuario, string ZonaHoraria)
        {
            // dataLayer is created before the try. An exception from the constructor is therefore
            // not caught here and reaches the caller.
            AccesoDB dataLayer = new AccesoDB();
            try
            {
                string respuesta = dataLayer.ProcesoMesasFacturasPV(id_cliente_ws, id_mesa, nom_localizacion,
                    id_facturaPV, Usuario,
                    ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Same pattern as ProcesaMesasFacturasPV: the constructor sits outside the try, and
        /// id_mesa and nom_localizacion are swapped in the forwarded call.
        /// </summary>
        public bool EliminarMesasFacturasPV(int id_cliente_ws, string nom_localizacion, int id_mesa, int id_facturaPV,
            string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            try
            {
                string respuesta = dataLayer.EliminarMesasFacturasPV(id_cliente_ws, id_mesa, nom_localizacion,
                    id_facturaPV, Usuario,
                    ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Unlike ProcesaMesasFacturasPV, this keeps the signature's order and passes
        /// nom_localizacion before id_mesa.
        /// </summary>
        public bool ProcesoMesaPV(int id_cliente_ws, string nom_localizacion, int id_mesa, string nom_mesa,
            string observaciones, string activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoMesaPV(id_cliente_ws, nom_localizacion, id_mesa,
                    nom_mesa, observaciones, activo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Pass-through with search text and location for printers.
        /// </summary>
        public DataSet SelectImpresorasCliente(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectImpresorasCliente(id_cliente_ws, busqueda, nom_localizacion);
        }

        /// <summary>
        /// The data layer receives id_cliente_ws_impresora before nom_localizacion, which differs
        /// from this signature.
        /// </summary>
        public bool ProcesoImpresoraCliente(int id_cliente_ws, string nom_localizacion, int id_cliente_ws_impresora,
            string nombre,
            string tamano_papel, int cortar_papel, string tipo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // cortar_papel is an int here, while ProcesoUsuariosSis takes its paper-cut
                // setting, pCortaPapel, as a string.
                string respuesta = dataLayer.ProcesoImpresorasCliente(id_cliente_ws, id_cliente_ws_impresora,
                    nom_localizacion, nombre,
                    tamano_papel, cortar_papel, tipo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// usuarioVenta and Usuario are both strings. The first goes third and the second fifth,
        /// matching the signature.
        /// </summary>
        public bool ProcesoRelacionVentaVendedor(int id_cliente_ws, int id_facturaPV, string usuarioVenta,
            string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoRelacionVentaVendedor(id_cliente_ws, id_facturaPV, usuarioVenta,
                    nom_localizacion, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// Logo is a string passed unchanged between NombreComercial and Usuario. No size or format
        /// check is made here.
        /// </summary>
        public bool ProcesoLocalizacionPV(int id_cliente_ws, string nom_localizacion, string Observaciones,
            string Activo, string NombreComercial, string Logo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoLocalizacionPV(id_cliente_ws, nom_localizacion, Observaciones,
                    Activo, NombreComercial, Logo, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Returns every location for the client id.
        /// </summary>
        public DataSet SelectLocalizacionPV(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectLocalizacionPV(id_cliente_ws);
        }

        /// <summary>
        /// Active-only locations, a separate data-layer query.
        /// </summary>
        public DataSet SelectLocalizacionPVActivas(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectLocalizacionPVActivas(id_cliente_ws);
        }

        /// <summary>
        /// The search text goes unchanged to SelectLocalizacionPVFiltro.
        /// </summary>
        public DataSet SelectLocalizacionPVFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectLocalizacionPVFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// txtDocu is an int passed third, after UsuarioUbicacion.
        /// </summary>
        public DataSet  Selectfacturatotales(int id_cliente_ws, string UsuarioUbicacion, int txtDocu)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.Selectfacturatotales(id_cliente_ws, UsuarioUbicacion, txtDocu);
        }

        /// <summary>
        /// Usuario and ZonaHoraria are passed together. The DataSet is returned without
        /// interpretation.
        /// </summary>
        public DataSet SelectsaldosCajasDiariausuario(int id_cliente_ws, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectsaldosCajasDiariausuario(id_cliente_ws, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// Returns a DataSet, not a bool, so the caller reads the rows to decide the outcome.
        /// </summary>
        public DataSet ValidarCajaUsuario(int id_cliente_ws, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ValidarCajaUsuario(id_cliente_ws, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// Same three-argument shape as Selectfacturatotales, calling the purchase-side query.
        /// </summary>
        public DataSet SelectfacturaCompratotales(int id_cliente_ws, string UsuarioUbicacion, int txtDocu)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectfacturaCompratotales(id_cliente_ws, UsuarioUbicacion, txtDocu);
        }

        /// <summary>
        /// nroFactura is the int in third place, in the same position as txtDocu in the totals
        /// methods.
        /// </summary>
        public DataSet SelectFacturaTempRecepcionCorreototales(int id_cliente_ws, string UsuarioUbicacion, int nroFactura)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectFacturaTempRecepcionCorreototales(id_cliente_ws, UsuarioUbicacion, nroFactura);
        }

        /// <summary>
        /// Takes only codigo and no client id.
        /// </summary>
        public DataSet SelecttarifasImpuestos(string codigo)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecttarifasImpuestos(codigo);
        }

        /// <summary>
        /// CodRol and Nombre_menu are passed in signature order after the client id.
        /// </summary>
        public DataSet SelectOpcionVisibleMenu(int id_cliente_ws, string CodRol, string Nombre_menu)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectOpcionVisibleMenu(id_cliente_ws, CodRol, Nombre_menu);
        }

        /// <summary>
        /// The facade is named for sucursal but calls traerTerminaldisponible with the same two
        /// arguments.
        /// </summary>
        public DataSet traerSucursaldisponible(int id_cliente_ws, string codigo)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.traerTerminaldisponible(id_cliente_ws, codigo);
        }

        /// <summary>
        /// This and the next two methods take the same five values in the same order and differ
        /// only in which data-layer query runs.
        /// </summary>
        public DataSet SelecttraerDatosVerFactura(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecttraerDatosVerFactura(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion);
        }

        /// <summary>
        /// Purchase-side variant with the same five arguments.
        /// </summary>
        public DataSet SelecttraerDatosVerFacturacompra(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecttraerDatosVerFacturacompra(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion);
        }

        /// <summary>
        /// Same five arguments, calling the mail-reception query.
        /// </summary>
        public DataSet SelectDatosFacturaTempRecepcionCorreo(int id_cliente_ws, int vConsultaFacturaPV, string vConsultaSucursal, string vConsultaTerminal, string vConsultaLocalizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectDatosFacturaTempRecepcionCorreo(id_cliente_ws, vConsultaFacturaPV, vConsultaSucursal, vConsultaTerminal, vConsultaLocalizacion);
        }


        /// <summary>
        /// Activo and nom_localizacion are passed to ProcesoImpuestoPV in the order Activo,
        /// nom_localizacion, which is the reverse of this signature.
        /// </summary>
        public bool ProcesoImpuestoPV(int id_cliente_ws, string codigo_producto, string id_impuesto, string codigo_TarifaIVA, string nom_localizacion,
            string Activo, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoImpuestoPV(id_cliente_ws, codigo_producto, id_impuesto, codigo_TarifaIVA, Activo, nom_localizacion, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Returns the tax rows for one product code under the client id.
        /// </summary>
        public DataSet SelectImpuestoPV(int id_cliente_ws, string codigo_producto)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectImpuestoPV(id_cliente_ws, codigo_producto);
        }

        /// <summary>
        /// codigo_producto and nom_localizacion are passed in signature order.
        /// </summary>
        public DataSet SelectHistCambiosPrecioProducto(int id_cliente_ws, string codigo_producto, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectHistCambiosPrecioProducto(id_cliente_ws, codigo_producto, nom_localizacion);
        }

        public bool ProcesoDescuentoPV(int id_cliente_ws, string codigo_producto, string id_descuento, decimal tarifadescuento,
            string Activo, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // Unlike ProcesoImpuestoPV, the signature already lists Activo before
                // nom_localizacion, so the call keeps that order. tarifadescuento is a decimal.
                string respuesta = dataLayer.ProcesoDescuentoPV(id_cliente_ws, codigo_producto, id_descuento, tarifadescuento, Activo, nom_localizacion, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// correo and ind_principal go as text, followed by EsClienteFentabex, the same tail used
        /// by the phone, activity and address methods.
        /// </summary>
        public bool ProcesoCorreos(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente,
            string correo, string ind_principal, string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.ProcesoCorreos(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, correo, ind_principal
                    , EsClienteFentabex, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// telefono is an Int64, so leading zeros cannot pass through this method: a number written
        /// 0088 arrives as 88. id_pais stays a string.
        /// </summary>
        public bool Procesotelefonos(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente,
            int id_tipo_telefono, string id_pais, Int64 telefono, string ind_principal,
            string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The ten values keep the signature's order. id_tipo_telefono is an int placed
                // before id_pais.
                string respuesta = dataLayer.Procesotelefonos(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, id_tipo_telefono,
                    id_pais, telefono, ind_principal, EsClienteFentabex, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// codigo is forwarded before id_cliente_actividad, which is the reverse of this signature.
        /// </summary>
        public bool ProcesoClienteActividades(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, 
            int id_cliente_actividad, string codigo, string nom_localizacion,
            string ind_principal, string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The argument order here is codigo then id_cliente_actividad, matching the data
                // layer, not this method's parameter list.
                string respuesta = dataLayer.ProcesoClienteActividades(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, codigo,
                    id_cliente_actividad, nom_localizacion,
                    ind_principal, EsClienteFentabex, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// Address parts go in provincia, canton, distrito, barrio order, the same as the lookup
        /// methods, followed by sennas.
        /// </summary>
        public bool Procesodirecciones(int id_cliente_ws, string id_tipo_identificacion, 
            string identificacion_cliente, string id_provincia, string id_canton, string id_distrito, string id_barrio,
            string sennas, string ind_principal, string EsClienteFentabex, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                string respuesta = dataLayer.Procesodirecciones(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, 
                    id_provincia, id_canton, id_distrito, id_barrio, sennas, ind_principal,
                    EsClienteFentabex, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;
            }
        }

        /// <summary>
        /// Returns the discount rows for one product code.
        /// </summary>
        public DataSet  SelectDescuentoPV(int id_cliente_ws, string codigo_producto)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectDescuentoPV(id_cliente_ws, codigo_producto);
        }

        /// <summary>
        /// pEsClienteFentabex defaults to "N" here and for phones and activities. For addresses it
        /// must be passed explicitly.
        /// </summary>
        public DataSet SelectCorreosClientes(int id_cliente_ws, string id_tipo_identificacion, 
            string identificacion_cliente, string pEsClienteFentabex = "N")
        {
            AccesoDB dataLayer = new AccesoDB();
            // When the argument is left out, the compiler supplies the "N" default at the call
            // site.
            return dataLayer.SelectCorreosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex);
        }

        public DataSet SelecttelefonosClientes(int id_cliente_ws, string id_tipo_identificacion,
            string identificacion_cliente, string pEsClienteFentabex = "N")
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecttelefonosClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex);
        }

        public DataSet SelectDireccionesClientes(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente,
            string pEsClienteFentabex)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectDireccionesClientes(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex);
        }

        public DataSet SelectActividadesCliente(int id_cliente_ws, string id_tipo_identificacion, 
            string identificacion_cliente, string pEsClienteFentabex = "N")
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectActividadesCliente(id_cliente_ws, id_tipo_identificacion, identificacion_cliente, pEsClienteFentabex);
        }

        /// <summary>
        /// Takes a location name instead of a client identity, with no EsClienteFentabex flag.
        /// </summary>
        public DataSet SelectActividadesLocalizacion(int id_cliente_ws, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectActividadesLocalizacion(id_cliente_ws, nom_localizacion);
        }

        /// <summary>
        /// Returns the expense rows for one user, with no date argument.
        /// </summary>
        public DataSet SelectGastosCajaUsuario(int id_cliente_ws, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectGastosCajaUsuario(id_cliente_ws, Usuario);
        }

        /// <summary>
        /// fecha is a string passed unchanged. No date parsing happens here.
        /// </summary>
        public DataSet SelectGastosCajaUsuariofecha(int id_cliente_ws, string Usuario, string fecha)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectGastosCajaUsuariofecha(id_cliente_ws, Usuario, fecha);
        }

        /// <summary>
        /// The income counterpart of SelectGastosCajaUsuario.
        /// </summary>
        public DataSet SelectIngresosCajaUsuario(int id_cliente_ws, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectIngresosCajaUsuario(id_cliente_ws, Usuario);
        }

        /// <summary>
        /// Income by user and date string, passed through as given.
        /// </summary>
        public DataSet SelectIngresosCajaUsuariofecha(int id_cliente_ws, string Usuario, string fecha)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectIngresosCajaUsuariofecha(id_cliente_ws, Usuario, fecha);
        }

        /// <summary>
        /// Twenty-six arguments go in signature order. Swapping id_unidadmedida (int) with
        /// id_unidadmedidapv (string) would not compile, but swapping adjacent decimals such as
        /// precio_venta2 and precio_venta3 would.
        /// </summary>
        public bool ProcesoProductosPV(int id_cliente_ws, string codigo_producto, string nom_producto,
            string id_tipo_producto,
            string cod_proveedor, string cod_tipo_producto, string CodigoCategoria, string nom_localizacion, int id_unidadmedida,
            string id_unidadmedidapv, string tamano, decimal existencia_actual, decimal existencia_min,
            decimal unidades_reponer, decimal precio_compra,
            decimal utilidad_porcentual, decimal precio_venta, decimal precio_venta2, decimal precio_venta3, string actualizar_precioconcompra,
            string Observaciones,
            string Activo, string Compuesto, int numDocumentoOrdenES, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // Prices, stock levels and utilidad_porcentual stay decimals, so no rounding or
                // percentage math is done in this method.
                string respuesta = dataLayer.ProcesoProductosPV(id_cliente_ws, codigo_producto, nom_producto, id_tipo_producto, cod_proveedor,
                    cod_tipo_producto, CodigoCategoria, nom_localizacion, id_unidadmedida, id_unidadmedidapv, tamano, existencia_actual,
                    existencia_min, unidades_reponer,
                    precio_compra, utilidad_porcentual, precio_venta, precio_venta2, precio_venta3, actualizar_precioconcompra, Observaciones,
                    Activo, Compuesto, numDocumentoOrdenES, Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Bulk load dispatcher. An empty table returns "PROCESO EXITOSO" without touching the
        /// database. A null dataTable or tableName throws before the try.
        /// </summary>
        public string SaveBulkData(int id_cliente_ws, string Usuario, string ZonaHoraria, DataTable dataTable, string tableName)
        {
            // es starts empty, but every path to the final return sets it, so the empty value is
            // never returned.
            string es = "";
           
            // Example: a table with 0 rows and any tableName returns "PROCESO EXITOSO" without
            // creating an AccesoDB.
            if (dataTable.Rows.Count > 0)
            {
                // Created outside the try, so an exception from the constructor propagates instead
                // of becoming the returned text.
                AccesoDB dataLayer = new AccesoDB();
                try
                {
                    // The name is matched after uppercasing and removing spaces, so "Categorias
                    // PV" selects "CATEGORIASPV". An unknown name matches no case and still
                    // reports "PROCESO EXITOSO".
                    switch (tableName.ToUpper().Replace(" ", ""))
                    {
                        case "CATEGORIASPV":
                            // Each case passes only the DataTable to its bulk loader.
                            dataLayer.SaveBulkDataCategorias(dataTable);
                            break;
                        // Only spaces are removed, never underscores, so "Impuestos Productos"
                        // becomes "IMPUESTOSPRODUCTOS" and matches no case.
                        case "IMPUESTOS_PRODUCTOS":
                            dataLayer.SaveBulkDataImpuestosProductos(dataTable);
                            break;            
                        // Names match whole, so PRODUCTOSPV and PRODUCTOSCOMPUESTOSPV never fall
                        // into each other.
                        case "PRODUCTOSPV":
                            dataLayer.SaveBulkDataProductos(dataTable);
                            break;
                        case "LOCALIZACIONPV":
                            dataLayer.SaveBulkDataLocalizaciones(dataTable);
                            break;
                        case "PRODUCTOSCOMPUESTOSPV":
                            dataLayer.SaveBulkDataProductosCompuestos(dataTable);
                            break;
                        case "PROVEEDORESPV":
                            dataLayer.SaveBulkDataProveedores(dataTable);
                            break;
                        case "UNIDADMEDIDASPV":
                            dataLayer.SaveBulkDataUnidadesMedida(dataTable);
                            break;
                        // This name also keeps its underscore: "facturacion_clientes" matches
                        // after uppercasing, but "facturacion clientes" does not.
                        case "FACTURACION_CLIENTES":
                            dataLayer.SaveBulkDataFacturacionCliente(dataTable);
                            break;
                        case "DIRECCIONES":
                            dataLayer.SaveBulkDataDirecciones(dataTable);
                            break;
                        case "CORREOS":
                            dataLayer.SaveBulkDataCorreos(dataTable);
                            break;
                        // Example: "Telefonos" and " telefonos " both become "TELEFONOS" and reach
                        // SaveBulkDataTelefonos.
                        case "TELEFONOS":
                            dataLayer.SaveBulkDataTelefonos(dataTable);
                            break;
                    }

                    // Reaching this line only means no exception was thrown. The bulk methods
                    // return nothing that is checked.
                    es = "PROCESO EXITOSO";
                }
                catch (Exception e1)
                {
                    dataLayer = new AccesoDB();
                    String mensajes = "Error en Proceso : " + e1.ToString();
                    // On failure the full exception text, including the stack trace, is returned
                    // in place of the success text.
                    es = e1.ToString();
                }
            }
            else { return "PROCESO EXITOSO"; }

            // Holds either the success text or the exception text set above.
            return es;
        }

        public string VaciarTabla(string nombre_tabla, string id_cliente_ws_campo_nombre, int id_cliente_ws_campo_valor,
            string nom_localizacion_campo_nombre, string nom_localizacion_campo_valor, string Usuario, string ZonaHoraria)
        {
            // Table and column names come as separate strings next to their values: nombre_tabla,
            // then a name/value pair for id_cliente_ws and one for nom_localizacion.
            AccesoDB dataLayer = new AccesoDB();
            // The reply text is returned unchanged, and exceptions propagate.
            return dataLayer.VaciarTabla(nombre_tabla, id_cliente_ws_campo_nombre, id_cliente_ws_campo_valor,
                nom_localizacion_campo_nombre, nom_localizacion_campo_valor, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// Returns all products for the client id.
        /// </summary>
        public DataSet SelectProductosPV(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPV(id_cliente_ws);
        }

        /// <summary>
        /// The search text is passed unchanged.
        /// </summary>
        public DataSet SelectProductosPVFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Adds nom_localizacion after busqueda to the plain filter.
        /// </summary>
        public DataSet SelectProductosPVFiltroUbicacion(int id_cliente_ws, string busqueda, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVFiltroUbicacion(id_cliente_ws, busqueda, nom_localizacion);
        }

        /// <summary>
        /// Returns the data layer's int directly. There is no catch here that would turn errors
        /// into 0, unlike ProcesoFacturasPV.
        /// </summary>
        public int VerificarExistenciaProducto(int id_cliente_ws, string codigo, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.VerificarExistenciaProducto(id_cliente_ws, codigo, nom_localizacion);
        }

        /// <summary>
        /// Pass-through for products that have current stock, filtered by busqueda.
        /// </summary>
        public DataSet SelectProductosExistenciaActualFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosExistenciaActualFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Separate query for products without stock.
        /// </summary>
        public DataSet SelectProductossinExistenciaFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductossinExistenciaFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Separate query for products about to run out, with the same two arguments.
        /// </summary>
        public DataSet SelectProductoPorAcabarFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductoPorAcabarFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Returns the code from the data layer, or 0 when an exception occurs. Callers should
        /// treat 0 as failure and cannot see the cause.
        /// </summary>
        public int ProcesoFacturasPV(int id_cliente_ws, int id_facturaPV, string consecutivoMH, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion,
            string cliente, string id_condicion_venta, int plazo_credito, string id_medio_pago, string id_moneda, decimal tipo_cambio, string observaciones,
            string isguardado, string pCodigoAfiliado, string pCodigoActividad, string ZonaHoraria, string Usuario)

             {
            // codigo starts at 0, but the try returns the data layer's value directly and the
            // catch returns a literal 0, so the starting value itself is never returned.
            int codigo = 0;
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // ZonaHoraria comes before Usuario in this signature and call, the reverse of most
                // methods in this class.
                codigo = dataLayer.ProcesoFacturasPV(id_cliente_ws, id_facturaPV, consecutivoMH, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion,
            cliente, id_condicion_venta, plazo_credito, id_medio_pago, id_moneda, tipo_cambio, observaciones, isguardado, pCodigoAfiliado, pCodigoActividad, ZonaHoraria, Usuario);

                return codigo;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return 0;

            }
        }

        /// <summary>
        /// ReversarFacturasIncompletas calls the same data-layer method once per row and reads
        /// ErrorMessage from the first table of its reply.
        /// </summary>
        public DataSet EliminarFacturaTemporalPV(int id_cliente_ws, int id_facturaPV, string sucursal,
            string nro_terminal, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.EliminarFacturaTemporalPV(id_cliente_ws, id_facturaPV, sucursal, nro_terminal,
                nom_localizacion, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// Returns a DataSet, whereas ProcesoRelacionVentaVendedor returns a bool.
        /// </summary>
        public DataSet EliminarRelacionVentaVendedor(int id_cliente_ws, int id_facturaPV, string usuarioVenta,
            string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.EliminarRelacionVentaVendedor(id_cliente_ws, id_facturaPV, usuarioVenta,
                nom_localizacion, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// Purchase-side counterpart with the same seven arguments.
        /// </summary>
        public DataSet EliminarFacturaTemporalCompra(int id_cliente_ws, int id_facturaPV, string sucursal,
            string nro_terminal, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.EliminarFacturaTemporalCompra(id_cliente_ws, id_facturaPV, sucursal, nro_terminal,
                nom_localizacion, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// This and the other detail methods return the data layer reply as text, or "Error en
        /// Proceso : " plus the exception text. Callers must compare the text to detect failure.
        /// </summary>
        public string EliminarLineaFacturaPV(int id_cliente_ws, int id_facturaPV, string codigo_producto, string nom_localizacion, decimal cant,
            string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // On success the reply text is returned as is. It is not compared with the success
                // text here, so the caller decides what counts as success.
                return dataLayer.EliminarLineaFacturaPV(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                // The prefix is "Error en Proceso : " with a space before the colon. A caller that
                // tests for it must use that exact prefix.
                return "Error en Proceso : " + e1.ToString();

            }
        }

        public string ProcesoDetalleFacturasPV(int id_cliente_ws, int id_facturaPV, string codigo_producto, string nom_localizacion, decimal cant,
            decimal descuentonew, decimal precio, string isexonerado, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // cant, descuentonew and precio are decimals. isexonerado is text and comes right
                // after precio.
                return dataLayer.ProcesoDetalleFacturasPV(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado,
                    Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();

            }
        }
        /// <summary>
        /// Extends ProcesoDetalleFacturasPV with six exoneration fields after isexonerado.
        /// porcentajeExoneracion is an int, so no fractional percentage can be passed, and
        /// fechaEmisionExoneracion stays a string.
        /// </summary>
        public string ProcesoDetalleFacturasPVConExoneracion(int id_cliente_ws, int id_facturaPV, string codigo_producto, string nom_localizacion, decimal cant,
            decimal descuentonew, decimal precio, string isexonerado, bool exoneracionImpuestoActivo, string codigoTipoExoneracion, string codigoAutorizacionExoneracion,
            string nombreInstitucionExoneracion, int porcentajeExoneracion, string fechaEmisionExoneracion, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // exoneracionImpuestoActivo is a bool passed first among the exoneration fields,
                // and the order matches the signature.
                return dataLayer.ProcesoDetalleFacturasPVConExoneracion(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado,
                    exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion,
                    Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();

            }
        }

        /// <summary>
        /// Adds precioExtra and clienteConfigPrecioSinImpuesto after the exoneration fields, plus a
        /// decimal precio_venta that comes last, after ZonaHoraria.
        /// </summary>
        public string ProcesoDetalleFacturasPVConExoneracionPrecioExtra(int id_cliente_ws, int id_facturaPV, string codigo_producto, string nom_localizacion, decimal cant,
            decimal descuentonew, decimal precio, string isexonerado, bool exoneracionImpuestoActivo, string codigoTipoExoneracion, string codigoAutorizacionExoneracion,
            string nombreInstitucionExoneracion, int porcentajeExoneracion, string fechaEmisionExoneracion, string precioExtra, string clienteConfigPrecioSinImpuesto, 
            string Usuario, string ZonaHoraria, decimal precio_venta)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // precio and precio_venta are both decimals at opposite ends of the list. Mixing
                // them up at a call site would compile.
                return dataLayer.ProcesoDetalleFacturasPVConExoneracionPrecioExtra(id_cliente_ws, id_facturaPV, codigo_producto, nom_localizacion, cant, descuentonew, precio, isexonerado,
                    exoneracionImpuestoActivo, codigoTipoExoneracion, codigoAutorizacionExoneracion, nombreInstitucionExoneracion, porcentajeExoneracion, fechaEmisionExoneracion,
                    precioExtra, clienteConfigPrecioSinImpuesto, Usuario, ZonaHoraria, precio_venta);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();

            }
        }


        /// <summary>
        /// Returns the reply text, or the prefixed error text on an exception, like the other
        /// detail methods.
        /// </summary>
        public string ProcesoCambioDescripcionDetalleFactura(int id_cliente_ws, int id_facturaPV, string codigo_producto,
            string descripcion_producto, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                return dataLayer.ProcesoCambioDescripcionDetalleFactura(id_cliente_ws, id_facturaPV, codigo_producto,
                    descripcion_producto, nom_localizacion, Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();
            }
        }

        /// <summary>
        /// id_proformaPV takes the place of id_facturaPV. Otherwise it has the same shape as the
        /// invoice version.
        /// </summary>
        public string ProcesoCambioDescripcionDetalleProforma(int id_cliente_ws, int id_proformaPV, string codigo_producto,
            string descripcion_producto, string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                return dataLayer.ProcesoCambioDescripcionDetalleProforma(id_cliente_ws, id_proformaPV, codigo_producto,
                    descripcion_producto, nom_localizacion, Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();
            }
        }

        /// <summary>
        /// Calls ProcesoLoginPVFentabex and returns its DataSet without deriving any bool outcome
        /// here.
        /// </summary>
        public DataSet ProcesoValidacionUsuarioFentabex(int id_cliente_ws, string cedula, string Password, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoLoginPVFentabex(id_cliente_ws, cedula, Password, ZonaHoraria);
        }

        /// <summary>
        /// usuarioBuscar, usuario and modoMostrar are three adjacent strings passed by position.
        /// </summary>
        public DataSet SelectUsuariosConectados(int id_cliente_ws, string usuarioBuscar, string usuario, string modoMostrar)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectUsuariosConectados(id_cliente_ws, usuarioBuscar, usuario, modoMostrar);
        }

        /// <summary>
        /// Takes no arguments and returns the data layer's DataSet as is.
        /// </summary>
        public DataSet SelectConfigControlAccesoUsuarios()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectConfigControlAccesoUsuarios();
        }

        /// <summary>
        /// plataforma is an int. direccion_ip and the device fields are text and are not checked
        /// here.
        /// </summary>
        public DataSet ActualizarInteraccionUsuario(int id_cliente_ws, string cedula, string id, string nombre_dispositivo, string tipo_dispositivo, 
            int plataforma, string direccion_ip, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ActualizarInteraccionUsuario(id_cliente_ws, cedula, id, nombre_dispositivo, tipo_dispositivo, plataforma, direccion_ip, ZonaHoraria);
        }

        /// <summary>
        /// The search text is passed unchanged.
        /// </summary>
        public DataSet SelectFacturasPVFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectFacturasPVFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// Returns 0 on any exception, as ProcesoFacturasPV does.
        /// </summary>
        public int ProcesoEntradaSalidaInventarioPV(int id_cliente_ws, int num_documento, string fecha, string tipo_movimiento, int id_tipo_ajuste, string Usuario_acepta, string Usuario_origen,
            string Usuario_destino, string nom_localizacion_origen, string nom_localizacion_destino, int num_documento_relacionado, string Observaciones,
            string Activo, string Usuario, string ZonaHoraria)
        {
            int codigo = 0;
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // The order follows the signature. fecha is a string and num_documento_relacionado
                // an int placed after the two location names.
                codigo = dataLayer.ProcesoEntradaSalidaInventarioPV(id_cliente_ws, num_documento, fecha, tipo_movimiento, id_tipo_ajuste, Usuario_acepta, Usuario_origen,
            Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, num_documento_relacionado, Observaciones, Activo, Usuario, ZonaHoraria);

                return codigo;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return 0;

            }
        }

        /// <summary>
        /// Returns the inventory movement headers for the client id.
        /// </summary>
        public DataSet SelectEntradaSalidaInventarioPV(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectEntradaSalidaInventarioPV(id_cliente_ws);
        }

        public string ProcesoEntradaSalidaInventarioProductosPV(int id_cliente_ws, int num_documento, string codigo_producto, string nom_localizacion, decimal cant,
            string tipo_movimiento, string Usuario_acepta, string Usuario_origen,
            string Usuario_destino, string nom_localizacion_origen, string nom_localizacion_destino, string Activo, string Usuario, string ZonaHoraria)
        {
            try {
                AccesoDB dataLayer = new AccesoDB();
                // Returns the data layer's text on success and the prefixed error text otherwise,
                // like the invoice-detail methods.
                return dataLayer.ProcesoEntradaSalidaInventarioProductosPV(id_cliente_ws, num_documento, codigo_producto, nom_localizacion, 
                    cant, tipo_movimiento, Usuario_acepta, Usuario_origen,
                Usuario_destino, nom_localizacion_origen, nom_localizacion_destino, Activo, Usuario, ZonaHoraria);
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                return "Error en Proceso : " + e1.ToString();

            }
        }

        /// <summary>
        /// num_documento picks the lines of one movement document.
        /// </summary>
        public DataSet SelectEntradaSalidaInventarioProductosPV(int id_cliente_ws, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectEntradaSalidaInventarioProductosPV(id_cliente_ws, num_documento);
        }

        /// <summary>
        /// Takes only the movement type id and no client id.
        /// </summary>
        public DataSet SelectTipos_movimientospv(string id_tipo_movimiento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectTipos_movimientospv(id_tipo_movimiento);
        }

        /// <summary>
        /// Returns the data layer's client DataSet for the given client id unchanged.
        /// </summary>
        public DataSet SelectClientesPVXFACTURA(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesPVXFACTURA(id_cliente_ws);
        }

        /// <summary>
        /// clienteConfigPrecioSinImpuesto is a string passed through unread.
        /// </summary>
        public DataSet SelectProductosPVXFACTURA(int id_cliente_ws, string UsuarioUbicacion, string clienteConfigPrecioSinImpuesto)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVXFACTURA(id_cliente_ws, UsuarioUbicacion, clienteConfigPrecioSinImpuesto);
        }

        /// <summary>
        /// Same as above with busqueda placed second.
        /// </summary>
        public DataSet SelectProductosPVXFACTURAFiltro(int id_cliente_ws, string busqueda, string UsuarioUbicacion, string clienteConfigPrecioSinImpuesto)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVXFACTURAFiltro(id_cliente_ws, busqueda, UsuarioUbicacion, clienteConfigPrecioSinImpuesto);
        }


        /// <summary>
        /// Returns the data layer's SelectProductosPVXES DataSet for the client id.
        /// </summary>
        public DataSet SelectProductosPVXES(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVXES(id_cliente_ws);
        }

        /// <summary>
        /// Filter variant with the search text.
        /// </summary>
        public DataSet SelectProductosPVXESFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosPVXESFiltro(id_cliente_ws, busqueda);
        }


        /// <summary>
        /// Returns the data layer's SelectProductosCompuestosPVXES DataSet for the client id
        /// unchanged.
        /// </summary>
        public DataSet SelectProductosCompuestosPVXES(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosCompuestosPVXES(id_cliente_ws);
        }

        /// <summary>
        /// The search text is passed unchanged.
        /// </summary>
        public DataSet SelectProductosCompuestosPVXESFiltro(int id_cliente_ws, string busqueda)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosCompuestosPVXESFiltro(id_cliente_ws, busqueda);
        }

        /// <summary>
        /// ubicacion and num_documento are forwarded as given.
        /// </summary>
        public DataSet SelectProductosFacturaUbicaGrid(int id_cliente_ws, string ubicacion, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosFacturaUbicaGrid(id_cliente_ws, ubicacion, num_documento);
        }

        /// <summary>
        /// Takes the parent code and parent location in that order.
        /// </summary>
        public DataSet SelectProductosProductosCompuestosUbicaGrid(int id_cliente_ws, string codigo_producto_padre, string nom_localizacion_padre)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosProductosCompuestosUbicaGrid(id_cliente_ws, codigo_producto_padre, nom_localizacion_padre);
        }

        /// <summary>
        /// Same three arguments as SelectProductosFacturaUbicaGrid, calling a separate query.
        /// </summary>
        public DataSet SelectProductosFacturaParaDividir(int id_cliente_ws, string ubicacion, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosFacturaParaDividir(id_cliente_ws, ubicacion, num_documento);
        }

        /// <summary>
        /// Purchase-side grid with the same argument shape.
        /// </summary>
        public DataSet SelectProductosFacturCompraGrid(int id_cliente_ws, string ubicacion, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosFacturCompraGrid(id_cliente_ws, ubicacion, num_documento);
        }

        /// <summary>
        /// nro_factura is the int in third place.
        /// </summary>
        public DataSet SelectProductosFacturaTempRecepcionCorreo(int id_cliente_ws, string ubicacion, int nro_factura)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosFacturaTempRecepcionCorreo(id_cliente_ws, ubicacion, nro_factura);
        }

        /// <summary>
        /// Returns the payment history rows for one document number.
        /// </summary>
        public DataSet SelectHistoricosPagos(int id_cliente_ws, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectHistoricosPagos(id_cliente_ws, num_documento);
        }

        /// <summary>
        /// Provider-side counterpart with the same arguments.
        /// </summary>
        public DataSet SelectHistoricosPagosProveedores(int id_cliente_ws, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectHistoricosPagosProveedores(id_cliente_ws, num_documento);
        }

        /// <summary>
        /// busqueda comes before num_documento here.
        /// </summary>
        public DataSet SelectProductosOrdenesGrid(int id_cliente_ws, string busqueda, int num_documento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectProductosOrdenesGrid(id_cliente_ws, busqueda, num_documento);
        }

        /// <summary>
        /// Dates and movement type are strings passed unparsed.
        /// </summary>
        public DataSet SelectOrdenesESFiltro(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string TipoMovimiento)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectOrdenesESFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento);
        }

        /// <summary>
        /// Takes only the client id, with no date range.
        /// </summary>
        public DataSet SelectOrdenesESIniProducto(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectOrdenesESIniProducto(id_cliente_ws);
        }
        /// <summary>
        /// Adds FiltroCodiPro as the last argument to SelectOrdenesESFiltro's set.
        /// </summary>
        public DataSet SelectOrdenesESFiltroProducto(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string TipoMovimiento, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectOrdenesESFiltroProducto(id_cliente_ws, Fecha_ini, Fecha_fin, TipoMovimiento, FiltroCodiPro);
        }

        /// <summary>
        /// Date range and product filter are passed as strings.
        /// </summary>
        public DataSet SelectHistoricoPreciosProducto(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectHistoricoPreciosProducto(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro);
        }
        /// <summary>
        /// Same four arguments as the price-history query, calling SelectCambioPreciosUp.
        /// </summary>
        public DataSet SelectCambioPreciosUp(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCambioPreciosUp(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro);
        }

        /// <summary>
        /// Counterpart of SelectCambioPreciosUp with identical arguments.
        /// </summary>
        public DataSet SelectCambioPreciosDown(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectCambioPreciosDown(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro);
        }


        /// <summary>
        /// Reverses each listed invoice in turn. Each row must have id_facturaPV, sucursal,
        /// nro_terminal and nom_localizacion. A non-numeric id makes int.Parse throw and stops the
        /// whole loop, with no partial result returned.
        /// </summary>
        public DataSet ReversarFacturasIncompletas(int id_cliente_ws, DataTable facturas, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            DataSet response = new DataSet();
            // The table is built before the loop, so an empty facturas table still yields a
            // DataSet with one empty resultados table.
            DataTable resultados = new DataTable("resultados");
            // Columns.Add with only a name creates string columns, so the id is stored as text,
            // for example "105", not as the parsed int.
            resultados.Columns.Add("id_facturaPV");
            resultados.Columns.Add("mensaje");

            // Rows are processed in order with no try/catch. An exception on row 3 leaves the
            // data-layer calls for rows 1 and 2 already made but returns nothing to the caller.
            foreach (DataRow factura in facturas.Rows)
            {
                // All rows share a single AccesoDB instance.
                DataSet result = dataLayer.EliminarFacturaTemporalPV(id_cliente_ws, int.Parse(factura["id_facturaPV"].ToString()), factura["sucursal"].ToString(), factura["nro_terminal"].ToString(), factura["nom_localizacion"].ToString(), Usuario, ZonaHoraria);
                DataRow resultado = resultados.NewRow();
                // The id written back is the row's original text, not the int sent to the data
                // layer, so " 105" is parsed as 105 but echoed as " 105".
                resultado["id_facturaPV"] = factura["id_facturaPV"].ToString();
                // This expects the reply to hold at least one table with at least one row and an
                // ErrorMessage column. Otherwise it throws and aborts the remaining invoices.
                resultado["mensaje"] = result.Tables[0].Rows[0]["ErrorMessage"].ToString();
                // One result row is added per input row, so the output has the same count as the
                // input when no row throws.
                resultados.Rows.Add(resultado);
            }
            // The result is one table named "resultados" with one row per input invoice, holding
            // its id and message, in input order.
            response.Tables.Add(resultados);
            return response;
        }

        /// <summary>
        /// Seven filters go in order, and dates and codes are strings, so no parsing or range check
        /// happens here.
        /// </summary>
        public DataSet SelecthistoricoVentas(int id_cliente_ws, string Fecha_ini, string Fecha_fin, 
            string CondicionVenta, string Moneda, string FiltroCodiPro, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoVentas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario);
        }

        /// <summary>
        /// Same seven arguments as SelecthistoricoVentas, calling the client credit-note query.
        /// </summary>
        public DataSet SelecthistoricoNCClientes(int id_cliente_ws, string Fecha_ini, string Fecha_fin,
            string CondicionVenta, string Moneda, string FiltroCodiPro, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoNCClientes(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario);
        }


        /// <summary>
        /// Provider-side credit-note history with the same argument shape.
        /// </summary>
        public DataSet SelecthistoricoNCProveedores(int id_cliente_ws, string Fecha_ini, string Fecha_fin,
            string CondicionVenta, string Moneda, string FiltroCodiPro, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoNCProveedores(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario);
        }

        /// <summary>
        /// Unlike the sales history, the expense and income histories take no Usuario argument.
        /// </summary>
        public DataSet SelecthistoricoGastos(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string CondicionVenta, string Moneda,
            string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoGastos(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro);
        }

        /// <summary>
        /// Same six arguments as SelecthistoricoGastos.
        /// </summary>
        public DataSet SelecthistoricoIngresosEntradas(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string CondicionVenta, string Moneda,
            string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoIngresosEntradas(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro);
        }

        /// <summary>
        /// Takes only the date range and FiltroCodiPro.
        /// </summary>
        public DataSet SelecthistoricocierresCajas(int id_cliente_ws, string Fecha_ini, string Fecha_fin,
            string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricocierresCajas(id_cliente_ws, Fecha_ini, Fecha_fin, FiltroCodiPro);
        }

        /// <summary>
        /// ZonaHoraria is the only filter besides the client id.
        /// </summary>
        public DataSet Selectcajasdeldia(int id_cliente_ws, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.Selectcajasdeldia(id_cliente_ws, ZonaHoraria);
        }

        /// <summary>
        /// Same seven-argument shape as the sales history.
        /// </summary>
        public DataSet SelecthistoricoCompras(int id_cliente_ws, string Fecha_ini, string Fecha_fin,
            string CondicionVenta, string Moneda, string FiltroCodiPro, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoCompras(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro, Usuario);
        }

        /// <summary>
        /// The initial view takes only the client id and user.
        /// </summary>
        public DataSet SelecthistoricoComprasIni(int id_cliente_ws, string usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoComprasIni(id_cliente_ws, usuario);
        }
        /// <summary>
        /// Initial client credit-note view for one user.
        /// </summary>
        public DataSet SelecthistoricoNCClientesInicial(int id_cliente_ws, string usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoNCClientesInicial(id_cliente_ws, usuario);
        }
        /// <summary>
        /// Initial provider credit-note view, with the parameter spelled Usuario here.
        /// </summary>
        public DataSet SelecthistoricoNCProveedoresInicial(int id_cliente_ws, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoNCProveedoresInicial(id_cliente_ws, Usuario);
        }


        /// <summary>
        /// Initial sales view for one user.
        /// </summary>
        public DataSet SelecthistoricoVentasIni(int id_cliente_ws, string usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoVentasIni(id_cliente_ws, usuario);
        }

        /// <summary>
        /// Returns the client payment history for the client id only.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactClientes(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoAbonosFactClientes(id_cliente_ws);
        }

        /// <summary>
        /// Provider counterpart with the client id only.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactProveedores(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoAbonosFactProveedores(id_cliente_ws);
        }

        /// <summary>
        /// Filtered variant with date range, condition, currency and code.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactClientesFiltro(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string CondicionVenta, string Moneda, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoAbonosFactClientesFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro);
        }

        /// <summary>
        /// Provider filter with the same six arguments.
        /// </summary>
        public DataSet SelecthistoricoAbonosFactProveedoresFiltro(int id_cliente_ws, string Fecha_ini, string Fecha_fin, string CondicionVenta, string Moneda, string FiltroCodiPro)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelecthistoricoAbonosFactProveedoresFiltro(id_cliente_ws, Fecha_ini, Fecha_fin, CondicionVenta, Moneda, FiltroCodiPro);
        }

        /// <summary>
        /// Returns the data layer's DataSet directly instead of a bool. total_comprobante,
        /// total_pendiente and total_ultimo_abonado are adjacent decimals, so the compiler does not
        /// check their order at a call site.
        /// </summary>
        public DataSet ProcesoPagoFacturaCliente(int id_cliente_ws, int id_facturaPV, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion, string nom_formaPago, string cliente,
            string id_condicion_venta, int plazo_credito, string id_moneda, decimal tipo_cambio, decimal total_comprobante, decimal total_pendiente, decimal total_ultimo_abonado,
            string observaciones, string ZonaHoraria, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoPagoFacturaCliente(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente,
                    id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado,
                    observaciones, ZonaHoraria, Usuario);
        }

        /// <summary>
        /// Adds id_pago after id_facturaPV and uses total_pago_reversar in place of
        /// total_ultimo_abonado. There is no try/catch, so exceptions propagate.
        /// </summary>
        public DataSet ProcesoReversarPagoFacturaCliente(int id_cliente_ws, int id_facturaPV, int id_pago, string id_tipo_identificacion, 
            string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion, string nom_formaPago, string cliente,
            string id_condicion_venta, int plazo_credito, string id_moneda, decimal tipo_cambio, decimal total_comprobante, decimal total_pendiente, 
            decimal total_pago_reversar,
            string observaciones, string ZonaHoraria, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoReversarPagoFacturaCliente(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion,
                nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente,
                total_pago_reversar, observaciones, ZonaHoraria, Usuario);
        }

        /// <summary>
        /// Has the same nineteen parameters as ProcesoPagoFacturaCliente and calls
        /// ProcesoPagoFacturaProveedores.
        /// </summary>
        public DataSet ProcesoPagoFacturaProveedores(int id_cliente_ws, int id_facturaPV, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion, string nom_formaPago, string cliente,
            string id_condicion_venta, int plazo_credito, string id_moneda, decimal tipo_cambio, decimal total_comprobante, decimal total_pendiente, decimal total_ultimo_abonado,
            string observaciones, string ZonaHoraria, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoPagoFacturaProveedores(id_cliente_ws, id_facturaPV, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion, nom_formaPago, cliente,
                    id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente, total_ultimo_abonado,
                    observaciones, ZonaHoraria, Usuario);
        }

        /// <summary>
        /// Mirrors ProcesoReversarPagoFacturaCliente argument for argument.
        /// </summary>
        public DataSet ProcesoReversarPagoFacturaProveedor(int id_cliente_ws, int id_facturaPV, int id_pago, string id_tipo_identificacion, string identificacion_cliente, string sucursal, string nro_terminal, string nom_localizacion,
            string nom_formaPago, string cliente,
            string id_condicion_venta, int plazo_credito, string id_moneda, decimal tipo_cambio, decimal total_comprobante, decimal total_pendiente,
            decimal total_pago_reversar,
            string observaciones, string ZonaHoraria, string Usuario)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.ProcesoReversarPagoFacturaProveedor(id_cliente_ws, id_facturaPV, id_pago, id_tipo_identificacion, identificacion_cliente, sucursal, nro_terminal, nom_localizacion,
                nom_formaPago, cliente, id_condicion_venta, plazo_credito, id_moneda, tipo_cambio, total_comprobante, total_pendiente,
                total_pago_reversar, observaciones, ZonaHoraria, Usuario);
        }

        /// <summary>
        /// Unlike the Proceso methods, there is no try/catch here, so data-layer exceptions reach
        /// the caller. Only the exact success text returns true.
        /// </summary>
        public bool UpdateTelefonoClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, 
            int id_tipo_telefono, int id_pais_telefono, Int64 telefono, string usuario, string zona_horaria)
        {
            AccesoDB dataLayer = new AccesoDB();
            string response = dataLayer.UpdateTelefonoClienteFacturacion(
                id_cliente_ws, id_tipo_identificacion, identificacion_cliente,
                id_tipo_telefono, id_pais_telefono, telefono, usuario, zona_horaria);
            
            // This is an exact string inequality, equivalent to the Equals checks elsewhere.
            if (response != "Transacción Exitosa DB")
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Same shape as UpdateTelefonoClienteFacturacion: no try/catch, and only the exact success
        /// text gives true.
        /// </summary>
        public bool UpdateCorreoClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente, 
            string correo, string usuario, string zona_horaria)
        {
            AccesoDB dataLayer = new AccesoDB();
            string response = dataLayer.UpdateCorreoClienteFacturacion(
                id_cliente_ws, id_tipo_identificacion, identificacion_cliente,
                correo, usuario, zona_horaria);

            // A null reply compares unequal with != and returns false instead of throwing, unlike
            // the Equals checks in the Proceso methods.
            if (response != "Transacción Exitosa DB")
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Address parts go in provincia, canton, distrito, barrio order, then sennas, usuario and
        /// zona_horaria.
        /// </summary>
        public bool UpdateDireccionClienteFacturacion(int id_cliente_ws, string id_tipo_identificacion, string identificacion_cliente,
            string id_provincia, string id_canton, string id_distrito, string id_barrio, string sennas, string usuario, 
            string zona_horaria)
        {
            AccesoDB dataLayer = new AccesoDB();
            string response = dataLayer.UpdateDireccionClienteFacturacion(
                id_cliente_ws, id_tipo_identificacion, identificacion_cliente,
                id_provincia, id_canton, id_distrito, id_barrio, sennas, usuario, zona_horaria);

            if (response != "Transacción Exitosa DB")
            {
                return false;
            }

            return true;
        }

        /// <summary>
        /// Returns the DataSet as is instead of reducing it to a bool like the other Update
        /// methods.
        /// </summary>
        public DataSet UpdateCodigoCabysProducto(int id_cliente_ws, string codigo_producto, string codigo_cabys, string usuario, string zona_horaria)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.UpdateCodigoCabysProducto(
                id_cliente_ws, codigo_producto, codigo_cabys, usuario, zona_horaria);
        }

        /// <summary>
        /// Only the first table of data is used. The returned text is always empty, so it carries
        /// no outcome, and exceptions reach the caller.
        /// </summary>
        public string SincronizarProductosLocalmente(DataSet data)
        {
            string mensajes = "";
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.SincronizarProductosLocalmente(data.Tables[0]);
            return mensajes;
        }

        public string SincronizarImpuestosProductosLocalmente(DataSet data)
        {
            string mensajes = "";
            AccesoDB dataLayer = new AccesoDB();
            // As in SincronizarProductosLocalmente, a DataSet with no tables throws at Tables[0],
            // and the returned text is empty.
            dataLayer.SincronizarImpuestosProductosLocalmente(data.Tables[0]);
            return mensajes;
        }

        public string SincronizarDescuentosProductosLocalmente(DataSet data)
        {
            string mensajes = "";
            AccesoDB dataLayer = new AccesoDB();
            // Only the first table is passed, and any further tables in data are ignored.
            dataLayer.SincronizarDescuentosProductosLocalmente(data.Tables[0]);
            return mensajes;
        }

        /// <summary>
        /// void method: the caller gets no result, and any exception propagates.
        /// </summary>
        public void EliminarDatosProductosSincronizados(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.EliminarDatosProductosSincronizados(id_cliente_ws);
        }

        public string SincronizarClientesFacturacionLocalmente(DataSet data)
        {
            string mensajes = "";
            AccesoDB dataLayer = new AccesoDB();
            // Same pattern, with only Tables[0] of data sent to the client sync.
            dataLayer.SincronizarClientesFacturacionLocalmente(data.Tables[0]);
            return mensajes;
        }

        public string SincronizarUsuariosClienteLocalmente(DataSet data)
        {
            string mensajes = "";
            AccesoDB dataLayer = new AccesoDB();
            // Same pattern, for user data.
            dataLayer.SincronizarUsuariosClienteLocalmente(data.Tables[0]);
            return mensajes;
        }

        public void EliminarDatosClientesFacturacionSincronizados(int id_cliente_ws)
        {
            // void pass-through, so exceptions reach the caller.
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.EliminarDatosClientesFacturacionSincronizados(id_cliente_ws);
        }

        public void EliminarDatosUsuariosClienteSincronizados(int id_cliente_ws)
        {
            // void pass-through for the synced user data.
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.EliminarDatosUsuariosClienteSincronizados(id_cliente_ws);
        }

        /// <summary>
        /// Linear search by the "atributo" column. The first match wins, and "" is returned when
        /// nothing matches, so a missing setting and an empty value look the same.
        /// </summary>
        public string ObtenerValorConfiguracionClienteWs(string nombre, DataTable configuraciones)
        {
            // A null configuraciones throws here. An empty table returns "" after the loop.
            foreach (DataRow config in configuraciones.Rows)
            {
                // A DataRow indexer returns DBNull rather than null for empty cells, so this check
                // never skips a row. A DBNull attribute converts to "" and only matches when
                // nombre is "".
                if(config["atributo"] != null)
                {
                    if (config["atributo"].ToString() == nombre)
                    {
                        // Example: rows ("a","1") and ("a","2") with nombre "a" return "1", while
                        // nombre "A" returns "" because == is case-sensitive. A DBNull valor
                        // returns "".
                        return config["valor"].ToString();
                    }
                }
            }
            return "";
        }

        /// <summary>
        /// Same exact-text success rule. Exceptions give false with the detail discarded.
        /// </summary>
        public bool UpdateDatosParaSincronizarFactura(int id_cliente_ws, int id_facturaPV, string sucursal,
            string nro_terminal, string nom_localizacion, string tipo_documento_envio_hacienda, string notificar_email_regimen_simplificado,
            string correos_enviar_documento, string nombre_cliente_enviar_documento, string Usuario, string ZonaHoraria)
        {
            try
            {
                AccesoDB dataLayer = new AccesoDB();
                // Eleven arguments go in signature order. The four text fields about sending the
                // document are passed as given.
                string respuesta = dataLayer.UpdateDatosParaSincronizarFactura(
                    id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, 
                    tipo_documento_envio_hacienda, notificar_email_regimen_simplificado, correos_enviar_documento, nombre_cliente_enviar_documento,
                    Usuario, ZonaHoraria);

                if (!respuesta.Equals("Transacción Exitosa DB"))
                {
                    return false;
                }
                
                return true;
            }
            catch (Exception e1)
            {
                AccesoDB dataLayer = new AccesoDB();
                String mensajes = "Error en Proceso : " + e1.ToString();
                return false;

            }
        }

        /// <summary>
        /// Returns whatever unsynced rows the data layer finds, as one DataSet.
        /// </summary>
        public DataSet SelectClientesYProductosNoSincronizados(int id_cliente_ws)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectClientesYProductosNoSincronizados(id_cliente_ws);
        }

        /// <summary>
        /// manual is a string passed through unread.
        /// </summary>
        public DataSet SelectFacturasYPagosNoSincronizados(int id_cliente_ws, string manual)
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.SelectFacturasYPagosNoSincronizados(id_cliente_ws, manual);
        }

        /// <summary>
        /// void, so the caller learns of failure only through an exception.
        /// </summary>
        public void EliminarFacturaSincronizada(int id_cliente_ws, int id_facturaPV, string sucursal, string nro_terminal,
            string nom_localizacion, string Usuario, string ZonaHoraria)
        {
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.EliminarFacturaSincronizada(
                id_cliente_ws, id_facturaPV, sucursal, nro_terminal, nom_localizacion, Usuario, ZonaHoraria);
        }

        /// <summary>
        /// identificacion_cliente comes before id_tipo_identificacion here, the reverse of the
        /// order in the other client methods.
        /// </summary>
        public void ActualizarClienteSincronizado(int id_cliente_ws, string identificacion_cliente, 
            string id_tipo_identificacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.ActualizarClienteSincronizado(id_cliente_ws, identificacion_cliente, id_tipo_identificacion);
        }

        /// <summary>
        /// void pass-through with product code and location.
        /// </summary>
        public void ActualizarProductoSincronizado(int id_cliente_ws, string codigo_producto, string nom_localizacion)
        {
            AccesoDB dataLayer = new AccesoDB();
            dataLayer.ActualizarProductoSincronizado(id_cliente_ws, codigo_producto, nom_localizacion);
        }

        /// <summary>
        /// Returns the data layer's text unchanged, and exceptions propagate.
        /// </summary>
        public string inicarLocalDB()
        {
            AccesoDB dataLayer = new AccesoDB();
            return dataLayer.inicarLocalDB();
        }

    }
}
