-- NorlaLor schema: every table and column that the program's SQL uses (MariaDB, utf8mb4).
CREATE DATABASE IF NOT EXISTS norlalor CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
CREATE DATABASE IF NOT EXISTS murano CHARACTER SET utf8mb4 COLLATE utf8mb4_general_ci;
USE norlalor;

CREATE TABLE IF NOT EXISTS `asuntos` (
  `id_asunto` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `asunto` VARCHAR(255),
  `estado_asunto_libro` VARCHAR(255),
  `id_delegacion_libro_asuntos` INT,
  `mtto_cybenor` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `centros_cotizacion` (
  `centro_cotizacion` VARCHAR(255),
  `cod_empresa` VARCHAR(255),
  `id_centro_cotizacion` INT
);
CREATE TABLE IF NOT EXISTS `clientes` (
  `cliente` VARCHAR(255),
  `id_cliente` INT
);
CREATE TABLE IF NOT EXISTS `delegaciones` (
  `id_delegacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_delegacion_compras` VARCHAR(255),
  `cod_tipo` VARCHAR(50),
  `delegacion` VARCHAR(255),
  `id_empresa` INT
);
CREATE TABLE IF NOT EXISTS `desglose_picaje` (
  `horas` DECIMAL(12,2),
  `id_historico_picaje` INT,
  `id_tipo_hora` INT
);
CREATE TABLE IF NOT EXISTS `emails_zimbra` (
  `email` VARCHAR(255),
  `id_email` INT
);
CREATE TABLE IF NOT EXISTS `empleados` (
  `cod_empleado` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `apellidos` VARCHAR(255),
  `cod_RRHH` VARCHAR(255),
  `cod_soldador` VARCHAR(255),
  `cod_soldador_BP` VARCHAR(255),
  `cod_soldador_Portugal` VARCHAR(255),
  `dni` VARCHAR(255),
  `dni_sf` VARCHAR(255),
  `email` VARCHAR(255),
  `id_email` INT,
  `id_subasunto` INT,
  `nombre` VARCHAR(255),
  `nombre_completo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `empresas` (
  `cod_empresa` VARCHAR(255) NOT NULL PRIMARY KEY,
  `empresa` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `fechas` (
  `fecha` DATE
);
CREATE TABLE IF NOT EXISTS `gsepr_prod_envio_cybenor` (
  `fecha` DATE,
  `hora_envio_documento` DATETIME,
  `horas` DECIMAL(12,2),
  `id_empleado` INT,
  `id_historico_contrato` INT,
  `id_produccion_norlalor` INT,
  `id_responsable_parte_norlalor` INT,
  `id_subasunto` INT,
  `id_tipo_hora` INT,
  `pendiente` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_acceso` (
  `id_acceso` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha_salida` DATETIME,
  `usuario` INT,
  `fecha_entrada` DATETIME
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_circuitos` (
  `id_circuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `agrupacion_01` VARCHAR(255),
  `agrupacion_02` VARCHAR(255),
  -- The circuit list (GetDesgloseIsometricos, mode 5) reads a circuit's id and number under the isometric's names.
  `cod_isometrico` VARCHAR(255) AS (`numero_circuito`) VIRTUAL,
  `empleado_anular` INT,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_anular` DATETIME,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_limite` DATE,
  `fecha_modif` DATE,
  `fecha_modificar` DATETIME,
  `fecha_prueba` DATE,
  `id_asunto` INT,
  `id_categoria` INT,
  `id_diametro` INT,
  `id_especificacion` INT,
  `id_hoja` INT,
  `id_isometrico` INT AS (`id_circuito`) VIRTUAL,
  `id_linea` INT,
  `id_material` INT,
  `id_modulo` INT,
  `id_obra_generica` INT,
  `id_servicio` INT,
  `id_system` INT,
  `id_unidad` INT,
  `numero_circuito` VARCHAR(255),
  `observaciones` VARCHAR(1000),
  `plano` VARCHAR(255),
  `presion` VARCHAR(255),
  `prueba_realizada` INT,
  `tipo_prueba` INT,
  `usuario` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_circuitos_pruebas` (
  `id_prueba` INT,
  `nombre_prueba` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_coeficientes_equivalentes` (
  `coeficiente` DECIMAL(12,2),
  `id_diametro` INT,
  `id_rating` INT,
  `id_sch` INT,
  `id_tipo_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_coladas` (
  `id_colada` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `asunto` INT,
  `colada` VARCHAR(255),
  `tipo_colada` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_coladas_asunto` (
  `id_asunto` INT,
  `id_colada` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_datos_remesa` (
  `id_ensayo_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `causa_no_repetir` VARCHAR(255),
  `empleado_crear` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminacion` DATETIME,
  `fecha_modificacion` DATE,
  `fecha_modificar` DATETIME,
  `id_cod_repeticion` INT,
  `id_isometrico` INT,
  `id_tipo_ensayo` INT,
  `id_union` INT,
  `id_usuario_eliminacion` INT,
  `id_usuario_modif` INT,
  `realizado` TINYINT(1),
  `remesa` INT,
  `requerida` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_documentacion` (
  `campo_id` VARCHAR(255),
  `campo_nombre` VARCHAR(255),
  `id_periodo_revision` INT,
  `id_tabla_documentacion` INT,
  `id_tipo_fichero` INT,
  `tabla` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_diseño` (
  `diseno` VARCHAR(255),
  `id_diseno_homologacion` INT,
  `nombre_tipo_union` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_homologacionesSoldadores` (
  `id_homologacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_renovacion` DATETIME,
  `id_proceso_homologacion` INT,
  `id_wps` INT,
  `nombre` VARCHAR(255),
  `observaciones` VARCHAR(1000),
  `participa_en_proceso` INT,
  `renovacion_interna` INT,
  `resultado` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_pqr` (
  `id_pqr` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha_eliminar` DATETIME,
  `pqr` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_probetas` (
  `id_probetas` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `diseno` VARCHAR(255),
  `material` VARCHAR(255),
  `probeta_material` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_procesos` (
  `id_proceso_homologacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `delegacion` INT,
  `empleado_crear` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_realizacion` DATETIME,
  `fecha_solicitud` DATETIME,
  `id_periodo_revision` INT,
  `id_wps` INT,
  `laboratorio` INT,
  `nombre_proceso` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_homol_tipounion` (
  `id_tipo_union_homologacion` INT,
  `nombre_tipo_union` VARCHAR(255),
  `probeta_material` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_laboratorios` (
  `id_laboratorio` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `laboratorio` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_material_base` (
  `id_material_base` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `material_base` VARCHAR(255),
  `materialbase_aporte` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_porcentajes_end` (
  `fecha_modificacion` DATE,
  `id_asunto` INT,
  `id_material_porcentaje_end` INT,
  `id_obra_generica` INT,
  `id_tipo_union` INT,
  `id_tipoensayo` DECIMAL(12,2),
  `porcentaje` DECIMAL(12,2),
  `usuario_modificacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_remesas` (
  `id_remesa` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha_aviso` DATE,
  `fecha_ensayo` DATE,
  `fecha_modificacion` DATETIME,
  `id_asunto` INT,
  `id_laboratorio` INT,
  `id_obra_generica` INT,
  `id_usuario_modif` INT,
  `remesa` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_resultados_ensayos` (
  `id_resultado_ensayo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificacion` DATE,
  `fin` VARCHAR(255),
  `id_ensayo` INT,
  `id_informe` INT,
  `id_linea_remesa` INT,
  `id_revision_realizacion` INT,
  `id_union` INT,
  `id_usuario_modif` INT,
  `inicio` VARCHAR(255),
  `liberado` TINYINT(1),
  `placas` INT,
  `Resultado` INT,
  `Sector` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_subcircuitos` (
  `id_subcircuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_circuito` INT,
  `subcircuito` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_tipos_ensayos` (
  `id_ensayo` INT,
  `mostrar_siempre` INT,
  `nombre_ensayo` VARCHAR(255),
  `orden` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_calidad_wps` (
  `id_wps` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `disenounion` INT,
  `e_todos` VARCHAR(255),
  `electrodo` VARCHAR(255),
  `espesor1` DECIMAL(12,2),
  `espesor2` DECIMAL(12,2),
  `fecha_eliminar` DATETIME,
  `n_P_y_grupo` INT,
  `n_P_y_grupo_2` INT,
  `procedimiento` VARCHAR(255),
  `tipounion` INT,
  `varilla` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_cargos` (
  `id_cargos` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cargo` VARCHAR(255),
  `id_departamento` INT,
  `orden` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_capitulos` (
  `id_capitulos_chkl` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `capitulo` VARCHAR(255),
  `cod_capitulo` VARCHAR(255),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_check_list` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_check_list` (
  `id_check_list` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `check_list` VARCHAR(255),
  `empleado_crear` INT,
  `fecha_crear` DATETIME,
  `id_asunto` INT,
  `id_tablas_referencia_chkl` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_filtro_inferior` (
  `id_filtro_inferior` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `campo_definicion_original` VARCHAR(255),
  `campo_seleccionar` VARCHAR(255),
  `concepto` VARCHAR(255),
  `id_tablas_referencia_chkl` INT,
  `tabla_campo_original` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_filtro_superior` (
  `id_filtro_superior` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `campo_id_tabla` VARCHAR(255),
  `campo_nombre_id` VARCHAR(255),
  `concepto` VARCHAR(255),
  `id_tablas_referencia_chkl` INT,
  `tabla_referencia` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_lineas` (
  `id_lineas_chkl` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `descripcion` VARCHAR(1000),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_capitulos_chkl` INT,
  `tipo_respuesta` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_respuestas_por_linea` (
  `id_respuestas_posibles_chkl` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_lineas_chkl` INT,
  `respuesta` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_chkl_tablas_referencia` (
  `campo_id_tabla` VARCHAR(255),
  `campo_nombre_tabla` VARCHAR(255),
  `concepto` VARCHAR(255),
  `id_tablas_referencia_chkl` INT,
  `tabla_referencia` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_config_asignar_circuito` (
  `id_asignar_circuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `empleado_crear` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_modificar` DATETIME,
  `id_circuito` INT,
  `id_departamento` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_config_asignar_isometrico` (
  `id_asignar_iso` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `empleado_crear` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_modificar` DATETIME,
  `id_departamento` INT,
  `id_isometrico` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_config_evento_organigrama` (
  `id_evento_organigrama` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `comunicar` TINYINT(1),
  `id_config` INT,
  `id_eventos` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_config_organigrama` (
  `id_config` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `empleado_creacion` INT,
  `empleado_modifica` INT,
  `fecha_creacion` DATETIME,
  `fecha_modifica` DATETIME,
  `id_asunto` INT,
  `id_cargo` INT,
  `id_departamento` INT,
  `superior` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_departamentos` (
  `id_departamento` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `departamento` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_dorranix_cl_actividad` (
  `cl_actividad` VARCHAR(255),
  `id_cl_actividad` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_dorranix_cl_orden` (
  `cl_orden` VARCHAR(255),
  `id_cl_orden` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_dorranix_gr_planificacion` (
  `gr_planificacion` VARCHAR(255),
  `id_gr_planificacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_errores` (
  `accion` VARCHAR(255),
  `error_descr` VARCHAR(255),
  `error_num` VARCHAR(255),
  `fecha` DATETIME,
  `id_registro` INT,
  `tabla` VARCHAR(255),
  `usuario` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_eventos_a_comunicar` (
  `eventos` VARCHAR(255),
  `id_eventos` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_gestor_documental` (
  `id_gestor_documentacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_historico` DATETIME,
  `hash_doc` VARCHAR(255),
  `id_documento` INT,
  `id_elemento_general` INT,
  `id_tabla` INT,
  `id_upload` INT,
  `tabla` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_categoria` (
  `id_categoria` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `categoria` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_codigo_repeticion` (
  `cod_repeticion` VARCHAR(255),
  `id_cod_repeticion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_diametros` (
  `id_diametro` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `diametro_centesimal` DECIMAL(12,2),
  `diametro_pulgadas` DECIMAL(12,2),
  `placas` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_especificacion` (
  `id_especificacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `especificacion` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_espesor_aislamiento` (
  `id_espesor_aislamiento` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `espesor_aislamiento` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_hoja` (
  `id_hoja` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `hoja` VARCHAR(255),
  `id_asunto` INT,
  `obra_generica` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_informe` (
  `id_informe` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `asunto` INT,
  `documento` VARCHAR(255),
  `empleado_crear` INT,
  `fecha` DATE,
  `fecha_crear` DATETIME,
  `id_carpeta` INT,
  `id_laboratorio` INT,
  `id_remesa` INT,
  `id_upload` INT,
  `informe` VARCHAR(255),
  `obra_generica` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_clases_standar_ing` (
  `clase` VARCHAR(255),
  `id_clases_standar_soportes` INT,
  `id_standar` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_diametros_aplicacion` (
  `empleado_crea` INT,
  `fecha_crea` DATETIME,
  `id_diametro` INT,
  `id_soporte` INT,
  `id_variante` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_dimensiones_elementos_soportes` (
  `A` DECIMAL(12,2),
  `alfa` DECIMAL(12,2),
  `B` DECIMAL(12,2),
  `beta` DECIMAL(12,2),
  `e` DECIMAL(12,2),
  `empleado_crear` INT,
  `fecha_crear` DATETIME,
  `H` DECIMAL(12,2),
  `id_diametro_ppal` INT,
  `id_dimensiones` INT,
  `id_elemento` INT,
  `id_elemento_soporte` INT,
  `id_prontuario` INT,
  `id_revision_soporte` INT,
  `id_soporte` INT,
  `id_variante` INT,
  `inicio_revision` DATE,
  `L` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_elementos_soporte` (
  `empleado_crea` INT,
  `fecha_crea` DATETIME,
  `id_elemento_soporte` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_soporte_standart` INT,
  `id_tipo_elemento` INT,
  `id_variante` INT,
  `unidades` DECIMAL(12,2),
  KEY (`id_soporte_standart`, `id_variante`)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_ingenierias` (
  `id_ingenieria` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `ingenieria` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_prontuario` (
  `id_prontuario` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `definicion` VARCHAR(255),
  `elemento` INT,
  `peso_G_Kg_m` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_revision_standar_ing` (
  `id_revision_standar_ing` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_standar` INT,
  `orden` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_soportes_standar` (
  `ejemplo_lectura` INT,
  `fecha_creacion` DATETIME,
  `id_clase` INT,
  `id_revision` INT,
  `id_soporte` INT,
  `id_soporte_ingenieria` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_upload` INT,
  `imagen` INT,
  `indice_soporte` INT,
  `nombre_soporte` VARCHAR(255),
  `usuario_creacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_standar_ingenieria` (
  `id_standar_ingenieria` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_ingenieria` INT,
  `nombre` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_tipos_elementos_soportes` (
  `id_tipo_elemento` INT NOT NULL PRIMARY KEY,
  `imagen` VARCHAR(255),
  `tipo_elemento` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_variables_elementos_soporte` (
  `id_tipo_elemento` INT,
  `id_variable` INT,
  `nombre_variable` VARCHAR(255),
  PRIMARY KEY (`id_tipo_elemento`, `id_variable`)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_ing_variante_soportes` (
  `fecha_creacion` DATETIME,
  `id_revision` INT,
  `id_soporte` INT,
  `id_variante_soporte` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `nombre` VARCHAR(255),
  `usuario_creacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_isometricos` (
  `id_isometrico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_isometrico` VARCHAR(50),
  `empleado_anular` INT,
  `empleado_modificar` INT,
  `fecha_anular` DATETIME,
  `fecha_creacion` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_asunto` INT,
  `id_categoria` INT,
  `id_diametro` INT,
  `id_empleado` INT,
  `id_empleado_crear` INT,
  `id_empleado_eliminar` INT,
  `id_especificacion` INT,
  `id_hoja` INT,
  `id_linea` INT,
  `id_material` INT,
  `id_modulo` INT,
  `id_obra_generica` INT,
  `id_servicio` INT,
  `id_system` INT,
  `id_unidad` INT,
  `id_union` INT,
  `Observaciones` VARCHAR(1000),
  `plano` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_linea` (
  `id_linea` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `asunto` INT,
  `centro` INT,
  `cliente` INT,
  `empleado_anular` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_anular` DATETIME,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_asunto` INT,
  `id_empleado_crear` INT,
  `linea` VARCHAR(255),
  `Observaciones` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_material` (
  `id_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_material_end` INT,
  `material` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_materiales_end` (
  `id_materiales_porcentaje_end` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_modulo` (
  `id_modulo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `centro` INT,
  `cliente` INT,
  `id_asunto` INT,
  `id_isometrico` INT,
  `modulo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_produccion` (
  `id_produccion_iso` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `armado1` INT,
  `armado2` INT,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fabricado` INT,
  `fecha_armado` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_fabricado` DATETIME,
  `fecha_modificar` DATETIME,
  `fecha_soldado` DATE,
  `id_cod_repeticion` INT,
  `id_colada1` INT,
  `id_colada2` INT,
  `id_union` INT,
  `id_wps` INT,
  `material_aporte` INT,
  `orden_fabricacion` INT,
  `soldado1` INT,
  `soldado2` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_rating` (
  `id_rating` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `rating` VARCHAR(255),
  `rating_formato` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_repeticion_ensayos` (
  `cod_repeticion` INT,
  `cod_repeticion_siguiente` INT,
  `fecha` DATETIME,
  `id_informe` INT,
  `id_repeticion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_revision` (
  `id_revision` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha_revision` DATETIME,
  `id_isometrico` INT,
  `observaciones` VARCHAR(1000),
  `revision` INT,
  `revision_texto` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_schedule` (
  `id_schedule` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `schedule` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_sec_ejecucion` (
  `id_sec_ejecucion_isometrico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `sec_ejecucion` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_servicio` (
  `id_servicio` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `servicio` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_sop_datos_soportes_proyecto` (
  `fecha_creacion` DATETIME,
  `id_elemento` INT,
  `id_prontuario` INT,
  `id_soporte_proyecto` INT,
  `id_variable` INT,
  `peso` DECIMAL(12,2),
  `unidades` DECIMAL(12,2),
  `usuario_creacion` INT,
  `valor_variable` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_sop_orden_fabricacion` (
  `facturable` VARCHAR(255),
  `fecha_cancelacion_fabricacion` DATETIME,
  `fecha_creacion` DATETIME,
  `fecha_fabricacion_programada` DATE,
  `fecha_fabricacion_real` DATE,
  `fecha_modifica` DATETIME,
  `id_orden_fabricacion_soportes` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_soldador` INT,
  `id_soporte` INT,
  `id_tubero` INT,
  `informe_liquidos` INT,
  `informe_visual` INT,
  `insp_visual` DATE,
  `liquidos` DATE,
  `usuario_creacion` INT,
  `usuario_modifica` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_sop_soportes_proyecto` (
  `id_soporte` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha_creacion` DATETIME,
  `fecha_elimina` DATETIME,
  `id_codigo_union` INT,
  `id_delegacion` INT,
  `id_diametro_ppal` INT,
  `id_isometrico` INT,
  `id_origen` INT,
  `id_soporte_standart` INT,
  `id_variante` INT,
  `nombre` VARCHAR(255),
  `peso` DECIMAL(12,2),
  `revision_del_soporte` INT,
  `usuario_creacion` INT,
  `usuario_elimina` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_sop_soportes_standart` (
  `id_clase` INT,
  `id_revision` INT,
  `id_soporte_ingenieria` INT,
  `nombre_soporte` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_spool` (
  `id_spool` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_anular` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `empleado_tramear` INT,
  `fecha_anular` DATETIME,
  `fecha_creacion` DATETIME,
  `fecha_crear` DATE,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `fecha_trameado` DATE,
  `id_empleado_crear` INT,
  `id_isometrico` INT,
  `id_usuario_crear` INT,
  `Observaciones` VARCHAR(1000),
  `responsable_ejecucion` INT,
  `spool` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_system` (
  `id_system` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `centro` INT,
  `cliente` INT,
  `id_asunto` INT,
  `system` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_tipo_aislamiento` (
  `codigo_aislamiento` VARCHAR(50),
  `id_tipo_aislamiento_isometrico` INT,
  `tipo_aislamiento` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_tipo_conexion_union` (
  `id_tipo_conexion_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `tipo_conexion_union` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_tipo_union` (
  `id_tipo_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `tipo_union` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_unidad` (
  `id_unidad` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `centro` INT,
  `cliente` INT,
  `id_asunto` INT,
  `unidad` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_union` (
  `id_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `agrupacion_01` INT,
  `agrupacion_02` INT,
  `cod_union` VARCHAR(50),
  `colada1` INT,
  `colada2` INT,
  `empleado_anular` INT,
  `empleado_crear` INT,
  `empleado_modificar` INT,
  `fecha_anular` DATETIME,
  `fecha_creacion` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_circuito` INT,
  `id_cod_repeticion` INT,
  `id_diametro` INT,
  `id_empleado_eliminar` INT,
  `id_isometrico` INT,
  `id_material` INT,
  `id_rating` INT,
  `id_revision_creacion` INT,
  `id_revision_eliminacion` INT,
  `id_schedule` INT,
  `id_tipo_conexion` INT,
  `id_tipo_union` INT,
  `id_union_critica` INT,
  `id_zona_trabajo` INT,
  `Observaciones` VARCHAR(1000),
  `Pieza1` INT,
  `Pieza2` INT,
  `pulgadas_equivalentes` DECIMAL(12,2),
  `spool` INT,
  `Tie_in` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_union_critica` (
  `id_union_critica` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `union_critica` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_iso_zonas_trabajo` (
  `id_zona_trabajo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `zona_trabajo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_lineas_valoracion` (
  `id_linea_valoracion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cantidad` DECIMAL(12,2),
  `clasificacion_trabajos` VARCHAR(255),
  `fecha_eliminacion` DATETIME,
  `horas` DECIMAL(12,2),
  `id_empleado_elimina` INT,
  `id_linea_preciario` INT,
  `id_not` INT,
  `id_revision_valoracion` INT,
  `texto` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_mnto_posicion_gastos` (
  `id_posicion` INT,
  `albaran` VARCHAR(255),
  `empleado_crear` INT,
  `fecha` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `id_albaran` INT,
  `id_articulo` INT,
  `id_identificador` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_subcontratista` INT,
  `identificador` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_permisos_asunto` (
  `asunto` INT,
  `delegacion` INT,
  `usuario` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_permisos_empleado` (
  `usuario` INT,
  `permiso` VARCHAR(100)
);
CREATE TABLE IF NOT EXISTS `gstpr_procesos_guardados` (
  `accion` VARCHAR(255),
  `fecha` DATETIME,
  `id_registro` INT,
  `tabla` VARCHAR(255),
  `usuario` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_calendario` (
  `fecha` DATE,
  `festivo` TINYINT(1),
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_capitulos_tnp_zalreto` (
  `capitulo` VARCHAR(255),
  `id_asunto` INT,
  `id_capitulo_tnp_zalreto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_categorias_clientes` (
  `categoria_cliente` VARCHAR(255),
  `id_categoria_cliente` INT,
  `id_cliente` INT,
  `tipo_m_obra` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_certificado` (
  `id_certificado` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `administracion` TINYINT(1),
  `asunto` INT,
  `cantidad` DECIMAL(12,2),
  `empleado_eliminacion` INT,
  `empleado_modificacion` INT,
  `fecha` DATE,
  `fecha_eliminacion` DATETIME,
  `fecha_modificacion` DATETIME,
  `id_not` INT,
  `linea` INT,
  `observaciones` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_clasificaciones_basicas` (
  `elemento` VARCHAR(255),
  `id_clasificacion` INT,
  `id_cliente` INT,
  `orden` VARCHAR(255),
  `titulo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_codigo_improductivo` (
  `codigo_improd` DECIMAL(12,2),
  `definicion` VARCHAR(255),
  `id_cliente` INT,
  `id_cod_improductivo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_contrato_cliente` (
  `cod_contratista` VARCHAR(255),
  `contrato` VARCHAR(255),
  `fin_contrato` VARCHAR(255),
  `id_asunto` INT,
  `id_clasificacion_solvirel` INT,
  `id_cliente` INT,
  `id_contrato` INT,
  `id_tipo_hora_cliente_por_defecto` INT,
  `id_tipo_not` INT,
  `inicio_contrato` VARCHAR(255),
  `obra_generica` INT,
  `titulo_informe` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_datos_partes_horas` (
  `id_prod_datos_parte` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `dato_parte` VARCHAR(255),
  `empleado_conformada` INT,
  `fecha_conformada` DATETIME,
  `id_mot` INT,
  `id_not` INT,
  `id_prod_parte` INT,
  `id_subasunto` INT,
  `id_tipo_hora` INT,
  `linea_conformada` VARCHAR(255),
  `normales` DECIMAL(12,2),
  `observaciones` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_descripciones_tipo` (
  `asunto` INT,
  `concepto` VARCHAR(255),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_concepto_predefinido` INT NOT NULL AUTO_INCREMENT PRIMARY KEY
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_documentacion_gestion` (
  `empleado_creacion` INT,
  `empleado_modifica` INT,
  `fecha_creacion` DATETIME,
  `fecha_modifica` DATETIME,
  `id_documentacion` INT,
  `id_documento` INT,
  `id_not` INT,
  `id_upload` INT,
  `requerido` VARCHAR(255),
  UNIQUE KEY (`id_not`, `id_documento`)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_documento_ot` (
  `asunto` INT,
  `calidad` VARCHAR(255),
  `correo` VARCHAR(255),
  `fecha_crear` DATETIME,
  `id_documento` INT,
  `nombre_documento` VARCHAR(255),
  `requerido` TINYINT(1),
  `usuario_crear` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_ejecutado` (
  `id_ejecutado` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `administracion` TINYINT(1),
  `asunto` INT,
  `cantidad` DECIMAL(12,2),
  `empleado_eliminacion` INT,
  `empleado_modificacion` INT,
  `fecha` DATE,
  `fecha_eliminacion` DATETIME,
  `fecha_modificacion` DATETIME,
  `id_not` INT,
  `linea` INT,
  `observaciones` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_empleados_no_solvirel` (
  `apellidos` VARCHAR(255),
  `dni` VARCHAR(255),
  `id_empleado_no_solvirel` INT,
  `id_empresa_subcontratista` INT,
  `nombre` VARCHAR(255),
  `nombre_completo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_empleadosmeisa` (
  `Categoria_zalreto` INT,
  `entra_listado_zalreto` DATE,
  `grabar_norravex` VARCHAR(255),
  `id_empleado_no_solvirel` INT,
  `id_empleados` INT,
  `id_empleados_produccion` INT,
  `indirecto` INT,
  `listado_zalreto` INT,
  `obra_generica` INT,
  `origen` VARCHAR(255),
  `sale_listado_zalreto` DATE,
  `tipo_mo_solvirel` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_hora_firma_permisos` (
  `id_hora_firma_permiso` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_creacion` INT,
  `empleado_modifica` INT,
  `f_creacion` DATETIME,
  `f_modifica` DATETIME,
  `fecha` DATE,
  `hora` TIME,
  `id_asunto` INT,
  `id_not` INT,
  `no_registrar` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_asignacionmateriales` (
  `fecha` DATETIME,
  `fecha_quitar_asignacion` DATETIME,
  `id_asign_materiales` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_material1` INT,
  `id_material2` INT,
  `id_orden_fabricacion` INT,
  `id_union` INT,
  `id_usuario` INT,
  `punto_conexion` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_despiece` (
  `id_despiece` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cantidad` DECIMAL(12,2),
  `cantidad_asignada` DECIMAL(12,2),
  `fecha_alta` DATETIME,
  `id_elementos_lista` INT,
  `id_reserva` INT,
  `id_resto` INT,
  `largo` DECIMAL(12,2),
  `origen` INT,
  `pasa_a_despiece` TINYINT(1),
  `pz_enteras` INT,
  `pz_resto` DECIMAL(12,2),
  `reservado` TINYINT(1),
  `usuario` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_elementosdelalista` (
  `id_elementos_lista` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cantidad` DECIMAL(12,2),
  `cantidad_recibida` DECIMAL(12,2),
  `colada` INT,
  `fecha_creacion` DATETIME,
  `fecha_limite` DATE,
  `fecha_modifica` DATETIME,
  `id_lista` INT,
  `id_material` INT,
  `usuario` INT,
  `usuario_modifica` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_estadoselementos` (
  `cantidad` DECIMAL(12,2),
  `fecha` DATE,
  `fecha_fin_estado` DATETIME,
  `id_elemento` INT,
  `id_estado` INT,
  `ubicacion_delegacion` INT,
  `ubicacion_eje_x` VARCHAR(255),
  `ubicacion_eje_y` VARCHAR(255),
  `ubicacion_eje_z` VARCHAR(255),
  `ubicacion_lugar` VARCHAR(255),
  `usuario` INT,
  `usuario_fin_estado` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_listademateriales` (
  `e_eliminar` INT,
  `e_modificar` INT,
  `f_eliminar` DATETIME,
  `f_modificar` DATETIME,
  `fecha_creacion` DATETIME,
  `fecha_limite` DATE,
  `id_asunto` INT,
  `id_isometrico` INT,
  `id_lista_mat` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_usuario` INT,
  `lista_materiales` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_listademateriales_2_nivel` (
  `albaran` VARCHAR(255),
  `e_crear` INT,
  `e_eliminar` INT,
  `e_modificar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_modificar` DATETIME,
  `id_lista_materiales2` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_lista_original` INT,
  `id_proveeor` INT,
  `lista_materiales2` VARCHAR(255),
  `solvirel_cliente` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_material_cliente` (
  `id_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cliente` INT,
  `cod_material_cliente` VARCHAR(50),
  `descripcion` VARCHAR(1000),
  `e_eliminar` INT,
  `e_modificar` INT,
  `Estandar` DECIMAL(12,2),
  `f_eliminar` DATETIME,
  `f_modificar` DATETIME,
  `fecha` DATETIME,
  `id_diametro` INT,
  `id_diametro_menor` INT,
  `id_material_solvirel` INT,
  `id_rating` INT,
  `id_schedule` INT,
  `id_tipo_material` INT,
  `id_tipo_union` INT,
  `id_unidad_medida` VARCHAR(255),
  `id_usuario` INT,
  `tipo_pieza` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_ordenfabricacion` (
  `id_orden_fabricacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_fabricar` VARCHAR(255),
  `id_asunto` INT,
  `responsable` INT,
  `u_crear` INT,
  `u_eliminar` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_list_tipos_piezas` (
  `id_tipo_pieza` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `tipo_pieza` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_not` (
  `id_not` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `acta` VARCHAR(255),
  `carta_valoracion` VARCHAR(255),
  `certificacion` VARCHAR(255),
  `clasificacion_solvirel` INT,
  `contrato` VARCHAR(255),
  `descripcion` VARCHAR(1000),
  `descripcion_trabajos` VARCHAR(1000),
  `estado_norravex` VARCHAR(255),
  `estado_ot` VARCHAR(255),
  `fecha` DATE,
  `fecha_creacion` DATETIME,
  `fecha_eliminacion` DATETIME,
  `fecha_fin` DATE,
  `fecha_finalizacion` DATE,
  `gr_planificacion_dorranix` VARCHAR(255),
  `horas_previstas` DECIMAL(12,2),
  `id_asunto` INT,
  `id_empleado_creacion` INT,
  `id_empleado_elimina` INT,
  `id_proyecto` INT,
  `id_subasunto` INT,
  `id_supervisor` INT,
  `id_tipo_not` INT,
  `importe_previsto` DECIMAL(12,2),
  `instalacion_sistema_dorranix` VARCHAR(255),
  `n_ot` VARCHAR(255),
  `not_nueva` VARCHAR(255),
  `observaciones` VARCHAR(1000),
  `orden` INT,
  `Puesto_trabajo_responsable_dorranix` INT,
  `Servicio_dorranix` VARCHAR(255),
  `tag` VARCHAR(255),
  `tipo_actividad` INT,
  `vario` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_obra_generica` (
  `id_obra_generica` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `obra_generica` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_partes_horas` (
  `id_prod_parte` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_conforma` INT,
  `fecha` DATE,
  `responsable` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_partes_horas_asuntos` (
  `cod_empleado_conforma` INT,
  `conformado` VARCHAR(255),
  `fecha_conforma` DATETIME,
  `id_asunto` INT,
  `id_prod_parte` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_partes_presencia_norravex` (
  `id_parte_presencia_norravex` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `asignado` INT,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empresa_o_subcontrata` VARCHAR(255),
  `estado_parte_norravex` VARCHAR(255),
  `fecha` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `hcl_E` DECIMAL(12,2),
  `hcl_N` DECIMAL(12,2),
  `id_contrato_cliente` INT,
  `id_not` INT,
  `id_supervisor` INT,
  `linea` VARCHAR(255),
  `nombre_excel` VARCHAR(255),
  `parte_presencia_norravex` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_pint_pintura` (
  `destino` INT,
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `estado` INT,
  `fecha` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `id_ral_pintura` INT,
  `id_spool` INT,
  `id_union` INT,
  `observaciones` VARCHAR(1000),
  `origen` INT,
  `pintar_en_campo` INT,
  `repintado` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_pint_ral` (
  `id_ral_pintura` INT,
  `ral_pintura` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_preciario` (
  `id_preciario` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cantidad` DECIMAL(12,2),
  `clas_linea` VARCHAR(255),
  `cuenta_equipos_dorranix` DECIMAL(12,2),
  `departamento_dorranix` VARCHAR(255),
  `descripcion` VARCHAR(255),
  `fecha_fin_preciario` DATE,
  `id_asunto` INT,
  `linea` VARCHAR(255),
  `precio_unitario` DECIMAL(12,2),
  `servicio_dorranix` VARCHAR(255),
  `subcapitulo` VARCHAR(255),
  `sumar_horas_certif` DECIMAL(12,2),
  `tiempo_estimado_dorranix` DECIMAL(12,2),
  `unidad` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_previsto_a_fin` (
  `id_previsto_a_fin` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `administracion` TINYINT(1),
  `asunto` INT,
  `cantidad` DECIMAL(12,2),
  `empleado_eliminacion` INT,
  `empleado_modificacion` INT,
  `fecha` DATE,
  `fecha_eliminacion` DATETIME,
  `fecha_modificacion` DATETIME,
  `id_not` INT,
  `linea` INT,
  `observaciones` VARCHAR(255),
  -- One live forecast per OT and contract line (deleted rows keep NULL here and do not
  -- count), so NOT_Cliente's insert of a line already forecast merges its quantity (error 1062).
  `vigente` TINYINT AS (IF(`fecha_eliminacion` IS NULL, 1, NULL)) PERSISTENT,
  UNIQUE KEY `previsto_vigente` (`id_not`, `linea`, `vigente`)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_produccion` (
  `id_produccion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `administracion` TINYINT(1),
  `cert_administracion` INT,
  `empleado_creacion` INT,
  `empleado_elimina` INT,
  `empleado_modifica` INT,
  `fecha` DATE,
  `fecha_creacion` DATETIME,
  `fecha_elimina` DATETIME,
  `fecha_modifica` DATETIME,
  `festiva` TINYINT(1),
  `grabar_cliente` VARCHAR(255),
  `hcl` DECIMAL(12,2),
  `hr` DECIMAL(12,2),
  `id_asunto` INT,
  `id_codigo_improductivo` INT,
  `id_ejecutado` INT,
  `id_empleado` INT,
  `id_jefeequipo` INT,
  `id_not` INT,
  `id_permiso` INT,
  `id_subasunto` INT,
  `id_supervisor` INT,
  `id_tipo_hora_cliente` INT,
  `id_tipohora` INT,
  `Nocturno` TINYINT(1),
  `num_linea` INT,
  `observaciones_administracion` VARCHAR(1000),
  `observaciones_improductivos` VARCHAR(1000),
  `subtipo_improd` INT,
  `taller` TINYINT(1),
  `tnp` INT,
  `trat_termico` TINYINT(1)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_programacion_n1_n2` (
  `empleado_crea` INT,
  `fecha_carga` DATE,
  `fecha_crea` DATETIME,
  `fecha_n1` DATE,
  `fecha_n2` DATE,
  `id_not` INT,
  `unidad` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_reten` (
  `id_reten` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cuenta_empleados` INT,
  `empleado_eliminacion` INT,
  `empleado_modifica` INT,
  `fecha_eliminacion` DATETIME,
  `fecha_modifica` DATETIME,
  `fecha_reten` DATE,
  `hcl` DECIMAL(12,2),
  `hr` DECIMAL(12,2),
  `id_not` INT,
  `id_produccion` INT,
  `id_tipohora` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_revision_valoraciones` (
  `id_revision_valoracion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fecha` DATE,
  `fecha_creacion` DATETIME,
  `fecha_eliminacion` DATETIME,
  `id_empleado_creacion` INT,
  `id_supervisor` INT,
  `id_valoracion` INT,
  `motivo_revision` VARCHAR(255),
  `revision` INT,
  `texto` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subc_albaranes` (
  `id_albaran` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `albaran` VARCHAR(255),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `factura` VARCHAR(255),
  `fecha` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_asunto` INT,
  `id_pedido` VARCHAR(255),
  `id_posicion` INT,
  `id_subcontratista` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subc_alias_art` (
  `id_articulo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `alias_articulo` VARCHAR(255),
  `articulo_compras` VARCHAR(255),
  `cargo_cliente` VARCHAR(255),
  `descuento` DECIMAL(12,2),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `id_asunto` INT,
  `id_subcontrata` VARCHAR(255),
  `min_facturable` DECIMAL(12,2),
  `observaciones` VARCHAR(1000),
  `posicion` INT,
  `precio` DECIMAL(12,2),
  `precio_adicional` DECIMAL(12,2),
  `ud` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subc_incr_aplicados` (
  `cantidad` DECIMAL(12,2),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `id_articulo` INT,
  `id_incremento` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subc_incrementos` (
  `id_incr` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `empleado_crear` INT,
  `fecha_crear` DATETIME,
  `id_empresa_subcontratista` VARCHAR(255),
  `nombre` VARCHAR(255),
  `observaciones` VARCHAR(1000),
  `posicion` INT,
  `tipo` INT,
  `valor` DECIMAL(12,4)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subc_mant` (
  `id_articulo_albaran` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `alto` DECIMAL(12,2),
  `ancho` DECIMAL(12,2),
  `cantidad` DECIMAL(12,2),
  `cargo_cliente` INT,
  `cerrado` TINYINT(1),
  `cota` DECIMAL(12,2),
  `empleado_crear` INT,
  `empleado_eliminar` INT,
  `empleado_modificar` INT,
  `f_fin` DATE,
  `f_inicio` DATE,
  `fecha_crear` DATETIME,
  `fecha_eliminar` DATETIME,
  `fecha_modificar` DATETIME,
  `h_fin` VARCHAR(255),
  `h_inicio` VARCHAR(255),
  `id_albaran` INT,
  `id_articulo` INT,
  `id_not` INT,
  `identificador` INT,
  `largo` DECIMAL(12,2),
  `observaciones` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_subcontratistas` (
  `cod_norravex` VARCHAR(255),
  `id_empresa_subcontratista` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_supervisores` (
  `id_supervisor` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `cod_supervisor` VARCHAR(50),
  `ejecutante` VARCHAR(255),
  `id_cliente` INT,
  `supervisor` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tag` (
  `id_tag` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `Ubicacion_TAG` VARCHAR(255),
  `zona` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tipo_actividad_cliente` (
  `id_tipo_actividad_cliente` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_cliente` INT,
  `num_linea` VARCHAR(255),
  `tipo_Actividad_cliente` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tipo_hora` (
  `id_tipo_hora` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `iniciales` VARCHAR(255),
  `tipo_hora` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tipo_hora_cliente` (
  `id_tipo_hora_cliente` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_cliente` INT,
  `tipo_hora_cliente` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tipo_mano_obra_solvirel` (
  `id_tipo_mo_solvirel` INT,
  `mod_moi` VARCHAR(255),
  `tipo_mo_solvirel` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_tipo_not` (
  `id_tipo_not` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_cliente` INT,
  `tipo_not` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_ultimo_responsable` (
  `id_ultimo_responsable` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `cod_ultimo_responsable` INT,
  `fecha` DATE
);
CREATE TABLE IF NOT EXISTS `gstpr_prod_valoraciones` (
  `id_valoracion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `aceptada_cliente` DATE,
  `aceptada_supervisor` DATETIME,
  `fecha` DATE,
  `fecha_eliminacion` DATETIME,
  `id_asunto` INT,
  `id_empleado_elimina` INT,
  `id_not` INT,
  `id_supervisor` INT,
  `nombre` VARCHAR(255),
  `texto` VARCHAR(1000)
);
CREATE TABLE IF NOT EXISTS `gstpr_ubicacion_carpetas` (
  `id_carpeta` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `carpeta` VARCHAR(255),
  `completa` INT,
  `fecha` DATE,
  `id_asunto` INT,
  `id_obra_generica` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_button` (
  `id_button` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `addhandler` VARCHAR(255),
  `cod_button` VARCHAR(50),
  `columna` INT,
  `fila` INT,
  `id_elemento_general` INT,
  `name_button` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_caracteristicas` (
  `id_caracteristica` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `campoid` VARCHAR(255),
  `cod_caracteristica` VARCHAR(50),
  `id_elemento_general` INT,
  `id_tipo_caracteristica` INT,
  `orden` VARCHAR(255),
  `tabla_caracteristica` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_check_control` (
  `id_check_control` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_button` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_check_control_capitulos` (
  `cod_capitulo_check_control` VARCHAR(255),
  `id_capitulo_check_control` INT,
  `id_check_control` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_check_control_preguntas` (
  `cod_pregunta_check_control` VARCHAR(255),
  `id_capitulo_check_control` INT,
  `id_pregunta_check_control` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_circuitos` (
  `id_circuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_circuito` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_col_visibles` (
  `cod_col_visible` VARCHAR(255),
  `opcion_visible_circuito` VARCHAR(255),
  `opcion_visible_isometrico` VARCHAR(255),
  `opcion_visible_union` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_circuito` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_circuito` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_ddcc` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_ddcc` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_end_informe` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_end_informe` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_end_remesa` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_end_remesa` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_isometrico` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_isometrico` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_lista_ddcc` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_lista_ddcc` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_lista_material` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_lista_material` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_material` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_material` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_MTO` (
  `e_eliminar` INT,
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_orden_fabricacion` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_orden_fabricacion` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_pintura` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_pintura` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_tramo` (
  `id_datos_caracteristicas_tramo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_tramo` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_tratamiento_termico` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_tratamiento_termico` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_caracteristicas_union` (
  `f_eliminar` DATETIME,
  `id_caracteristica` INT,
  `id_union` INT,
  `id_valor` INT,
  `valor` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_circuito` (
  `id_estado_circuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_estado_activo` DATETIME,
  `f_estado_ensayo` DATETIME,
  `f_estado_fabricacion` DATETIME,
  `id_circuito` INT,
  `id_estado_` INT,
  `id_estado_activo` INT,
  `id_estado_ensayo` INT,
  `id_estado_fabricacion` INT,
  `id_estado_suministro` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_ddcc` (
  `f_eliminar` DATETIME,
  `id_ddcc` INT,
  `id_estado_ddcc` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_end_requerido` (
  `id_end_requerido` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_eliminar` INT,
  `f_eliminar` DATETIME,
  `f_estado_end_requerido` DATETIME,
  `id_estado_end_requerido` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_isometrico` (
  `id_estado_isometrico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_estado_activo` DATETIME,
  `f_estado_ensayo` DATETIME,
  `f_estado_fabricacion` DATETIME,
  `id_estado_` INT,
  `id_estado_activo` INT,
  `id_estado_ensayo` INT,
  `id_estado_fabricacion` INT,
  `id_estado_suministro` INT,
  `id_isometrico` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_materiales_de_lista` (
  `id_dato_estado_materiales_de_lista` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_materiales_de_lista` INT,
  `id_estado_materiales_de_lista` INT,
  `f_estado_materiales_de_lista` DATETIME,
  `f_crear` DATETIME,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_eliminar` DATETIME
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_MTO` (
  `e_eliminar` INT,
  `f_eliminar` DATETIME,
  `id_estado_suministro` INT,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_orden_fabricacion` (
  `id_estado_orden_fabricacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_estado_activo` DATETIME,
  `f_estado_ensayo` DATETIME,
  `f_estado_fabricacion` DATETIME,
  `id_estado_` INT,
  `id_estado_activo` INT,
  `id_estado_ensayo` INT,
  `id_estado_fabricacion` INT,
  `id_estado_suministro` INT,
  `id_orden_fabricacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_pintura` (
  `f_eliminar` DATETIME,
  `id_dato_estado_pintura` INT,
  `id_estado_pintura` INT,
  `id_tramo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_tramo` (
  `id_estado_tramo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_estado_activo` DATETIME,
  `f_estado_ensayo` DATETIME,
  `f_estado_fabricacion` DATETIME,
  `id_estado_` INT,
  `id_estado_activo` INT,
  `id_estado_ensayo` INT,
  `id_estado_fabricacion` INT,
  `id_estado_suministro` INT,
  `id_tramo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_tratamiento_termico` (
  `f_eliminar` DATETIME,
  `id_estado_tratamiento_termico` INT,
  `id_tramo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_estados_union` (
  `id_estado_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `f_estado_activo` DATETIME,
  `f_estado_ensayo` DATETIME,
  `f_estado_fabricacion` DATETIME,
  `id_estado_` INT,
  `id_estado_activo` INT,
  `id_estado_ensayo` INT,
  `id_estado_fabricacion` INT,
  `id_estado_suministro` INT,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_datos_produccion_union` (
  `id_datos_produccion_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_orden_fabricacion` INT,
  `id_union` INT,
  `material_aporte` INT,
  `soldador1` INT,
  `soldador2` INT,
  `tubero1` INT,
  `tubero2` INT,
  `wps` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_ddcc` (
  `id_ddcc` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_ddcc` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_lista_ddcc` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_desglose_listas_materiales` (
  `id_materiales_de_lista` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `chatarra` INT,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_lista_material` INT,
  `id_material` INT,
  `pz_entera` VARCHAR(255),
  `resto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_elementos_generales` (
  `addhandler_clase` VARCHAR(100),
  `addhandler_metodo` VARCHAR(100),
  `campo_id` VARCHAR(64),
  `campo_id_estados` VARCHAR(64),
  `cod_elemento_general` VARCHAR(255),
  `elemento_general_del_secundario` INT,
  `formato_dtg_clase` INT,
  `formato_dtg_metodo` INT,
  `id_elemento_general` INT,
  `id_elemento_general_del_secundario` INT,
  `tabla_caracteristicas` VARCHAR(255),
  `tabla_elemento_general` VARCHAR(255),
  `tabla_estados` VARCHAR(255),
  `tag_texto` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_encaje_uniones` (
  `id_circuito` INT,
  `id_isometrico` INT,
  `id_tramo` INT,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end` (
  `id_end` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_end` VARCHAR(255),
  `f_eliminar` DATETIME
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end_informes` (
  `cod_end_informe` VARCHAR(255),
  `f_eliminar` DATETIME,
  `id_asunto` INT,
  `id_end_informe` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end_rechazos` (
  `id_end_rechazo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_end_requerido` INT,
  `id_end_resultado` INT,
  `id_sector_rx` INT,
  `resultado` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end_remesas` (
  `id_end_remesa` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_end_remesa` VARCHAR(255),
  `f_eliminar` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end_requeridos` (
  `id_end_requerido` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_end` INT,
  `id_end_informe` INT,
  `id_end_remesa` INT,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_end_resultados` (
  `id_end_resultado` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_end_requerido` INT,
  `placas` INT,
  `resultado` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_activos` (
  `cod_estado_activo` VARCHAR(255),
  `id_estado_activo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_ddcc` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `cod_estado_ddcc` VARCHAR(255),
  `id_estado_ddcc` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_end_requerido` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `id_estado_end_requerido` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_ensayo` (
  `cod_estado_ensayo` VARCHAR(255),
  `id_estado_ensayo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_ensayos` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `cod_estado_ensayo` VARCHAR(255),
  `id_estado_ensayo` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_fabricacion` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `cod_estado_fabricacion` VARCHAR(255),
  `id_estado_fabricacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_pintura` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `cod_estado_pintura` VARCHAR(255),
  `id_estado_pintura` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_suministro` (
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `cod_estado_suministro` VARCHAR(255),
  `id_estado_suministro` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_estados_tratamiento_termico` (
  `bloqueo_estados_activos` VARCHAR(255),
  `bloqueo_estados_ddcc` VARCHAR(255),
  `bloqueo_estados_ensayos` VARCHAR(255),
  `bloqueo_estados_fabricacion` VARCHAR(255),
  `bloqueo_estados_pintura` VARCHAR(255),
  `bloqueo_estados_tratamiento_termico` VARCHAR(255),
  `cod_estado_tratamiento_termico` VARCHAR(255),
  `id_estado_tratamiento_termico` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_isometricos` (
  `id_isometrico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_isometrico` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_listas_ddcc` (
  `id_lista_ddcc` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_lista_ddcc` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_listas_materiales` (
  `id_lista_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_lista_material` VARCHAR(50),
  `f_eliminar` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_materiales` (
  `id_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_material` VARCHAR(50),
  `cod_material_cliente` VARCHAR(50),
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_cliente` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_menu_principal_form` (
  `id_menu` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_menu` VARCHAR(50),
  `tag_visibles` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_menu_submenu_form` (
  `cod_submenu` VARCHAR(50),
  `id_menu` INT,
  `image_button` VARCHAR(100),
  `ordinal` INT,
  `tag` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_ordenes_fabricacion` (
  `cod_orden_fabricacion` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_asunto` INT,
  `id_orden_fabricacion` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_pintura` (
  `id_pintura` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_pintura` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_reserva_materiales` (
  `e_crear` INT,
  `e_eliminar` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_circuito` INT,
  `id_elemento_general` INT,
  `id_isometrico` INT,
  `id_materiales_de_lista` INT,
  `id_tramo` INT,
  `id_union` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_sectores_rx` (
  `cod_sector_rx` VARCHAR(255),
  `id_sector_rx` INT,
  `placas` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_tramos` (
  `id_tramo` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_tramo` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_circuito` INT,
  `id_isometrico` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_tratamiento_termico` (
  `id_tratamiento_termico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_tratamiento_termico` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_asunto` INT
);
CREATE TABLE IF NOT EXISTS `gstpr_wm_uniones` (
  `id_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_union` VARCHAR(50),
  `e_crear` INT,
  `f_crear` DATETIME,
  `f_eliminar` DATETIME,
  `id_circuito` INT,
  `id_isometrico` INT,
  `id_tramo` INT
);
-- Welding-book shell norlalor_evolution: the columns and keys its gstpr_wm_* SQL reads
-- and writes that the tables above lack. Characteristic values are text (codes, yyyy-MM-dd dates,
-- 0/1), each values and secondary-state table has the key the code names after campo_id, and the
-- rows the code inserts without an id get one.
ALTER TABLE gstpr_wm_caracteristicas ADD COLUMN IF NOT EXISTS `id_cuadro_herramienta` INT,
  ADD COLUMN IF NOT EXISTS `campo_nombre` VARCHAR(255), ADD COLUMN IF NOT EXISTS `filtro_asunto` INT NOT NULL DEFAULT 0,
  ADD COLUMN IF NOT EXISTS `filtro_isometrico` INT NOT NULL DEFAULT 0, ADD COLUMN IF NOT EXISTS `addhandler` VARCHAR(255),
  ADD COLUMN IF NOT EXISTS `elemento_general_secundario` INT, MODIFY `orden` INT;
ALTER TABLE gstpr_wm_elementos_generales MODIFY `elemento_general_del_secundario` VARCHAR(64);
ALTER TABLE gstpr_wm_isometricos ADD COLUMN IF NOT EXISTS `f_eliminar` DATETIME, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_circuitos ADD COLUMN IF NOT EXISTS `f_eliminar` DATETIME, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_uniones ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_tramos ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_ordenes_fabricacion MODIFY `id_orden_fabricacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_end_informes MODIFY `id_end_informe` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_end_remesas ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT,
  ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_listas_materiales ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT,
  ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_reserva_materiales ADD COLUMN IF NOT EXISTS `id_reserva_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST;
ALTER TABLE gstpr_wm_datos_caracteristicas_isometrico ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_isometrico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_circuito ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_circuito` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_union ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_tramo
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_orden_fabricacion ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_orden_fabricacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_pintura ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_pintura` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_tratamiento_termico ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_tratamiento_termico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_ddcc ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_ddcc` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_lista_ddcc ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_lista_ddcc` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_end_remesa ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_end_remesa` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_end_informe ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_end_informe` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_material ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_lista_material ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_lista_material` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_caracteristicas_MTO ADD COLUMN IF NOT EXISTS `id_datos_caracteristicas_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD COLUMN IF NOT EXISTS `id_union` INT, MODIFY `valor` VARCHAR(255), ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT;
ALTER TABLE gstpr_wm_datos_estados_MTO ADD COLUMN IF NOT EXISTS `id_dato_estado_union` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD COLUMN IF NOT EXISTS `f_estado_suministro` DATETIME, ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT;
ALTER TABLE gstpr_wm_datos_estados_pintura MODIFY `id_dato_estado_pintura` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  ADD COLUMN IF NOT EXISTS `f_estado_pintura` DATETIME, ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_estados_tratamiento_termico ADD COLUMN IF NOT EXISTS `id_dato_estado_tratamiento_termico` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD COLUMN IF NOT EXISTS `f_estado_tratamiento_termico` DATETIME, ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
ALTER TABLE gstpr_wm_datos_estados_ddcc ADD COLUMN IF NOT EXISTS `id_dato_estado_ddcc` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD COLUMN IF NOT EXISTS `f_estado_ddcc` DATETIME, ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT, ADD COLUMN IF NOT EXISTS `e_eliminar` INT;
-- The NDT requirement states are keyed per state row, not per requirement (a requirement gets a
-- new state row at each change).
ALTER TABLE gstpr_wm_datos_estados_end_requerido MODIFY `id_end_requerido` INT, DROP PRIMARY KEY,
  ADD COLUMN `id_dato_estado_end_requerido` INT NOT NULL AUTO_INCREMENT PRIMARY KEY FIRST,
  ADD COLUMN IF NOT EXISTS `f_crear` DATETIME, ADD COLUMN IF NOT EXISTS `e_crear` INT;
CREATE TABLE IF NOT EXISTS `historico_contratos` (
  `id_historico_contrato` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `cod_empleado` INT,
  `d_i` VARCHAR(255),
  `f_alta` DATETIME,
  `f_baja` DATETIME,
  `h` VARCHAR(255),
  `id_centro_cotizacion` INT,
  `id_contrato` INT
);
CREATE TABLE IF NOT EXISTS `historico_lineas_empleados` (
  `f_fin` DATETIME,
  `id_empleado` INT,
  `id_linea` INT
);
CREATE TABLE IF NOT EXISTS `historico_picajes` (
  `f_picaje` DATE,
  `fh_creacion_picaje` DATETIME,
  `id_empleado` INT,
  `id_empleado_creacion` INT,
  `id_hist_picaje` INT,
  `id_historico_contrato` INT,
  `id_parte_hora` INT,
  `id_subasunto` INT,
  `is_pdte_revisar` TINYINT(1),
  `observaciones` VARCHAR(255),
  `origen_picaje` VARCHAR(255),
  `revision` INT
);
CREATE TABLE IF NOT EXISTS `lineas_telefonicas` (
  `id_linea` INT,
  `num_corto` VARCHAR(255),
  `num_largo` DECIMAL(12,2)
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_agrupaciones` (
  `id_agrupacion` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `nombre` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_Articulos` (
  `CodigoArticulo` VARCHAR(255) NOT NULL PRIMARY KEY,
  `CodigoEmpresa` INT,
  `CodigoFamilia` VARCHAR(255),
  `CodigoSubfamilia` VARCHAR(255),
  `DescripcionArticulo` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_CabeceraPedidoProveedor` (
  `CodigoEmpresa` VARCHAR(255),
  `CodigoProveedor` INT,
  `EjercicioPedido` INT,
  `NumeroPedido` INT,
  `RazonSocial` VARCHAR(255),
  `SeriePedido` INT
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_Familias` (
  `Codigofamilia` VARCHAR(255) NOT NULL PRIMARY KEY,
  `CodigoEmpresa` VARCHAR(255),
  `CodigoSubfamilia` VARCHAR(50),
  `Descripcion` VARCHAR(255),
  `idFamilia` INT
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_LineasPedidoProveedor` (
  `CodigoArticulo` VARCHAR(255),
  `CodigoEmpresa` INT,
  `CodigoProyecto` VARCHAR(255),
  `EjercicioPedido` VARCHAR(255),
  `NumeroPedido` VARCHAR(255),
  `SeriePedido` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_productos_agrupados` (
  `id_agrupacion` INT,
  `idfamilia` INT,
  `idSubfamilia` INT
);
CREATE TABLE IF NOT EXISTS `murano`.`murano_Proveedores` (
  `CodigoProveedor` VARCHAR(255) NOT NULL PRIMARY KEY,
  `CodigoEmpresa` INT,
  `RazonSocial` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `partes_horas` (
  `id_parte_hora` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `fh_parte_hora` DATE,
  `id_empleado_parte` INT
);
CREATE TABLE IF NOT EXISTS `periodos_revision` (
  `dias` INT,
  `id_periodo_revision` INT
);
CREATE TABLE IF NOT EXISTS `relacion_empleado_delegacion` (
  `cod_empleado` INT,
  `id_delegacion` INT
);
CREATE TABLE IF NOT EXISTS `subasuntos` (
  `id_subasunto` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `id_asunto` INT,
  `id_supervisor` INT,
  `nombre_subasunto` VARCHAR(255),
  `siglas_post` VARCHAR(255),
  `siglas_prev` VARCHAR(255),
  `subasunto` VARCHAR(255)
);
CREATE TABLE IF NOT EXISTS `tipos_horas` (
  `descripcion` VARCHAR(1000),
  `id_tipo_hora` INT
);
CREATE TABLE IF NOT EXISTS `uploads` (
  `id_upload` INT NOT NULL AUTO_INCREMENT PRIMARY KEY,
  `extension` VARCHAR(255),
  `fh_upload` DATETIME,
  `hash` VARCHAR(255),
  `id_empleado_upload` INT,
  `id_estado` INT,
  `id_tipo_fichero` INT,
  `nombre_fichero` VARCHAR(255),
  `tam_bytes` VARCHAR(255)
);
