-- Stand-in for the remote service FentabexToolsService, area A17 (reports), computed from the
-- stored documents of the other areas:
--  * movements summary (general, detail, specific by user, by seller): the money that came in and
--    went out of each payment account in a period - customers' payments and instalments
--    (pagos_facturas_pv, a07), incomes and expenses of the registers (ingresos_caja / gastos_caja,
--    a06), payments to suppliers (pagos_facturas_compra, a11) - plus what the period's sales and
--    purchases left pending ("Ventas | CXC", "Proveedor | CXP"); amounts in local currency
--    (fn_monto_local, a06);
--  * the service-tax report: the restaurant's service charge lines (code ISW, a09) of the saved
--    invoices, by user or by seller (ventas_vendedor, a09);
--  * invoices by affiliate (facturas_pv.codigo_afiliado and the affiliates of a04);
--  * the preliminary VAT prorrata of a period: taxed and total sales (credit notes take off, debit
--    notes add, a13), by VAT rate;
--  * the event log: sign-ins and sign-outs, registers opened and closed, invoices emitted,
--    payments and their reversals, credit and debit notes, incomes, expenses, purchases, inventory
--    orders, documents sent to the tax authority and incomplete documents reversed (a15).
-- Dates come as dd/MM/yyyy, both days included; a user or location '-' (or empty) means all.
-- Idempotent.
USE fentabexws;

DELIMITER $$

DROP FUNCTION IF EXISTS a17_fecha $$
CREATE FUNCTION a17_fecha(p_texto VARCHAR(20), p_defecto DATE) RETURNS DATE
    DETERMINISTIC
BEGIN
    RETURN IFNULL(STR_TO_DATE(NULLIF(TRIM(p_texto), ''), '%d/%m/%Y'), p_defecto);
END $$

-- Whether a user or location filter lets everything through.
DROP FUNCTION IF EXISTS a17_todos $$
CREATE FUNCTION a17_todos(p_valor VARCHAR(100)) RETURNS TINYINT
    DETERMINISTIC
BEGIN
    RETURN IFNULL(TRIM(p_valor), '') IN ('', '-', '0', 'TODOS', 'TODAS');
END $$

-- The users of the company for the reports' user filter: first "all users" ('-').
DROP PROCEDURE IF EXISTS SelectClientesdeUSUARIOSActivos $$
CREATE PROCEDURE SelectClientesdeUSUARIOSActivos(IN p_id_cliente_ws INT)
BEGIN
    SELECT x.NOMBRE, x.Usuario
      FROM (SELECT 'TODOS LOS USUARIOS' AS NOMBRE, '-' AS Usuario, 0 AS orden
            UNION ALL
            SELECT CONCAT(u.usuario, ' - ', u.nombre), u.usuario, 1
              FROM usuarios u WHERE u.id_cliente_ws = p_id_cliente_ws AND u.activo = 1) x
     ORDER BY x.orden, x.Usuario;
END $$

-- ---------------------------------------------------------------------------------------------
-- Movements summary
-- ---------------------------------------------------------------------------------------------

