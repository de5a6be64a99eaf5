-- Stand-in for the remote service FentabexToolsService, area A08 (other sales screens: sale in
-- other currencies, sale with a scale, price look-up): the operations first called there. The
-- screens' invoices go through A07's operations; products are A03's productos_pv. Idempotent.
USE fentabexws;

DELIMITER $$

-- Active products whose code or name holds the search text, with their stock at each location
-- (all locations when none is given): code, name, location, stock, price. The search screens take
-- column 0 as the chosen code.
DROP PROCEDURE IF EXISTS SelectProductosXubicacionOrdenesES $$
CREATE PROCEDURE SelectProductosXubicacionOrdenesES(IN p_id_cliente_ws INT, IN p_busqueda VARCHAR(200), IN p_ubicacion VARCHAR(100))
BEGIN
    SELECT p.codigo_producto AS `Código Producto`, p.nom_producto AS `Producto`, p.nom_localizacion AS `Localización`,
           p.existencia_actual AS `Existencia`, p.existencia_min AS `Existencia Mínima`, p.precio_venta AS `Precio Venta`
      FROM productos_pv p
     WHERE p.id_cliente_ws = p_id_cliente_ws
       AND p.activo IN ('1', 'S')
       AND (IFNULL(p_ubicacion, '') = '' OR p.nom_localizacion = p_ubicacion)
       AND (IFNULL(p_busqueda, '') = '' OR p.codigo_producto LIKE CONCAT('%', p_busqueda, '%')
            OR p.nom_producto LIKE CONCAT('%', p_busqueda, '%'))
     ORDER BY p.nom_producto, p.nom_localizacion;
END $$

-- Price look-up: one unit of a product at a location, priced as a sale line is (price list 1
-- without tax, the product's own discount, its VAT rate), with the totals formatted as the sale
-- screen's totals; also its other price lists and stock. No row when the product does not exist
-- there or is inactive.
DROP PROCEDURE IF EXISTS SelectConsultaPrecios $$
CREATE PROCEDURE SelectConsultaPrecios(IN p_id_cliente_ws INT, IN p_codigo_producto VARCHAR(50), IN p_nom_localizacion VARCHAR(100))
BEGIN
    SELECT x.codigo_producto AS CodProducto, x.nom_producto AS Producto,
           FORMAT(x.precio, 2) AS SUBTOTAL,
           FORMAT(x.precio * x.descuento / 100, 2) AS MONDESCUENTO,
           FORMAT(x.precio * (1 - x.descuento / 100), 2) AS SUBTOTALDESC,
           FORMAT(x.precio * (1 - x.descuento / 100) * x.tarifa / 100, 2) AS MONIMPUESTO,
           FORMAT(x.precio * (1 - x.descuento / 100) * (1 + x.tarifa / 100), 2) AS TOTALFINAL,
           x.tarifa AS PorcentajeImpuesto, x.descuento AS PorcentajeDescuento,
           FORMAT(x.precio_venta2, 2) AS PrecioVenta2, FORMAT(x.precio_venta3, 2) AS PrecioVenta3,
           x.existencia_actual AS Existencia, x.id_unidadmedidapv AS Unidad
      FROM (SELECT p.codigo_producto, p.nom_producto, p.precio_venta AS precio, p.precio_venta2, p.precio_venta3,
                   p.existencia_actual, p.id_unidadmedidapv,
                   LEAST(IFNULL((SELECT SUM(dc.tarifa_descuento) FROM productos_pv_descuentos dc
                                  WHERE dc.id_cliente_ws = p.id_cliente_ws AND dc.codigo_producto = p.codigo_producto
                                    AND dc.activo = 'S'), 0), 100) AS descuento,
                   IFNULL((SELECT ti.porcentaje FROM productos_pv_impuestos i
                             JOIN tarifas_iva ti ON ti.codigo_tarifa_iva = i.codigo_tarifa_iva
                            WHERE i.id_cliente_ws = p.id_cliente_ws AND i.codigo_producto = p.codigo_producto
                              AND i.id_impuesto = '01' AND i.activo = 'S' LIMIT 1), 0) AS tarifa
              FROM productos_pv p
             WHERE p.id_cliente_ws = p_id_cliente_ws AND p.codigo_producto = p_codigo_producto
               AND p.nom_localizacion = p_nom_localizacion AND p.activo IN ('1', 'S')) x;
END $$

DELIMITER ;
