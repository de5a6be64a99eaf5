-- Stand-in for the remote service FentabexToolsService, area A06 (cash register): opening and
-- closing a user's register, its expenses and incomes, the closing summary and ticket data, the
-- closings history and today's registers. Idempotent; loaded after 00_inicio.sql.
USE fentabexws;

-- One row per register opening. fecha_cierre is NULL while the register is open; the closing
-- values are written by ProcesoCierreCaja.
CREATE TABLE IF NOT EXISTS cajas_diarias (
    id_caja INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '',
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    usuario VARCHAR(50) NOT NULL,
    monto_apertura DECIMAL(18,5) NOT NULL DEFAULT 0,
    fecha_apertura DATETIME NOT NULL,
    fecha_cierre DATETIME NULL,
    monto_cierre DECIMAL(18,5) NULL,
    monto_contabilizado DECIMAL(18,5) NULL,
    monto_diferencia DECIMAL(18,5) NULL,
    total_ventas DECIMAL(18,5) NULL,
    total_gastos DECIMAL(18,5) NULL,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    KEY ix_cajas_usuario (id_cliente_ws, usuario, fecha_cierre)
);

-- Money taken out of (gastos) or put into (ingresos) a register. activo 1 = aplicado,
-- 0 = reversado. id_caja is the register that was open when it was recorded.
CREATE TABLE IF NOT EXISTS gastos_caja (
    id_gastos INT AUTO_INCREMENT PRIMARY KEY,
    id_cliente_ws INT NOT NULL,
    id_caja INT NOT NULL,
    sucursal VARCHAR(5) NOT NULL DEFAULT '',
    nro_terminal VARCHAR(10) NOT NULL DEFAULT '',
    nom_localizacion VARCHAR(100) NOT NULL DEFAULT '',
    motivo VARCHAR(500) NOT NULL,
    monto DECIMAL(18,5) NOT NULL,
    nom_formaPago VARCHAR(200) NOT NULL DEFAULT '',
    id_moneda VARCHAR(5) NOT NULL DEFAULT 'CRC',
    tipo_cambio DECIMAL(18,5) NOT NULL DEFAULT 1,
    observaciones VARCHAR(1000) NOT NULL DEFAULT '',
    activo TINYINT NOT NULL DEFAULT 1,
    usuario VARCHAR(50) NOT NULL,
    fecha DATETIME NOT NULL,
    usuario_reversa VARCHAR(50) NULL,
    fecha_reversa DATETIME NULL
);
CREATE TABLE IF NOT EXISTS ingresos_caja LIKE gastos_caja;
-- (ingresos_caja: id_gastos is its id_ingreso.)

DELIMITER $$

-- The register a user has open (NULL when none).
DROP FUNCTION IF EXISTS fn_caja_abierta $$
CREATE FUNCTION fn_caja_abierta(p_id_cliente_ws INT, p_usuario VARCHAR(50)) RETURNS INT
    READS SQL DATA
BEGIN
    RETURN (SELECT MAX(id_caja) FROM cajas_diarias
             WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario AND fecha_cierre IS NULL);
END $$

-- Amount in colones: an amount in another currency times the rate it was recorded with.
DROP FUNCTION IF EXISTS fn_monto_local $$
CREATE FUNCTION fn_monto_local(p_monto DECIMAL(18,5), p_id_moneda VARCHAR(5), p_tipo_cambio DECIMAL(18,5)) RETURNS DECIMAL(18,5)
    DETERMINISTIC
BEGIN
    RETURN IFNULL(p_monto, 0) * IF(IFNULL(p_id_moneda, 'CRC') = 'CRC' OR IFNULL(p_tipo_cambio, 0) = 0, 1, p_tipo_cambio);
END $$

-- A date typed in the history screens: dd/MM/yyyy (as they send it) or yyyy-MM-dd; NULL when empty.
DROP FUNCTION IF EXISTS fn_fecha_filtro $$
CREATE FUNCTION fn_fecha_filtro(p_texto VARCHAR(30)) RETURNS DATE
    DETERMINISTIC