-- Every movement of the period into the temporary table a17_mov: account, detail, the user who
-- recorded it, the seller of the sale it belongs to, in/out amounts and the document.
DROP PROCEDURE IF EXISTS a17_movimientos $$
CREATE PROCEDURE a17_movimientos(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE)
BEGIN
    DECLARE v_hasta DATETIME DEFAULT DATE_ADD(p_hasta, INTERVAL 1 DAY);
    DROP TEMPORARY TABLE IF EXISTS a17_mov;
    CREATE TEMPORARY TABLE a17_mov (
        cuenta VARCHAR(200), detalle VARCHAR(100), usuario VARCHAR(50), vendedor VARCHAR(50),
        entrada DECIMAL(18,2) NOT NULL DEFAULT 0, salida DECIMAL(18,2) NOT NULL DEFAULT 0, documento VARCHAR(50));

    -- Payments of invoices: a cash sale's payment or an instalment of a credit one (reversals negative).
    INSERT INTO a17_mov
    SELECT IFNULL(NULLIF(p.nom_formaPago, ''), 'Sin cuenta'),
           IF(p.id_pago_reversado IS NOT NULL, 'Reversos de pagos', IF(f.id_condicion_venta = '02', 'Abonos CXC', 'Ventas')),
           p.usuario, IFNULL(v.usuario_venta, f.usuario),
           ROUND(fn_monto_local(p.monto, p.id_moneda, p.tipo_cambio), 2), 0, CONCAT('Factura ', f.id_facturaPV)
      FROM pagos_facturas_pv p
      JOIN facturas_pv f ON f.id_cliente_ws = p.id_cliente_ws AND f.id_facturaPV = p.id_facturaPV
      LEFT JOIN ventas_vendedor v ON v.id_cliente_ws = f.id_cliente_ws AND v.id_facturaPV = f.id_facturaPV
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.monto <> 0 AND p.fecha >= p_desde AND p.fecha < v_hasta;

    -- Money put into and taken out of the registers.
    INSERT INTO a17_mov
    SELECT IFNULL(NULLIF(i.nom_formaPago, ''), 'Efectivo'), 'Ingresos de caja', i.usuario, i.usuario,
           ROUND(fn_monto_local(i.monto, i.id_moneda, i.tipo_cambio), 2), 0, CONCAT('Ingreso ', i.id_gastos)
      FROM ingresos_caja i
     WHERE i.id_cliente_ws = p_id_cliente_ws AND i.activo = 1 AND i.fecha >= p_desde AND i.fecha < v_hasta;
    INSERT INTO a17_mov
    SELECT IFNULL(NULLIF(g.nom_formaPago, ''), 'Efectivo'), 'Gastos de caja', g.usuario, g.usuario,
           0, ROUND(fn_monto_local(g.monto, g.id_moneda, g.tipo_cambio), 2), CONCAT('Gasto ', g.id_gastos)
      FROM gastos_caja g
     WHERE g.id_cliente_ws = p_id_cliente_ws AND g.activo = 1 AND g.fecha >= p_desde AND g.fecha < v_hasta;

    -- Payments to suppliers.
    INSERT INTO a17_mov
    SELECT IFNULL(NULLIF(p.nom_formaPago, ''), 'Sin cuenta'),
           IF(p.id_pago_reversado IS NOT NULL, 'Reversos de pagos a proveedores', 'Pagos a proveedores'),
           p.usuario, p.usuario, 0, ROUND(fn_monto_local(p.monto, p.id_moneda, p.tipo_cambio), 2), CONCAT('Compra ', f.id_facturaPV)
      FROM pagos_facturas_compra p
      JOIN facturas_compra f ON f.id_cliente_ws = p.id_cliente_ws AND f.id_facturaPV = p.id_facturaPV
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.monto <> 0 AND p.fecha >= p_desde AND p.fecha < v_hasta;

    -- What the period's sales and purchases left to collect / to pay.
    INSERT INTO a17_mov
    SELECT 'Ventas | CXC',
           IF(EXISTS (SELECT 1 FROM pagos_facturas_pv p WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV
                       AND p.monto <> 0), 'CON ABONOS', 'SIN PAGOS'),
           f.usuario, IFNULL(v.usuario_venta, f.usuario),
           ROUND(fn_monto_local(a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV), f.id_moneda, f.tipo_cambio), 2), 0,
           CONCAT('Factura ', f.id_facturaPV)
      FROM facturas_pv f
      LEFT JOIN ventas_vendedor v ON v.id_cliente_ws = f.id_cliente_ws AND v.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND f.fecha_emision >= p_desde AND f.fecha_emision < v_hasta
       AND a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0;
    INSERT INTO a17_mov
    SELECT 'Proveedor | CXP',
           IF(EXISTS (SELECT 1 FROM pagos_facturas_compra p WHERE p.id_cliente_ws = f.id_cliente_ws AND p.id_facturaPV = f.id_facturaPV
                       AND p.monto <> 0), 'CON ABONOS', 'SIN PAGOS'),
           f.usuario, f.usuario, 0,
           ROUND(fn_monto_local(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), f.id_moneda, f.tipo_cambio), 2),
           CONCAT('Compra ', f.id_facturaPV)
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND f.fecha_emision >= p_desde AND f.fecha_emision < v_hasta
       AND a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) > 0;
END $$

