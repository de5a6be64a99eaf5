-- Stand-in for the remote service FentabexToolsService, area A12 (credit accounts): the customers'
-- invoices with something still to pay and the suppliers' purchases with something still to pay,
-- the overdue ones of each, and the history of the payments (abonos) made on credit invoices and
-- credit purchases. Everything is read from the sales invoices of a07_ventas.sql (facturas_pv,
-- pagos_facturas_pv, a07_* amounts) and the purchases of a11_compras.sql (facturas_compra,
-- pagos_facturas_compra, a11_* amounts); the payments themselves are taken by the invoice's and the
-- purchase's view screens (ProcesoPagoFacturaCliente / ProcesoPagoFacturaProveedores), which refuse
-- more than what is pending. A sale or a purchase is due its term after it was emitted (a01_vence_plazo:
-- the terms SelectPlazoCredito offers, in days or months). Dates come as dd/MM/yyyy, both days
-- included; a currency or payment form '-' (or empty) means any. Idempotent.
USE fentabexws;

DELIMITER $$

-- ---------------------------------------------------------------------------------------------
-- Helpers
-- ---------------------------------------------------------------------------------------------

-- A date typed in the filters (dd/MM/yyyy) or the default given.
DROP FUNCTION IF EXISTS a12_fecha $$
CREATE FUNCTION a12_fecha(p_texto VARCHAR(20), p_defecto DATE) RETURNS DATE
    DETERMINISTIC
BEGIN
    RETURN IFNULL(STR_TO_DATE(NULLIF(TRIM(p_texto), ''), '%d/%m/%Y'), p_defecto);
END $$

-- ---------------------------------------------------------------------------------------------
-- Customers
-- ---------------------------------------------------------------------------------------------

-- Every saved invoice with something still to pay, whatever its date: the same columns as the
-- filtered list (SelectfacturascreditoFiltro, a07): 0 number, 2 branch, 3 terminal, 4 location,
-- 13 total, 14 paid, 15 pending.
DROP PROCEDURE IF EXISTS SelectfacturascreditoIni $$
CREATE PROCEDURE SelectfacturascreditoIni(IN p_id_cliente_ws INT)
BEGIN
    DECLARE v_desde VARCHAR(20);
    SELECT DATE_FORMAT(IFNULL(MIN(fecha_emision), CURDATE()), '%d/%m/%Y') INTO v_desde
      FROM facturas_pv WHERE id_cliente_ws = p_id_cliente_ws AND estado = 'GUARDADA';
    CALL SelectfacturascreditoFiltro(p_id_cliente_ws, v_desde, DATE_FORMAT(CURDATE(), '%d/%m/%Y'), '-', '');
END $$

-- The customers' invoices past their due day with something still to pay, emitted between two
-- dates, of a currency, whose customer, identification, location or number contains the filter.
-- Columns read by position: 1 number, 3 branch, 4 terminal, 5 location, 14 total, 15 paid,
-- 16 pending.
DROP PROCEDURE IF EXISTS a12_vencidas_clientes $$
CREATE PROCEDURE a12_vencidas_clientes(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_moneda VARCHAR(5),
    IN p_filtro VARCHAR(100))