BEGIN
    IF p_texto IS NULL OR TRIM(p_texto) = '' THEN
        RETURN NULL;
    END IF;
    IF p_texto LIKE '__/__/____%' THEN
        RETURN STR_TO_DATE(LEFT(p_texto, 10), '%d/%m/%Y');
    END IF;
    RETURN DATE(p_texto);
END $$

-- The movements of a register by account (Cuenta) and channel (Canal) into temporary table
-- tmp_movimientos_caja: its incomes and expenses, and the sales and collections its user made
-- while it was open.
DROP PROCEDURE IF EXISTS pr_movimientos_caja $$
CREATE PROCEDURE pr_movimientos_caja(IN p_id_caja INT)
BEGIN
    DECLARE v_id_cliente_ws INT;
    DECLARE v_usuario VARCHAR(50);
    DECLARE v_desde DATETIME;
    DECLARE v_hasta DATETIME;
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S02' BEGIN END;
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S22' BEGIN END;

    DROP TEMPORARY TABLE IF EXISTS tmp_movimientos_caja;
    CREATE TEMPORARY TABLE tmp_movimientos_caja (
        cuenta VARCHAR(200) NOT NULL,
        canal VARCHAR(100) NOT NULL,
        tipo VARCHAR(20) NOT NULL,
        entrada DECIMAL(18,5) NOT NULL DEFAULT 0,
        salida DECIMAL(18,5) NOT NULL DEFAULT 0
    );

    SELECT id_cliente_ws, usuario, fecha_apertura, IFNULL(fecha_cierre, NOW())
      INTO v_id_cliente_ws, v_usuario, v_desde, v_hasta
      FROM cajas_diarias WHERE id_caja = p_id_caja;

    INSERT INTO tmp_movimientos_caja (cuenta, canal, tipo, entrada)
    SELECT IF(nom_formaPago = '', 'Efectivo', nom_formaPago), 'Ingresos', 'INGRESO', fn_monto_local(monto, id_moneda, tipo_cambio)
      FROM ingresos_caja WHERE id_caja = p_id_caja AND activo = 1;

    INSERT INTO tmp_movimientos_caja (cuenta, canal, tipo, salida)
    SELECT IF(nom_formaPago = '', 'Efectivo', nom_formaPago), 'Gastos', 'GASTO', fn_monto_local(monto, id_moneda, tipo_cambio)
      FROM gastos_caja WHERE id_caja = p_id_caja AND activo = 1;

    CALL pr_movimientos_caja_ventas(v_id_cliente_ws, v_usuario, v_desde, v_hasta);
END $$

-- Sales part of pr_movimientos_caja, from the sales area's tables (a07_ventas.sql): the payments
-- the user took in the period by payment account (cash sales as "Ventas", instalments of credit
-- invoices as "Abonos CXC"; a reversal is a negative row), and the credit sales the user saved in
-- the period as "Ventas | CXC" (no money came in).
DROP PROCEDURE IF EXISTS pr_movimientos_caja_ventas $$
CREATE PROCEDURE pr_movimientos_caja_ventas(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_desde DATETIME, IN p_hasta DATETIME)
BEGIN
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S02' BEGIN END;
    DECLARE CONTINUE HANDLER FOR SQLSTATE '42S22' BEGIN END;
    DECLARE CONTINUE HANDLER FOR 1305 BEGIN END;

    INSERT INTO tmp_movimientos_caja (cuenta, canal, tipo, entrada)
    SELECT p.nom_formaPago,
           IF(f.id_condicion_venta = '02', 'Abonos CXC', 'Ventas'),
           IF(f.id_condicion_venta = '02', 'ABONO', 'VENTA'),
           fn_monto_local(p.monto, p.id_moneda, p.tipo_cambio)
      FROM pagos_facturas_pv p
      JOIN facturas_pv f ON f.id_cliente_ws = p.id_cliente_ws AND f.id_facturaPV = p.id_facturaPV
     WHERE p.id_cliente_ws = p_id_cliente_ws AND p.usuario = p_usuario AND p.monto <> 0
       AND p.fecha BETWEEN p_desde AND p_hasta;

    INSERT INTO tmp_movimientos_caja (cuenta, canal, tipo, entrada)
    SELECT 'Ventas | CXC', 'Ventas', 'CXC',
           fn_monto_local(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), f.id_moneda, f.tipo_cambio)
      FROM facturas_pv f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.usuario = p_usuario AND f.estado = 'GUARDADA'
       AND f.id_condicion_venta = '02' AND f.fecha_emision BETWEEN p_desde AND p_hasta;