-- The summary: table 0 the rows of the report kind (GENERAL: account, in, out; DETALLE: account,
-- detail, in, out, how many; ESPECIFICO: account, user, in, out; VENTAVENDEDOR: account, seller,
-- in, out), then 1 TOTALENTRADAS, 2 TOTALSALIDAS, 3 TOTALCXC, 4 TOTALCXP, 5 TOTALCUENTASENTRADAS and
-- 6 TOTALCUENTASSALIDAS (the accounts without CXC / CXP), 7 CANTIDADENTRADAS, 8 CANTIDADSALIDAS,
-- 9 BALANCE (accounts in less accounts out). The user filter is the seller in VENTAVENDEDOR.
DROP PROCEDURE IF EXISTS SelectCuentasEspecificosUsuarios $$
CREATE PROCEDURE SelectCuentasEspecificosUsuarios(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_reporte VARCHAR(20))
BEGIN
    DECLARE v_reporte VARCHAR(20) DEFAULT UPPER(IFNULL(p_reporte, 'GENERAL'));
    CALL a17_movimientos(p_id_cliente_ws, a17_fecha(p_fecha_ini, CURDATE()), a17_fecha(p_fecha_fin, CURDATE()));
    IF NOT a17_todos(p_usuario) THEN
        IF v_reporte = 'VENTAVENDEDOR' THEN
            DELETE FROM a17_mov WHERE IFNULL(vendedor, '') <> p_usuario;
        ELSE
            DELETE FROM a17_mov WHERE IFNULL(usuario, '') <> p_usuario;
        END IF;
    END IF;

    IF v_reporte = 'DETALLE' THEN
        SELECT cuenta AS `Cuenta`, detalle AS `Detalle`, SUM(entrada) AS `Entradas`, SUM(salida) AS `Salidas`,
               COUNT(*) AS `Cantidad Movimientos`
          FROM a17_mov GROUP BY cuenta, detalle
         ORDER BY cuenta IN ('Ventas | CXC', 'Proveedor | CXP'), cuenta, detalle;
    ELSEIF v_reporte = 'ESPECIFICO' THEN
        SELECT cuenta AS `Cuenta`, usuario AS `Usuario`, SUM(entrada) AS `Entradas`, SUM(salida) AS `Salidas`
          FROM a17_mov GROUP BY cuenta, usuario
         ORDER BY cuenta IN ('Ventas | CXC', 'Proveedor | CXP'), cuenta, usuario;
    ELSEIF v_reporte = 'VENTAVENDEDOR' THEN
        SELECT cuenta AS `Cuenta`, vendedor AS `Vendedor`, SUM(entrada) AS `Entradas`, SUM(salida) AS `Salidas`
          FROM a17_mov GROUP BY cuenta, vendedor
         ORDER BY cuenta IN ('Ventas | CXC', 'Proveedor | CXP'), cuenta, vendedor;
    ELSE
        SELECT cuenta AS `Cuenta`, SUM(entrada) AS `Entradas`, SUM(salida) AS `Salidas`
          FROM a17_mov GROUP BY cuenta
         ORDER BY cuenta IN ('Ventas | CXC', 'Proveedor | CXP'), cuenta;
    END IF;

    SELECT IFNULL(SUM(entrada), 0) AS TOTALENTRADAS FROM a17_mov;
    SELECT IFNULL(SUM(salida), 0) AS TOTALSALIDAS FROM a17_mov;
    SELECT IFNULL(SUM(entrada), 0) AS TOTALCXC FROM a17_mov WHERE cuenta = 'Ventas | CXC';
    SELECT IFNULL(SUM(salida), 0) AS TOTALCXP FROM a17_mov WHERE cuenta = 'Proveedor | CXP';
    SELECT IFNULL(SUM(entrada), 0) AS TOTALCUENTASENTRADAS FROM a17_mov WHERE cuenta <> 'Ventas | CXC';
    SELECT IFNULL(SUM(salida), 0) AS TOTALCUENTASSALIDAS FROM a17_mov WHERE cuenta <> 'Proveedor | CXP';
    SELECT COUNT(*) AS CANTIDADENTRADAS FROM a17_mov WHERE salida = 0;
    SELECT COUNT(*) AS CANTIDADSALIDAS FROM a17_mov WHERE salida <> 0;
    SELECT IFNULL(SUM(IF(cuenta <> 'Ventas | CXC', entrada, 0)), 0) - IFNULL(SUM(IF(cuenta <> 'Proveedor | CXP', salida, 0)), 0) AS BALANCE
      FROM a17_mov;
    DROP TEMPORARY TABLE IF EXISTS a17_mov;
END $$