BEGIN
    SELECT DATEDIFF(CURDATE(), a01_vence_plazo(f.fecha_emision, f.plazo_credito)) AS `Días de Atraso`,
           f.id_facturaPV AS `N° Factura`, f.consecutivoMH AS `Consecutivo Hacienda`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `Terminal`, f.nom_localizacion AS `Localización`, f.fecha_emision AS `Fecha`,
           f.cliente AS `Cliente`, f.identificacion_cliente AS `Identificación`,
           IFNULL(cv.condicion_venta, f.id_condicion_venta) AS `Condición Venta`, f.plazo_credito AS `Plazo`,
           a01_vence_plazo(f.fecha_emision, f.plazo_credito) AS `Vence`, f.id_moneda AS `Moneda`, f.tipo_cambio AS `Tipo Cambio`,
           ROUND(a07_total_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           ROUND(a07_pagado_factura(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Abonado`,
           a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) AS `Total Pendiente`,
           f.usuario AS `Usuario`
      FROM facturas_pv f
      LEFT JOIN condiciones_venta cv ON cv.id_condicion_venta = f.id_condicion_venta
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND a01_vence_plazo(f.fecha_emision, f.plazo_credito) < CURDATE()
       AND f.fecha_emision >= p_desde AND f.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%') OR f.nom_localizacion LIKE CONCAT('%', p_filtro, '%')
            OR CAST(f.id_facturaPV AS CHAR) = p_filtro)
       AND a07_pendiente_factura(f.id_cliente_ws, f.id_facturaPV) > 0
     ORDER BY `Días de Atraso` DESC, f.id_facturaPV;
END $$

DROP PROCEDURE IF EXISTS SelectfacturascreditoVencidasIni $$
CREATE PROCEDURE SelectfacturascreditoVencidasIni(IN p_id_cliente_ws INT)
BEGIN
    CALL a12_vencidas_clientes(p_id_cliente_ws, '2000-01-01', CURDATE(), '-', '');
END $$

DROP PROCEDURE IF EXISTS SelectfacturascreditoVencidasFiltro $$
CREATE PROCEDURE SelectfacturascreditoVencidasFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    CALL a12_vencidas_clientes(p_id_cliente_ws, a12_fecha(p_fecha_ini, '2000-01-01'), a12_fecha(p_fecha_fin, CURDATE()),
                               p_moneda, p_filtro);
END $$

-- The payments (abonos) taken on the customers' credit invoices (sale condition 02), between two
-- dates, by a payment form, of a currency, whose customer, identification or invoice number
-- contains the filter. A reversal shows as its own row of the negative amount. Columns 0 number,
-- 2 branch, 3 terminal, 4 location are read by position.
DROP PROCEDURE IF EXISTS a12_abonos_clientes $$
CREATE PROCEDURE a12_abonos_clientes(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_forma VARCHAR(100),
    IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, p.id_pago AS `N° Abono`, f.sucursal AS `Sucursal`, f.nro_terminal AS `Terminal`,
           f.nom_localizacion AS `Localización`, p.fecha AS `Fecha`, f.cliente AS `Cliente`,
           f.identificacion_cliente AS `Identificación`, p.nom_formaPago AS `Forma de Pago`, p.id_moneda AS `Moneda`,
           p.tipo_cambio AS `Tipo Cambio`, ROUND(p.monto, 2) AS `Monto Abono`, ROUND(p.monto_pendiente, 2) AS `Saldo`,
           IF(p.id_pago_reversado IS NOT NULL, 'REVERSO', IF(p.reversado = 1, 'REVERSADO', 'APLICADO')) AS `Estado`,
           p.usuario AS `Usuario`, p.observaciones AS `Observaciones`
      FROM pagos_facturas_pv p
      JOIN facturas_pv f ON f.id_cliente_ws = p.id_cliente_ws AND f.id_facturaPV = p.id_facturaPV
     WHERE p.id_cliente_ws = p_id_cliente_ws AND f.id_condicion_venta = '02' AND p.monto <> 0
       AND p.fecha >= p_desde AND p.fecha < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_forma, '-') IN ('-', '') OR p.nom_formaPago = p_forma)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR p.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%') OR CAST(f.id_facturaPV AS CHAR) = p_filtro)
     ORDER BY p.fecha DESC, p.id_pago DESC;
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoAbonosFactClientes $$
CREATE PROCEDURE SelecthistoricoAbonosFactClientes(IN p_id_cliente_ws INT)
BEGIN
    CALL a12_abonos_clientes(p_id_cliente_ws, '2000-01-01', CURDATE(), '-', '-', '');
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoAbonosFactClientesFiltro $$
CREATE PROCEDURE SelecthistoricoAbonosFactClientesFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_forma VARCHAR(100), IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    CALL a12_abonos_clientes(p_id_cliente_ws, a12_fecha(p_fecha_ini, '2000-01-01'), a12_fecha(p_fecha_fin, CURDATE()),
                             p_forma, p_moneda, p_filtro);
END $$

-- ---------------------------------------------------------------------------------------------
-- Suppliers
-- ---------------------------------------------------------------------------------------------

-- The saved purchases with something still to pay, emitted between two dates, of a currency, whose
-- supplier, identification, location or number contains the filter. Columns read by position:
-- 0 number, 2 branch, 3 terminal, 4 location, 12 total, 13 paid, 14 pending.
DROP PROCEDURE IF EXISTS a12_compras_credito $$
CREATE PROCEDURE a12_compras_credito(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_moneda VARCHAR(5),
    IN p_filtro VARCHAR(100))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, f.clave_factura_proveedor AS `Clave Factura Proveedor`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `Terminal`, f.nom_localizacion AS `Localización`, f.fecha_emision AS `Fecha`,
           f.cliente AS `Proveedor`, f.identificacion_cliente AS `Identificación`,
           IF(f.id_condicion_venta = '02', 'Crédito', 'Contado') AS `Condición`, f.plazo_credito AS `Plazo`,
           a01_vence_plazo(f.fecha_emision, f.plazo_credito) AS `Vence`, f.id_moneda AS `Moneda`,
           ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           ROUND(a11_pagado_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Abonado`,
           ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Pendiente`,
           f.usuario AS `Usuario`
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND f.fecha_emision >= p_desde AND f.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%') OR f.nom_localizacion LIKE CONCAT('%', p_filtro, '%')
            OR CAST(f.id_facturaPV AS CHAR) = p_filtro)
       AND a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) > 0
     ORDER BY f.id_facturaPV DESC;
END $$

DROP PROCEDURE IF EXISTS SelectfacturascreditoIniProvee $$
CREATE PROCEDURE SelectfacturascreditoIniProvee(IN p_id_cliente_ws INT)
BEGIN
    CALL a12_compras_credito(p_id_cliente_ws, '2000-01-01', CURDATE(), '-', '');
END $$

DROP PROCEDURE IF EXISTS SelectfacturasCompracreditoFiltro $$
CREATE PROCEDURE SelectfacturasCompracreditoFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    CALL a12_compras_credito(p_id_cliente_ws, a12_fecha(p_fecha_ini, '2000-01-01'), a12_fecha(p_fecha_fin, CURDATE()),
                             p_moneda, p_filtro);
END $$

-- The purchases past their due day with something still to pay (columns as the customers'
-- overdue list: 1 number, 3 branch, 4 terminal, 5 location, 14 total, 15 paid, 16 pending).
DROP PROCEDURE IF EXISTS a12_vencidas_proveedores $$
CREATE PROCEDURE a12_vencidas_proveedores(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_moneda VARCHAR(5),
    IN p_filtro VARCHAR(100))
BEGIN
    SELECT DATEDIFF(CURDATE(), a01_vence_plazo(f.fecha_emision, f.plazo_credito)) AS `Días de Atraso`,
           f.id_facturaPV AS `N° Factura`, f.clave_factura_proveedor AS `Clave Factura Proveedor`, f.sucursal AS `Sucursal`,
           f.nro_terminal AS `Terminal`, f.nom_localizacion AS `Localización`, f.fecha_emision AS `Fecha`,
           f.cliente AS `Proveedor`, f.identificacion_cliente AS `Identificación`,
           IF(f.id_condicion_venta = '02', 'Crédito', 'Contado') AS `Condición`, f.plazo_credito AS `Plazo`,
           a01_vence_plazo(f.fecha_emision, f.plazo_credito) AS `Vence`, f.id_moneda AS `Moneda`, f.tipo_cambio AS `Tipo Cambio`,
           ROUND(a11_total_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Comprobante`,
           ROUND(a11_pagado_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Abonado`,
           ROUND(a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV), 2) AS `Total Pendiente`,
           f.usuario AS `Usuario`
      FROM facturas_compra f
     WHERE f.id_cliente_ws = p_id_cliente_ws AND f.estado = 'GUARDADA'
       AND a01_vence_plazo(f.fecha_emision, f.plazo_credito) < CURDATE()
       AND f.fecha_emision >= p_desde AND f.fecha_emision < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR f.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%') OR f.nom_localizacion LIKE CONCAT('%', p_filtro, '%')
            OR CAST(f.id_facturaPV AS CHAR) = p_filtro)
       AND a11_pendiente_compra(f.id_cliente_ws, f.id_facturaPV) > 0
     ORDER BY `Días de Atraso` DESC, f.id_facturaPV;
END $$

DROP PROCEDURE IF EXISTS SelectfacturascreditoVencidasIniCompras $$
CREATE PROCEDURE SelectfacturascreditoVencidasIniCompras(IN p_id_cliente_ws INT)
BEGIN
    CALL a12_vencidas_proveedores(p_id_cliente_ws, '2000-01-01', CURDATE(), '-', '');
END $$

DROP PROCEDURE IF EXISTS SelectfacturascreditoVencidasProveedoresFiltro $$
CREATE PROCEDURE SelectfacturascreditoVencidasProveedoresFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20),
    IN p_fecha_fin VARCHAR(20), IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    CALL a12_vencidas_proveedores(p_id_cliente_ws, a12_fecha(p_fecha_ini, '2000-01-01'), a12_fecha(p_fecha_fin, CURDATE()),
                                  p_moneda, p_filtro);
END $$

-- The payments made on credit purchases (condition 02), as the customers' history shows them.
DROP PROCEDURE IF EXISTS a12_abonos_proveedores $$
CREATE PROCEDURE a12_abonos_proveedores(IN p_id_cliente_ws INT, IN p_desde DATE, IN p_hasta DATE, IN p_forma VARCHAR(100),
    IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    SELECT f.id_facturaPV AS `N° Factura`, p.id_pago AS `N° Abono`, f.sucursal AS `Sucursal`, f.nro_terminal AS `Terminal`,
           f.nom_localizacion AS `Localización`, p.fecha AS `Fecha`, f.cliente AS `Proveedor`,
           f.identificacion_cliente AS `Identificación`, p.nom_formaPago AS `Forma de Pago`, p.id_moneda AS `Moneda`,
           p.tipo_cambio AS `Tipo Cambio`, ROUND(p.monto, 2) AS `Monto Abono`, ROUND(p.monto_pendiente, 2) AS `Saldo`,
           IF(p.id_pago_reversado IS NOT NULL, 'REVERSO', IF(p.reversado = 1, 'REVERSADO', 'APLICADO')) AS `Estado`,
           p.usuario AS `Usuario`, p.observaciones AS `Observaciones`
      FROM pagos_facturas_compra p
      JOIN facturas_compra f ON f.id_cliente_ws = p.id_cliente_ws AND f.id_facturaPV = p.id_facturaPV
     WHERE p.id_cliente_ws = p_id_cliente_ws AND f.id_condicion_venta = '02' AND p.monto <> 0
       AND p.fecha >= p_desde AND p.fecha < DATE_ADD(p_hasta, INTERVAL 1 DAY)
       AND (IFNULL(p_forma, '-') IN ('-', '') OR p.nom_formaPago = p_forma)
       AND (IFNULL(p_moneda, '-') IN ('-', '') OR p.id_moneda = p_moneda)
       AND (IFNULL(p_filtro, '') = '' OR f.cliente LIKE CONCAT('%', p_filtro, '%')
            OR f.identificacion_cliente LIKE CONCAT('%', p_filtro, '%') OR CAST(f.id_facturaPV AS CHAR) = p_filtro)
     ORDER BY p.fecha DESC, p.id_pago DESC;
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoAbonosFactProveedores $$
CREATE PROCEDURE SelecthistoricoAbonosFactProveedores(IN p_id_cliente_ws INT)
BEGIN
    CALL a12_abonos_proveedores(p_id_cliente_ws, '2000-01-01', CURDATE(), '-', '-', '');
END $$

DROP PROCEDURE IF EXISTS SelecthistoricoAbonosFactProveedoresFiltro $$
CREATE PROCEDURE SelecthistoricoAbonosFactProveedoresFiltro(IN p_id_cliente_ws INT, IN p_fecha_ini VARCHAR(20), IN p_fecha_fin VARCHAR(20),
    IN p_forma VARCHAR(100), IN p_moneda VARCHAR(5), IN p_filtro VARCHAR(100))
BEGIN
    CALL a12_abonos_proveedores(p_id_cliente_ws, a12_fecha(p_fecha_ini, '2000-01-01'), a12_fecha(p_fecha_fin, CURDATE()),
                                p_forma, p_moneda, p_filtro);
END $$

DELIMITER ;