END $$

-- Totals of a register: ventas (money from sales and collections; credit sales excluded),
-- ingresos and gastos, into the OUT parameters.
DROP PROCEDURE IF EXISTS pr_totales_caja $$
CREATE PROCEDURE pr_totales_caja(IN p_id_caja INT, OUT p_ventas DECIMAL(18,5), OUT p_ingresos DECIMAL(18,5), OUT p_gastos DECIMAL(18,5))
BEGIN
    CALL pr_movimientos_caja(p_id_caja);
    SELECT IFNULL(SUM(CASE WHEN tipo IN ('VENTA', 'ABONO') AND cuenta <> 'Ventas | CXC' THEN entrada ELSE 0 END), 0),
           IFNULL(SUM(CASE WHEN tipo = 'INGRESO' THEN entrada ELSE 0 END), 0),
           IFNULL(SUM(CASE WHEN tipo = 'GASTO' THEN salida ELSE 0 END), 0)
      INTO p_ventas, p_ingresos, p_gastos
      FROM tmp_movimientos_caja;
END $$

-- State of the user's register: CERRADA (none open), CIERRE DIARIO (opened on an earlier day and
-- the company closes daily; the default) or ABIERTA.
DROP PROCEDURE IF EXISTS ValidarCajaUsuario $$
CREATE PROCEDURE ValidarCajaUsuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_apertura DATETIME;
    DECLARE v_modo VARCHAR(100);

    SELECT fecha_apertura INTO v_apertura FROM cajas_diarias
     WHERE id_caja = fn_caja_abierta(p_id_cliente_ws, p_usuario);
    SELECT valor INTO v_modo FROM configuracion_cliente_ws
     WHERE id_cliente_ws = p_id_cliente_ws AND atributo = 'CierreCaja';

    SELECT CASE
               WHEN v_apertura IS NULL THEN 'CERRADA'
               WHEN DATE(v_apertura) < CURDATE() AND IFNULL(v_modo, 'CIERRE DIARIO') <> 'CIERRE MANUAL' THEN 'CIERRE DIARIO'
               ELSE 'ABIERTA'
           END AS respuestacaja;
END $$

-- Opens the user's register with the opening amount. Refused (0) when the user already has one
-- open or the amount is negative.
DROP PROCEDURE IF EXISTS ProcesoAperturaCaja $$
CREATE PROCEDURE ProcesoAperturaCaja(IN p_id_cliente_ws INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_monto_apertura DECIMAL(18,5), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    IF fn_caja_abierta(p_id_cliente_ws, p_usuario) IS NOT NULL OR IFNULL(p_monto_apertura, -1) < 0 THEN
        SELECT 0 AS resultado;
    ELSE
        INSERT INTO cajas_diarias (id_cliente_ws, sucursal, nro_terminal, nom_localizacion, usuario, monto_apertura, fecha_apertura)
        VALUES (p_id_cliente_ws, IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''), p_usuario,
                p_monto_apertura, NOW());
        SELECT 1 AS resultado;
    END IF;
END $$

-- The open register of the user with its totals so far (no row when none is open).
DROP PROCEDURE IF EXISTS SelectsaldosCajasDiariausuario $$
CREATE PROCEDURE SelectsaldosCajasDiariausuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id_caja INT;
    DECLARE v_ventas, v_ingresos, v_gastos DECIMAL(18,5) DEFAULT 0;

    SET v_id_caja = fn_caja_abierta(p_id_cliente_ws, p_usuario);
    IF v_id_caja IS NOT NULL THEN
        CALL pr_totales_caja(v_id_caja, v_ventas, v_ingresos, v_gastos);
    END IF;
    SELECT c.id_caja, DATE_FORMAT(c.fecha_apertura, '%Y-%m-%d %H:%i:%s') AS fecha_apertura, c.monto_apertura,
           v_ventas AS total_ventas, v_ingresos AS total_ingresos, v_gastos AS total_gastos
      FROM cajas_diarias c WHERE c.id_caja = v_id_caja;
