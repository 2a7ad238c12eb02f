-- Seed rows the start needs: the log-in user (LDAP uid tecnico, see ldap.ldif), his permissions
-- and one project he may see beside one he may not.
INSERT INTO empleados (cod_empleado, nombre, apellidos, nombre_completo, email) VALUES
  (1, 'Tecnico', 'Prueba', 'Tecnico Prueba', 'tecnico@empresa.example');
INSERT INTO gstpr_permisos_empleado (usuario, permiso) VALUES (1, 'accesos_datos_restringidos_produccion');
INSERT INTO asuntos (id_asunto, asunto, estado_asunto_libro) VALUES (1, 'OBRA-PRUEBA', 'Abierto'), (2, 'OBRA-AJENA', 'Abierto');
INSERT INTO gstpr_prod_contrato_cliente (id_asunto, id_cliente, obra_generica, contrato) VALUES (1, 1, 1, 'C-0001'), (2, 1, 1, 'C-0002');
INSERT INTO gstpr_permisos_asunto (usuario, delegacion, asunto) VALUES (1, 0, 1);
-- Isometrico: look-up rows its Load and first tab visits read. Load copies the first diameter into
-- ComboBox19 (an empty list throws) and selects obra 1 of the contracts above; the organisation-chart
-- page pre-checks department 1 (production) beside 2 (quality); joint types 1-9 and 11-15 carry the
-- captions of the group boxes of the NDT-percentage page, which the code matches by text.
INSERT IGNORE INTO gstpr_prod_obra_generica (id_obra_generica, obra_generica) VALUES (1, 'OBRA GENERICA PRUEBA');
INSERT IGNORE INTO gstpr_iso_diametros (id_diametro, diametro_centesimal, diametro_pulgadas, placas) VALUES
  (1, 2.00, 2.00, '1'), (2, 4.00, 4.00, '2'), (3, 6.00, 6.00, '3');
INSERT IGNORE INTO gstpr_departamentos (id_departamento, departamento) VALUES (1, 'Producción'), (2, 'Calidad');
INSERT IGNORE INTO gstpr_iso_tipo_union (id_tipo_union, tipo_union) VALUES
  (1, 'Unión tipo 1'), (2, 'Unión tipo 2'), (3, 'Unión tipo 3'), (4, 'Unión tipo 4'), (5, 'Unión tipo 5'),
  (6, 'Unión tipo 6'), (7, 'Unión tipo 7'), (8, 'Unión tipo 8'), (9, 'Unión tipo 9'), (11, 'Unión tipo 11'),
  (12, 'Unión tipo 12'), (13, 'Unión tipo 13'), (14, 'Unión tipo 14'), (15, 'Unión tipo 15');