-- Today's summaries of every user, one per report kind.
DROP PROCEDURE IF EXISTS SelectMovimientoCajasIni $$
CREATE PROCEDURE SelectMovimientoCajasIni(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCuentasEspecificosUsuarios(p_id_cliente_ws, '', '', '-', 'GENERAL');
END $$

DROP PROCEDURE IF EXISTS SelectMovimientoCuentasIni $$
CREATE PROCEDURE SelectMovimientoCuentasIni(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCuentasEspecificosUsuarios(p_id_cliente_ws, '', '', '-', 'DETALLE');
END $$

DROP PROCEDURE IF EXISTS SelectMovimientoEspecificosCuentasIni $$
CREATE PROCEDURE SelectMovimientoEspecificosCuentasIni(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCuentasEspecificosUsuarios(p_id_cliente_ws, '', '', '-', 'ESPECIFICO');
END $$

DROP PROCEDURE IF EXISTS SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni $$
CREATE PROCEDURE SelectMovimientoEspecificosCuentasRelacionVentaVendedorIni(IN p_id_cliente_ws INT)
BEGIN
    CALL SelectCuentasEspecificosUsuarios(p_id_cliente_ws, '', '', '-', 'VENTAVENDEDOR');
END $$

-- ---------------------------------------------------------------------------------------------
-- Service tax (the restaurant's 10% service charge, code ISW)
-- ---------------------------------------------------------------------------------------------

-- Table 0 the saved invoices of the period with a service charge, of a user (or, by seller, of a
-- seller) at a location; table 1 their sum (monto_total_linea), no row when there are none.
DROP PROCEDURE IF EXISTS a17_impuesto_servicio $$
CREATE PROCEDURE a17_impuesto_servicio(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_localizacion VARCHAR(100), IN p_por_vendedor TINYINT)
BEGIN
    DECLARE v_desde DATE DEFAULT a17_fecha(p_fecha_ini, CURDATE());
    DECLARE v_hasta DATE DEFAULT a17_fecha(p_fecha_fin, CURDATE());
    DROP TEMPORARY TABLE IF EXISTS a17_servicio;
    CREATE TEMPORARY TABLE a17_servicio AS
    SELECT f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`,
           DATE_FORMAT(f.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, f.cliente AS `Cliente`, f.usuario AS `Usuario`,
           IFNULL(v.usuario_venta, f.usuario) AS `Vendedor`, f.nom_localizacion AS `Localización`, f.id_moneda AS `Moneda`,
           ROUND(fn_monto_local(a07_total_factura(f.id_cliente_ws, f.id_facturaPV) - d.monto_total_linea, f.id_moneda, f.tipo_cambio), 2) AS `Consumo`,
           ROUND(fn_monto_local(d.monto_total_linea, f.id_moneda, f.tipo_cambio), 2) AS `Impuesto Servicio`,
           ROUND(fn_monto_local(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), f.id_moneda, f.tipo_cambio), 2) AS `Total Factura`
      FROM facturas_pv f
      JOIN detalle_facturas_pv d ON d.id_cliente_ws = f.id_cliente_ws AND d.id_facturaPV = f.id_facturaPV AND d.codigo_producto = 'ISW'
      LEFT JOIN ventas_vendedor v ON v.id_cliente_ws = f.id_cliente_ws AND v.id_facturaPV = f.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND f.fecha_emision >= v_desde AND f.fecha_emision < DATE_ADD(v_hasta, INTERVAL 1 DAY)
       AND (a17_todos(p_localizacion) OR f.nom_localizacion = p_localizacion)
       AND (a17_todos(p_usuario) OR IF(p_por_vendedor = 1, IFNULL(v.usuario_venta, f.usuario), f.usuario) = p_usuario)
     ORDER BY f.fecha_emision, f.id_facturaPV;
    IF p_por_vendedor = 1 THEN
        SELECT * FROM a17_servicio;
    ELSE
        SELECT `N° Factura`, `Consecutivo Hacienda`, `Fecha`, `Cliente`, `Usuario`, `Localización`, `Moneda`, `Consumo`,
               `Impuesto Servicio`, `Total Factura` FROM a17_servicio;
    END IF;
    SELECT SUM(`Impuesto Servicio`) AS monto_total_linea, COUNT(*) AS cantidad_facturas FROM a17_servicio HAVING COUNT(*) > 0;
    DROP TEMPORARY TABLE IF EXISTS a17_servicio;
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoImpServicio $$
CREATE PROCEDURE SelecthistoricoImpServicio(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_localizacion VARCHAR(100))
BEGIN
    CALL a17_impuesto_servicio(p_id_cliente_ws, p_fecha_ini, p_fecha_fin, p_usuario, p_localizacion, 0);
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoImpServicioRelacionVentaVendedor $$
CREATE PROCEDURE SelecthistoricoImpServicioRelacionVentaVendedor(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20),
    IN p_fecha_fin VARCHAR(20), IN p_usuario VARCHAR(50), IN p_localizacion VARCHAR(100))
BEGIN
    CALL a17_impuesto_servicio(p_id_cliente_ws, p_fecha_ini, p_fecha_fin, p_usuario, p_localizacion, 1);
END $$

-- ---------------------------------------------------------------------------------------------
-- Invoices by affiliate
-- ---------------------------------------------------------------------------------------------

-- The saved invoices made for an affiliate (all affiliates when no code comes), between two dates
-- when they come, whose customer, identification, number or affiliate contains the search.
-- "limite_credito" is the affiliate's limit and "saldo_credito" what all its invoices still owe
-- (afiliados and a04_saldo_afiliado of a04_usuarios_localizaciones.sql).
DROP PROCEDURE IF EXISTS SelectFacturasAfiliado $$
CREATE PROCEDURE SelectFacturasAfiliado(IN p_id_cliente_ws INT, IN p_codigo_afiliado VARCHAR(50), IN p_fecha_ini VARCHAR(20),
    IN p_fecha_fin VARCHAR(20), IN p_busqueda VARCHAR(200))
BEGIN
    SELECT f.id_facturaPV AS `Factura`, CONCAT(f.codigo_afiliado, ' - ', IFNULL(a.nombre, '')) AS `Afiliado`,
           DATE_FORMAT(f.fecha_emision, '%d/%m/%Y %H:%i') AS `Fecha`, f.cliente AS `Cliente`,
           f.identificacion_cliente AS `Identificación`, IFNULL(cv.condicion_venta, f.id_condicion_venta) AS `Condición`,
           f.plazo_credito AS `Plazo`, f.id_moneda AS `Moneda`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Monto Crédito`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Monto Pendiente`,
           ROUND(IFNULL(a.limite_credito, 0), 2) AS limite_credito,
           ROUND(a04_saldo_afiliado(f.id_cliente_ws, f.codigo_afiliado), 2) AS saldo_credito,
           f.sucursal, f.nro_terminal, f.nom_localizacion, f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN afiliados a ON a.id_cliente_ws = f.id_cliente_ws AND a.codigo = f.codigo_afiliado
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND IFNULL(f.codigo_afiliado, '') <> ''
       AND (IFNULL(p_codigo_afiliado, '') IN ('', '000') OR f.codigo_afiliado = p_codigo_afiliado)
       AND (IFNULL(p_fecha_ini, '') = '' OR f.fecha_emision >= a17_fecha(p_fecha_ini, '2000-01-01'))
       AND (IFNULL(p_fecha_fin, '') = '' OR f.fecha_emision < DATE_ADD(a17_fecha(p_fecha_fin, CURDATE()), INTERVAL 1 DAY))
       AND (IFNULL(p_busqueda, '') = '' OR f.cliente LIKE CONCAT('%', p_busqueda, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_busqueda, '%') OR CAST(f.id_facturaPV AS CHAR) = p_busqueda
            OR IFNULL(a.nombre, '') LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY f.codigo_afiliado, f.id_facturaPV DESC;
END $$

-- ---------------------------------------------------------------------------------------------
-- Preliminary prorrata
-- ---------------------------------------------------------------------------------------------

-- The period's sales net of discount (local currency): the saved invoices' lines (not the
-- restaurant's service charge, ISW), less the lines of the saved credit notes, plus those of the
-- saved debit notes. Taxed = not exempt (any VAT rate,
-- 0% included). Table 0: taxed, total, general prorrata % (taxed / total x 100). Table 1, one row
-- per VAT rate: taxed sales, the rate as text ('13.00'), its VAT, its share of the taxed sales %,
-- its proportional rate % (rate x share). Table 2: taxed sales, reduced prorrata % (sum of the
-- proportional rates).
DROP PROCEDURE IF EXISTS SelectProrrataPreeliminarFiltros $$
CREATE PROCEDURE SelectProrrataPreeliminarFiltros(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20))
BEGIN
    DECLARE v_desde DATE DEFAULT a17_fecha(p_fecha_ini, DATE_FORMAT(CURDATE(), '%Y-01-01'));
    DECLARE v_hasta DATETIME DEFAULT DATE_ADD(a17_fecha(p_fecha_fin, CURDATE()), INTERVAL 1 DAY);
    DECLARE v_gravadas DECIMAL(18,5);
    DECLARE v_totales DECIMAL(18,5);

    DROP TEMPORARY TABLE IF EXISTS a17_ventas_iva;
    CREATE TEMPORARY TABLE a17_ventas_iva (gravada TINYINT, tarifa DECIMAL(9,2), monto DECIMAL(18,5));
    INSERT INTO a17_ventas_iva
    SELECT d.exento <> '1', d.tarifa_impuesto, fn_monto_local(d.subtotal, f.id_moneda, f.tipo_cambio)
      FROM detalle_facturas_pv d
      JOIN facturas_pv f ON f.id_cliente_ws = d.id_cliente_ws AND f.id_facturaPV = d.id_facturaPV
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND f.fecha_emision >= v_desde AND f.fecha_emision < v_hasta
       AND d.codigo_producto <> 'ISW';
    INSERT INTO a17_ventas_iva
    SELECT d.exento <> '1', d.tarifa_impuesto, IF(n.tipo_nota = 'NC', -1, 1) * fn_monto_local(d.subtotal, n.id_moneda, n.tipo_cambio)
      FROM detalle_notas_clientes d
      JOIN notas_clientes n ON n.id_cliente_ws = d.id_cliente_ws AND n.tipo_nota = d.tipo_nota AND n.id_nota = d.id_nota
     WHERE n.id_cliente_ws = p_id_cliente_ws AND n.estado = 'GUARDADA' AND n.fecha_emision >= v_desde AND n.fecha_emision < v_hasta;

    SELECT IFNULL(SUM(IF(gravada = 1, monto, 0)), 0), IFNULL(SUM(monto), 0) INTO v_gravadas, v_totales FROM a17_ventas_iva;
    SELECT ROUND(v_gravadas, 5) AS total_ventas_gravadas, ROUND(v_totales, 5) AS total_ventas,
           ROUND(IF(v_totales = 0, 0, v_gravadas / v_totales * 100), 5) AS prorrata_general;

    DROP TEMPORARY TABLE IF EXISTS a17_tarifas;
    CREATE TEMPORARY TABLE a17_tarifas AS
    SELECT tarifa, SUM(monto) AS monto FROM a17_ventas_iva WHERE gravada = 1 GROUP BY tarifa;
    SELECT ROUND(monto, 5) AS venta_gravada, CAST(tarifa AS CHAR) AS tarifa, ROUND(monto * tarifa / 100, 5) AS monto_iva,
           ROUND(IF(v_gravadas = 0, 0, monto / v_gravadas * 100), 5) AS participacion,
           ROUND(IF(v_gravadas = 0, 0, tarifa * monto / v_gravadas), 5) AS proporcional
      FROM a17_tarifas ORDER BY tarifa;
    SELECT ROUND(v_gravadas, 5) AS total_ventas_gravadas,
           ROUND(IFNULL((SELECT SUM(IF(v_gravadas = 0, 0, tarifa * monto / v_gravadas)) FROM a17_tarifas), 0), 5) AS prorrata_reducida;
    DROP TEMPORARY TABLE IF EXISTS a17_tarifas;
    DROP TEMPORARY TABLE IF EXISTS a17_ventas_iva;
END $$

-- ---------------------------------------------------------------------------------------------
-- Event log
-- ---------------------------------------------------------------------------------------------

-- What was done in the company between two days, newest first: columns Fecha, Usuario, Evento,
-- Documento, Detalle, Localización. A user filter keeps that user's events; the text filter keeps
-- the events whose event, document or detail contains it.
DROP PROCEDURE IF EXISTS a17_bitacora $$
CREATE PROCEDURE a17_bitacora(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_usuario VARCHAR(50),
    IN p_filtro VARCHAR(200))
BEGIN
    DECLARE v_hasta DATETIME DEFAULT DATE_ADD(p_hasta, INTERVAL 1 DAY);
    DROP TEMPORARY TABLE IF EXISTS a17_eventos;
    CREATE TEMPORARY TABLE a17_eventos (fecha DATETIME, usuario VARCHAR(50), evento VARCHAR(100), documento VARCHAR(100),
                                        detalle VARCHAR(1000), localizacion VARCHAR(100));
    INSERT INTO a17_eventos
    SELECT a.fecha_inicio, a.usuario, 'Inicio de sesión', '', CONCAT(a.nombre_dispositivo, ' ', a.direccion_ip), a.nom_localizacion
      FROM accesos a WHERE a.id_cliente_ws = p_id_cliente_ws AND a.fecha_inicio >= p_desde AND a.fecha_inicio < v_hasta;
    INSERT INTO a17_eventos
    SELECT a.fecha_cierre, a.usuario, 'Cierre de sesión', '', CONCAT(a.nombre_dispositivo, ' ', a.direccion_ip), a.nom_localizacion
      FROM accesos a WHERE a.id_cliente_ws = p_id_cliente_ws AND a.fecha_cierre >= p_desde AND a.fecha_cierre < v_hasta;
    INSERT INTO a17_eventos
    SELECT c.fecha_apertura, c.usuario, 'Apertura de caja', CONCAT('Caja ', c.id_caja),
           CONCAT('Monto apertura ', FORMAT(c.monto_apertura, 2)), c.nom_localizacion
      FROM cajas_diarias c WHERE c.id_cliente_ws = p_id_cliente_ws AND c.fecha_apertura >= p_desde AND c.fecha_apertura < v_hasta;
    INSERT INTO a17_eventos
    SELECT c.fecha_cierre, c.usuario, 'Cierre de caja', CONCAT('Caja ', c.id_caja),
           CONCAT('Contabilizado ', FORMAT(IFNULL(c.monto_contabilizado, 0), 2), ', diferencia ', FORMAT(IFNULL(c.monto_diferencia, 0), 2)),
           c.nom_localizacion
      FROM cajas_diarias c WHERE c.id_cliente_ws = p_id_cliente_ws AND c.fecha_cierre >= p_desde AND c.fecha_cierre < v_hasta;
    INSERT INTO a17_eventos
    SELECT f.fecha_emision, f.usuario, 'Factura emitida', CONCAT('Factura ', f.id_facturaPV),
           CONCAT(IF(f.cliente = '', 'Cliente genérico', f.cliente), ', ', IF(f.id_condicion_venta = '02', 'crédito', 'contado'),
                  ', total ', FORMAT(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2), ' ', f.id_moneda), f.nom_localizacion
      FROM facturas_pv f WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND f.fecha_emision >= p_desde AND f.fecha_emision < v_hasta;
    INSERT INTO a17_eventos
    SELECT p.fecha, p.usuario, IF(p.id_pago_reversado IS NULL, 'Pago de factura', 'Reverso de pago de factura'),
           CONCAT('Factura ', p.id_facturaPV), CONCAT(p.nom_formaPago, ' ', FORMAT(p.monto, 2), ' ', p.id_moneda, ', pendiente ',
                                                       FORMAT(p.monto_pendiente, 2)), p.nom_localizacion
      FROM pagos_facturas_pv p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.monto <> 0 AND p.fecha >= p_desde AND p.fecha < v_hasta;
    INSERT INTO a17_eventos
    SELECT n.fecha_emision, n.usuario, IF(n.tipo_nota = 'NC', 'Nota de crédito', 'Nota de débito'),
           CONCAT(n.tipo_nota, ' ', n.id_nota, ' de factura ', n.id_facturaPV),
           CONCAT(n.clase, ', total ', FORMAT(a13_total_nota(n.id_cliente_ws, n.tipo_nota, n.id_nota), 2), ', ', n.observaciones),
           n.nom_localizacion
      FROM notas_clientes n WHERE n.id_cliente_ws = p_id_cliente_ws AND n.estado = 'GUARDADA' AND n.fecha_emision >= p_desde AND n.fecha_emision < v_hasta;
    INSERT INTO a17_eventos
    SELECT i.fecha, i.usuario, 'Ingreso de dinero', CONCAT('Ingreso ', i.id_gastos), CONCAT(i.motivo, ' ', FORMAT(i.monto, 2), ' ', i.id_moneda),
           i.nom_localizacion
      FROM ingresos_caja i WHERE i.id_cliente_ws = p_id_cliente_ws AND i.fecha >= p_desde AND i.fecha < v_hasta;
    INSERT INTO a17_eventos
    SELECT g.fecha, g.usuario, 'Gasto', CONCAT('Gasto ', g.id_gastos), CONCAT(g.motivo, ' ', FORMAT(g.monto, 2), ' ', g.id_moneda),
           g.nom_localizacion
      FROM gastos_caja g WHERE g.id_cliente_ws = p_id_cliente_ws AND g.fecha >= p_desde AND g.fecha < v_hasta;
    INSERT INTO a17_eventos
    SELECT g.fecha_reversa, g.usuario_reversa, 'Reverso de gasto', CONCAT('Gasto ', g.id_gastos), g.motivo, g.nom_localizacion
      FROM gastos_caja g WHERE g.id_cliente_ws = p_id_cliente_ws AND g.fecha_reversa >= p_desde AND g.fecha_reversa < v_hasta;
    INSERT INTO a17_eventos
    SELECT i.fecha_reversa, i.usuario_reversa, 'Reverso de ingreso', CONCAT('Ingreso ', i.id_gastos), i.motivo, i.nom_localizacion
      FROM ingresos_caja i WHERE i.id_cliente_ws = p_id_cliente_ws AND i.fecha_reversa >= p_desde AND i.fecha_reversa < v_hasta;
    INSERT INTO a17_eventos
    SELECT f.fecha_emision, f.usuario, 'Factura de compra', CONCAT('Compra ', f.id_facturaPV),
           CONCAT(f.cliente, ', total ', FORMAT(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2), ' ', f.id_moneda), f.nom_localizacion
      FROM facturas_compra f WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA' AND f.fecha_emision >= p_desde AND f.fecha_emision < v_hasta;
    INSERT INTO a17_eventos
    SELECT p.fecha, p.usuario, IF(p.id_pago_reversado IS NULL, 'Pago a proveedor', 'Reverso de pago a proveedor'),
           CONCAT('Compra ', p.id_facturaPV), CONCAT(p.nom_formaPago, ' ', FORMAT(p.monto, 2), ' ', p.id_moneda), p.nom_localizacion
      FROM pagos_facturas_compra p WHERE p.id_cliente_ws = p_id_cliente_ws AND p.monto <> 0 AND p.fecha >= p_desde AND p.fecha < v_hasta;
    INSERT INTO a17_eventos
    SELECT o.fecha_registro, o.usuario, IF(o.tipo_movimiento = 'E', 'Orden de entrada de inventario', 'Orden de salida de inventario'),
           CONCAT('Orden ', o.num_documento), o.observaciones, o.nom_localizacion_origen
      FROM ordenes_es o WHERE o.id_cliente_ws = p_id_cliente_ws AND o.fecha_registro >= p_desde AND o.fecha_registro < v_hasta;
    INSERT INTO a17_eventos
    SELECT h.fecha_envio, h.usuario, 'Documento enviado a Hacienda', CONCAT('Tipo ', h.id_tipo_documento, ' N° ', h.id_documentoPV),
           CONCAT(h.estado, ' ', h.clave), ''
      FROM hacienda_documentos h WHERE h.id_cliente_ws = p_id_cliente_ws AND h.fecha_envio >= p_desde AND h.fecha_envio < v_hasta;
    INSERT INTO a17_eventos
    SELECT r.fecha, r.usuario,
           CASE r.tipo_documento WHEN 'FACTURA' THEN 'Reverso de factura incompleta' WHEN 'COMPRA' THEN 'Reverso de compra incompleta'
                WHEN 'NC_CLIENTE' THEN 'Reverso de nota de crédito incompleta' WHEN 'ND_CLIENTE' THEN 'Reverso de nota de débito incompleta'
                WHEN 'NC_PROVEEDOR' THEN 'Reverso de nota de crédito de proveedor incompleta'
                ELSE 'Reverso de nota de débito de proveedor incompleta' END,
           IF(r.tipo_documento IN ('FACTURA', 'COMPRA'), CONCAT(IF(r.tipo_documento = 'FACTURA', 'Factura ', 'Compra '), r.id_documento),
              CONCAT(LEFT(r.tipo_documento, 2), ' ', r.id_documento, ' de factura ', r.id_facturaPV)),
           CONCAT('Hecha por ', r.usuario_documento, ', monto ', FORMAT(r.monto, 2)), r.nom_localizacion
      FROM documentos_reversados r WHERE r.id_cliente_ws = p_id_cliente_ws AND r.fecha >= p_desde AND r.fecha < v_hasta;

    SELECT DATE_FORMAT(fecha, '%d/%m/%Y %H:%i:%s') AS `Fecha`, usuario AS `Usuario`, evento AS `Evento`, documento AS `Documento`,
           detalle AS `Detalle`, localizacion AS `Localización`
      FROM a17_eventos
     WHERE (a17_todos(p_usuario) OR usuario = p_usuario)
       AND (IFNULL(p_filtro, '') = '' OR evento LIKE CONCAT('%', p_filtro, '%') OR documento LIKE CONCAT('%', p_filtro, '%')
            OR detalle LIKE CONCAT('%', p_filtro, '%'))
     ORDER BY a17_eventos.fecha DESC
     LIMIT 2000;
    DROP TEMPORARY TABLE IF EXISTS a17_eventos;
END $$

-- The last seven days of every user.
DROP PROCEDURE IF EXISTS SelectBitacoraEventosIni $$
CREATE PROCEDURE SelectBitacoraEventosIni(IN p_id_cliente_ws INT)
BEGIN
    CALL a17_bitacora(p_id_cliente_ws, DATE_SUB(CURDATE(), INTERVAL 7 DAY), CURDATE(), '-', '');
END $$

DROP PROCEDURE IF EXISTS SelectBitacoraEventos $$
CREATE PROCEDURE SelectBitacoraEventos(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_usuario VARCHAR(50), IN p_filtro VARCHAR(200))
BEGIN
    CALL a17_bitacora(p_id_cliente_ws, a17_fecha(p_fecha_ini, CURDATE()), a17_fecha(p_fecha_fin, CURDATE()), p_usuario, p_filtro);
END $$

DELIMITER ;