END $$

-- Closes the user's open register (the one opened at fecha_ultima_apertura when given) with the
-- counted amount and the totals the closing screen computed. 0 when there is none to close.
DROP PROCEDURE IF EXISTS ProcesoCierreCaja $$
CREATE PROCEDURE ProcesoCierreCaja(IN p_id_cliente_ws INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_monto_cierre DECIMAL(18,5), IN p_monto_contabilizado DECIMAL(18,5),
    IN p_monto_diferencia DECIMAL(18,5), IN p_total_ventas DECIMAL(18,5), IN p_total_gastos DECIMAL(18,5),
    IN p_apertura DECIMAL(18,5), IN p_fecha_ultima_apertura VARCHAR(30), IN p_observaciones VARCHAR(1000),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    UPDATE cajas_diarias
       SET fecha_cierre = NOW(), monto_cierre = p_monto_cierre, monto_contabilizado = p_monto_contabilizado,
           monto_diferencia = p_monto_diferencia, total_ventas = p_total_ventas, total_gastos = p_total_gastos,
           observaciones = IFNULL(p_observaciones, '')
     WHERE id_caja = fn_caja_abierta(p_id_cliente_ws, p_usuario)
       AND (IFNULL(p_fecha_ultima_apertura, '') = ''
            OR DATE_FORMAT(fecha_apertura, '%Y-%m-%d %H:%i:%s') = p_fecha_ultima_apertura);
    SELECT ROW_COUNT() > 0 AS resultado;
END $$

-- Expenses / incomes of the user's open register.
DROP PROCEDURE IF EXISTS SelectGastosCajaUsuario $$
CREATE PROCEDURE SelectGastosCajaUsuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    SELECT g.id_gastos AS Nro, g.motivo AS Motivo, g.monto AS Monto, g.nom_formaPago AS `Forma de pago`,
           g.id_moneda AS Moneda, g.tipo_cambio AS `Tipo cambio`, fn_monto_local(g.monto, g.id_moneda, g.tipo_cambio) AS `Monto local`,
           IF(g.activo = 1, 'Aplicado', 'Reversado') AS Estado, g.fecha AS Fecha
      FROM gastos_caja g
     WHERE g.id_caja = IFNULL(fn_caja_abierta(p_id_cliente_ws, p_usuario), 0)
     ORDER BY g.id_gastos;
END $$

DROP PROCEDURE IF EXISTS SelectIngresosCajaUsuario $$
CREATE PROCEDURE SelectIngresosCajaUsuario(IN p_id_cliente_ws INT, IN p_usuario VARCHAR(50))
BEGIN
    SELECT i.id_gastos AS Nro, i.motivo AS Motivo, i.monto AS Monto, i.nom_formaPago AS `Forma de pago`,
           i.id_moneda AS Moneda, i.tipo_cambio AS `Tipo cambio`, fn_monto_local(i.monto, i.id_moneda, i.tipo_cambio) AS `Monto local`,
           IF(i.activo = 1, 'Aplicado', 'Reversado') AS Estado, i.fecha AS Fecha
      FROM ingresos_caja i
     WHERE i.id_caja = IFNULL(fn_caja_abierta(p_id_cliente_ws, p_usuario), 0)
     ORDER BY i.id_gastos;
END $$

-- Data of a closing ticket: the company (table 0), the register's branch and user (table 1) and
-- its movements by account and channel (table 2). The register is the user's one opened at
-- Fecha_ini ('yyyy-MM-dd HH:mm:ss'; a day alone picks that day's last one).
DROP PROCEDURE IF EXISTS ProcesoImprimirTicketCierreGeneral $$
CREATE PROCEDURE ProcesoImprimirTicketCierreGeneral(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(30), IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id_caja INT;

    SELECT MAX(id_caja) INTO v_id_caja FROM cajas_diarias
     WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario
       AND DATE_FORMAT(fecha_apertura, '%Y-%m-%d %H:%i:%s') = p_fecha_ini;
    IF v_id_caja IS NULL THEN
        SELECT MAX(id_caja) INTO v_id_caja FROM cajas_diarias
         WHERE id_cliente_ws = p_id_cliente_ws AND usuario = p_usuario AND DATE(fecha_apertura) = fn_fecha_filtro(p_fecha_ini);
    END IF;

    SELECT c.nombre AS nombre_comercial_cliente, c.identificacion,
           IFNULL(ca.nombre_canton, '') AS nombre_canton, IFNULL(di.nombre_distrito, '') AS nombre_distrito,
           IFNULL(d.sennas, '') AS sennas
      FROM clientes_ws c
      LEFT JOIN clientes_direcciones d
             ON d.id_cliente_ws = c.id_cliente_ws AND d.es_cliente_fentabex = 'S' AND d.identificacion_cliente = c.identificacion
            AND d.ind_principal = (SELECT MAX(d2.ind_principal) FROM clientes_direcciones d2
                                    WHERE d2.id_cliente_ws = c.id_cliente_ws AND d2.es_cliente_fentabex = 'S'
                                      AND d2.identificacion_cliente = c.identificacion)
      LEFT JOIN cantones ca ON ca.id_provincia = d.id_provincia AND ca.id_canton = d.id_canton
      LEFT JOIN distritos di ON di.id_provincia = d.id_provincia AND di.id_canton = d.id_canton AND di.id_distrito = d.id_distrito
     WHERE c.id_cliente_ws = p_id_cliente_ws
     LIMIT 1;

    SELECT '' AS DireccionSucursal, k.nom_localizacion, k.sucursal, k.nro_terminal, k.usuario AS cedula,
           IFNULL(u.nombre, '') AS nombre_usuario
      FROM cajas_diarias k
      LEFT JOIN usuarios u ON u.id_cliente_ws = k.id_cliente_ws AND u.usuario = k.usuario
     WHERE k.id_caja = v_id_caja;

    IF v_id_caja IS NULL THEN
        DROP TEMPORARY TABLE IF EXISTS tmp_movimientos_caja;
        CREATE TEMPORARY TABLE tmp_movimientos_caja (cuenta VARCHAR(200), canal VARCHAR(100), tipo VARCHAR(20),
                                                     entrada DECIMAL(18,5), salida DECIMAL(18,5));
    ELSE
        CALL pr_movimientos_caja(v_id_caja);
    END IF;
    SELECT cuenta AS Cuenta, canal AS Canal, COUNT(*) AS `Cant transacciones`,
           ROUND(SUM(entrada), 2) AS Entrada, ROUND(SUM(salida), 2) AS Salida
      FROM tmp_movimientos_caja
     GROUP BY cuenta, canal
     ORDER BY cuenta, canal;
END $$

-- Records an expense (id_gastos 0) in the user's open register, or reverses a recorded one
-- (Activo '1' = the "Reversar" box). Refused (0): no open register, amount not positive,
-- unknown or already reversed expense, or its register already closed.
DROP PROCEDURE IF EXISTS ProcesoGastos $$
CREATE PROCEDURE ProcesoGastos(IN p_id_cliente_ws INT, IN p_id_gastos INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_motivo VARCHAR(500), IN p_monto_gasto DECIMAL(18,5), IN p_nom_formaPago VARCHAR(200),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_activo VARCHAR(5),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id_caja INT;

    IF IFNULL(p_id_gastos, 0) = 0 THEN
        SET v_id_caja = fn_caja_abierta(p_id_cliente_ws, p_usuario);
        IF v_id_caja IS NULL OR IFNULL(p_monto_gasto, 0) <= 0 OR TRIM(IFNULL(p_motivo, '')) = '' THEN
            SELECT 0 AS resultado;
        ELSE
            INSERT INTO gastos_caja (id_cliente_ws, id_caja, sucursal, nro_terminal, nom_localizacion, motivo, monto, nom_formaPago,
                                     id_moneda, tipo_cambio, observaciones, activo, usuario, fecha)
            VALUES (p_id_cliente_ws, v_id_caja, IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''),
                    p_motivo, p_monto_gasto, IFNULL(p_nom_formaPago, ''), IFNULL(p_id_moneda, 'CRC'), IFNULL(p_tipo_cambio, 1),
                    IFNULL(p_observaciones, ''), 1, p_usuario, NOW());
            SELECT 1 AS resultado;
        END IF;
    ELSEIF p_activo = '1' THEN
        UPDATE gastos_caja g JOIN cajas_diarias c ON c.id_caja = g.id_caja
           SET g.activo = 0, g.usuario_reversa = p_usuario, g.fecha_reversa = NOW()
         WHERE g.id_gastos = p_id_gastos AND g.id_cliente_ws = p_id_cliente_ws AND g.activo = 1 AND c.fecha_cierre IS NULL;
        SELECT ROW_COUNT() > 0 AS resultado;
    ELSE
        -- Nothing to change on a recorded expense unless it is reversed.
        SELECT EXISTS(SELECT 1 FROM gastos_caja WHERE id_gastos = p_id_gastos AND id_cliente_ws = p_id_cliente_ws) AS resultado;
    END IF;
END $$

DROP PROCEDURE IF EXISTS ProcesoIngresosEntradas $$
CREATE PROCEDURE ProcesoIngresosEntradas(IN p_id_cliente_ws INT, IN p_id_ingreso INT, IN p_sucursal VARCHAR(5), IN p_nro_terminal VARCHAR(10),
    IN p_nom_localizacion VARCHAR(100), IN p_motivo VARCHAR(500), IN p_monto_ingreso DECIMAL(18,5), IN p_nom_formaPago VARCHAR(200),
    IN p_id_moneda VARCHAR(5), IN p_tipo_cambio DECIMAL(18,5), IN p_observaciones VARCHAR(1000), IN p_activo VARCHAR(5),
    IN p_usuario VARCHAR(50), IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_id_caja INT;

    IF IFNULL(p_id_ingreso, 0) = 0 THEN
        SET v_id_caja = fn_caja_abierta(p_id_cliente_ws, p_usuario);
        IF v_id_caja IS NULL OR IFNULL(p_monto_ingreso, 0) <= 0 OR TRIM(IFNULL(p_motivo, '')) = '' THEN
            SELECT 0 AS resultado;
        ELSE
            INSERT INTO ingresos_caja (id_cliente_ws, id_caja, sucursal, nro_terminal, nom_localizacion, motivo, monto, nom_formaPago,
                                       id_moneda, tipo_cambio, observaciones, activo, usuario, fecha)
            VALUES (p_id_cliente_ws, v_id_caja, IFNULL(p_sucursal, ''), IFNULL(p_nro_terminal, ''), IFNULL(p_nom_localizacion, ''),
                    p_motivo, p_monto_ingreso, IFNULL(p_nom_formaPago, ''), IFNULL(p_id_moneda, 'CRC'), IFNULL(p_tipo_cambio, 1),
                    IFNULL(p_observaciones, ''), 1, p_usuario, NOW());
            SELECT 1 AS resultado;
        END IF;
    ELSEIF p_activo = '1' THEN
        UPDATE ingresos_caja i JOIN cajas_diarias c ON c.id_caja = i.id_caja
           SET i.activo = 0, i.usuario_reversa = p_usuario, i.fecha_reversa = NOW()
         WHERE i.id_gastos = p_id_ingreso AND i.id_cliente_ws = p_id_cliente_ws AND i.activo = 1 AND c.fecha_cierre IS NULL;
        SELECT ROW_COUNT() > 0 AS resultado;
    ELSE
        SELECT EXISTS(SELECT 1 FROM ingresos_caja WHERE id_gastos = p_id_ingreso AND id_cliente_ws = p_id_cliente_ws) AS resultado;
    END IF;
END $$

-- Expense / income history. The screens read the columns by position: 0 estado (Aplicado /
-- Reversado), 1 id, 5 motivo, 6 monto, 7 forma de pago, 8 moneda, 10 observaciones, 12 fecha as
-- yyyy-MM-dd. Dates as dd/MM/yyyy or empty; Moneda '-' = all; the text searches motivo,
-- observaciones, forma de pago and user. CondicionVenta (a sale condition) does not apply to
-- cash movements and filters nothing.
DROP PROCEDURE IF EXISTS SelecthistoricoGastos $$
CREATE PROCEDURE SelecthistoricoGastos(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(30), IN p_fecha_fin VARCHAR(30),
    IN p_condicion_venta VARCHAR(10), IN p_moneda VARCHAR(10), IN p_filtro VARCHAR(300))
BEGIN
    SELECT IF(g.activo = 1, 'Aplicado', 'Reversado') AS Estado, g.id_gastos AS Nro, g.sucursal AS Sucursal,
           g.nro_terminal AS Terminal, g.nom_localizacion AS `Localización`, g.motivo AS Motivo, g.monto AS Monto,
           g.nom_formaPago AS `Forma de pago`, g.id_moneda AS Moneda, g.tipo_cambio AS `Tipo cambio`,
           g.observaciones AS Observaciones, g.usuario AS Usuario, DATE_FORMAT(g.fecha, '%Y-%m-%d') AS Fecha,
           DATE_FORMAT(g.fecha, '%H:%i:%s') AS Hora
      FROM gastos_caja g
     WHERE g.id_cliente_ws = p_id_cliente_ws
       AND (fn_fecha_filtro(p_fecha_ini) IS NULL OR DATE(g.fecha) >= fn_fecha_filtro(p_fecha_ini))
       AND (fn_fecha_filtro(p_fecha_fin) IS NULL OR DATE(g.fecha) <= fn_fecha_filtro(p_fecha_fin))
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR g.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR CONCAT_WS(' ', g.motivo, g.observaciones, g.nom_formaPago, g.usuario) LIKE CONCAT('%', p_filtro, '%'))
     ORDER BY g.fecha DESC, g.id_gastos DESC;
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoIngresosEntradas $$
CREATE PROCEDURE SelecthistoricoIngresosEntradas(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(30), IN p_fecha_fin VARCHAR(30),
    IN p_condicion_venta VARCHAR(10), IN p_moneda VARCHAR(10), IN p_filtro VARCHAR(300))
BEGIN
    SELECT IF(i.activo = 1, 'Aplicado', 'Reversado') AS Estado, i.id_gastos AS Nro, i.sucursal AS Sucursal,
           i.nro_terminal AS Terminal, i.nom_localizacion AS `Localización`, i.motivo AS Motivo, i.monto AS Monto,
           i.nom_formaPago AS `Forma de pago`, i.id_moneda AS Moneda, i.tipo_cambio AS `Tipo cambio`,
           i.observaciones AS Observaciones, i.usuario AS Usuario, DATE_FORMAT(i.fecha, '%Y-%m-%d') AS Fecha,
           DATE_FORMAT(i.fecha, '%H:%i:%s') AS Hora
      FROM ingresos_caja i
     WHERE i.id_cliente_ws = p_id_cliente_ws
       AND (fn_fecha_filtro(p_fecha_ini) IS NULL OR DATE(i.fecha) >= fn_fecha_filtro(p_fecha_ini))
       AND (fn_fecha_filtro(p_fecha_fin) IS NULL OR DATE(i.fecha) <= fn_fecha_filtro(p_fecha_fin))
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR i.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR CONCAT_WS(' ', i.motivo, i.observaciones, i.nom_formaPago, i.usuario) LIKE CONCAT('%', p_filtro, '%'))
     ORDER BY i.fecha DESC, i.id_gastos DESC;
END $$

-- Closings history. frmHistCierresCaja reads by position: 8 monto físico (counted), 9 saldo
-- (contabilizado), 10 diferencia; and hands 0, 2..11 and 13 to frmCierreCajaUsuarioVer.
DROP PROCEDURE IF EXISTS SelecthistoricocierresCajas $$
CREATE PROCEDURE SelecthistoricocierresCajas(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(30), IN p_fecha_fin VARCHAR(30), IN p_filtro VARCHAR(300))
BEGIN
    SELECT c.id_caja AS `Nro cierre`, c.fecha_cierre AS `Fecha cierre`, c.sucursal AS Sucursal, c.nro_terminal AS Terminal,
           c.nom_localizacion AS `Localización`, c.usuario AS Usuario, c.fecha_apertura AS `Fecha apertura`,
           c.monto_apertura AS Apertura, c.monto_cierre AS `Monto cierre`, c.monto_contabilizado AS `Saldo caja`,
           c.monto_diferencia AS Diferencia, c.total_ventas AS `Total entradas`, c.total_gastos AS `Total salidas`,
           c.observaciones AS Observaciones
      FROM cajas_diarias c
     WHERE c.id_cliente_ws = p_id_cliente_ws AND c.fecha_cierre IS NOT NULL
       AND (fn_fecha_filtro(p_fecha_ini) IS NULL OR DATE(c.fecha_cierre) >= fn_fecha_filtro(p_fecha_ini))
       AND (fn_fecha_filtro(p_fecha_fin) IS NULL OR DATE(c.fecha_cierre) <= fn_fecha_filtro(p_fecha_fin))
       AND (IFNULL(p_filtro, '') = '' OR CONCAT_WS(' ', c.id_caja, c.usuario, c.nom_localizacion, c.observaciones) LIKE CONCAT('%', p_filtro, '%'))
     ORDER BY c.fecha_cierre DESC, c.id_caja DESC;
END $$

-- Today's registers of the company by user: the ones opened today and any still open, with their
-- totals (so far, for an open one).
DROP PROCEDURE IF EXISTS Selectcajasdeldia $$
CREATE PROCEDURE Selectcajasdeldia(IN p_id_cliente_ws INT, IN p_zona_horaria VARCHAR(100))
BEGIN
    DECLARE v_fin INT DEFAULT 0;
    DECLARE v_id_caja INT;
    DECLARE v_ventas, v_ingresos, v_gastos DECIMAL(18,5);
    DECLARE cur CURSOR FOR SELECT id_caja FROM cajas_diarias
                            WHERE id_cliente_ws = p_id_cliente_ws AND (DATE(fecha_apertura) = CURDATE() OR fecha_cierre IS NULL);
    DECLARE CONTINUE HANDLER FOR NOT FOUND SET v_fin = 1;

    DROP TEMPORARY TABLE IF EXISTS tmp_cajas_dia;
    CREATE TEMPORARY TABLE tmp_cajas_dia (id_caja INT PRIMARY KEY, ventas DECIMAL(18,5), ingresos DECIMAL(18,5), gastos DECIMAL(18,5));
    OPEN cur;
    lectura: LOOP
        FETCH cur INTO v_id_caja;
        IF v_fin = 1 THEN LEAVE lectura; END IF;
        CALL pr_totales_caja(v_id_caja, v_ventas, v_ingresos, v_gastos);
        INSERT INTO tmp_cajas_dia VALUES (v_id_caja, v_ventas, v_ingresos, v_gastos);
    END LOOP;
    CLOSE cur;

    SELECT c.usuario AS Usuario, IFNULL(u.nombre, '') AS Nombre, c.nom_localizacion AS `Localización`,
           c.sucursal AS Sucursal, c.nro_terminal AS Terminal, IF(c.fecha_cierre IS NULL, 'ABIERTA', 'CERRADA') AS Estado,
           c.fecha_apertura AS `Fecha apertura`, c.monto_apertura AS Apertura,
           t.ventas AS Ventas, t.ingresos AS Ingresos, t.gastos AS Gastos,
           c.monto_apertura + t.ventas + t.ingresos - t.gastos AS `Saldo caja`,
           c.fecha_cierre AS `Fecha cierre`, c.monto_cierre AS `Monto cierre`, c.monto_diferencia AS Diferencia
      FROM cajas_diarias c
      JOIN tmp_cajas_dia t ON t.id_caja = c.id_caja
      LEFT JOIN usuarios u ON u.id_cliente_ws = c.id_cliente_ws AND u.usuario = c.usuario
     ORDER BY c.usuario, c.fecha_apertura;
    DROP TEMPORARY TABLE IF EXISTS tmp_cajas_dia;
END $$

DELIMITER ;
