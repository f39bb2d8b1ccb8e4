' Fills the Spanish column set of the two-dimensional text table LANG_M, one fixed string per
' slot, so the rest of the module can show Spanish captions, tooltips and messages by looking up a
' row and a column. The second index groups the texts. Column 1 holds menu captions, column 2
' longer descriptions, column 3 form labels and column 4 prompts, errors, status words and help
' notes. The same row number can carry related texts in different columns, so a row's meaning
' depends on the column read with it. The routine only assigns; rows it skips keep whatever they
' held before it ran.
Imports devDept.Graphics
Imports devDept.Eyeshot
Imports devDept.Eyeshot.Entities
Imports devDept.Geometry
Imports System.Math
Imports System.Windows.Forms

Partial Module Interaction_diagram_code

    ''' <summary>
    ''' Makes plain assignments in a fixed order and has no branches or input. Calling it again
    ''' writes the same values, and any slot it never names is left as it was. Every row and column
    ''' used must fit the bounds LANG_M already has, or the assignment fails at run time.
    ''' </summary>
    Public Sub SPANISHVECTOR()
        'menú
        LANG_M(2, 1) = "Abrir sección"
        LANG_M(3, 1) = "Guardar sección"
        LANG_M(4, 1) = "Deshacer"
        LANG_M(5, 1) = "Acercar"
        LANG_M(6, 1) = "Alejar"
        LANG_M(7, 1) = "Materiales"
        LANG_M(8, 1) = "Deformaciones y reducción de resistencia"
        LANG_M(9, 1) = "Sección principal"
        ' Rows 10 to 12 and 14 to 16 sit in column 3 with the shape choices, between this row and
        ' the ones around it. So row numbers pair a menu entry with the sub-options listed under
        ' it.
        LANG_M(13, 1) = "Añadir secciones o aberturas"
        LANG_M(17, 1) = "Agregar refuerzo"
        LANG_M(26, 1) = "Generar diagrama de interacción"
        LANG_M(27, 1) = "Diseñar refuerzo"
        ' Rows 28 and 30 hold the same text. They are still separate slots, so changing one does
        ' not change the other.
        LANG_M(28, 1) = "Ángulo de corte"
        LANG_M(29, 1) = "Ángulo del corte radial"
        LANG_M(30, 1) = "Ángulo de corte"
        LANG_M(31, 1) = "Agregar zonas confinadas"
        LANG_M(32, 1) = "Diagrama momento curvatura"
        ' Rows 325, 326 and 330 repeat the same words in column 3. Rows 331 to 334, however, mean
        ' different things in the two columns: here "Zonas confinadas", in column 3 "1. Parámetros
        ' iniciales". Always read these rows with their column.
        LANG_M(325, 1) = "Calcular"
        LANG_M(326, 1) = "Ayuda"
        LANG_M(330, 1) = "Cerrar"
        LANG_M(331, 1) = "Zonas confinadas"
        LANG_M(332, 1) = "Zonas no confinadas"

        ' The report title is in capitals inside the string itself, so any other-language set that
        ' fills this slot must supply its own casing.
        LANG_M(333, 1) = "REPORTE DE DISEÑO DE SECCIÓN"
        LANG_M(334, 1) = "Geometría"

        ' Rows 55 to 66 come in pairs. Some pairs have the same text (55/56, 61/62, 63/64, 65/66),
        ' and others differ only in the axis word, X or Y (57/58, 59/60).
        LANG_M(55, 2) = "Resistencia a cortante mínima que aporta el concreto para las cargas existentes "
        LANG_M(56, 2) = "Resistencia a cortante mínima que aporta el concreto para las cargas existentes "
        LANG_M(57, 2) = "Máximo momento nominal que se puede desarrollar en dirección X para las cargas existentes"
        LANG_M(58, 2) = "Máximo momento nominal que se puede desarrollar en dirección Y para las cargas existentes"
        LANG_M(59, 2) = "Mínimo momento nominal que se desarrolla en dirección X para las cargas existentes. No se considera endurecimiento"
        LANG_M(60, 2) = "Mínimo momento nominal que se desarrolla en dirección Y para las cargas existentes. No se considera endurecimiento"
        LANG_M(61, 2) = "Máxima profundidad de eje neutro para las solicitaciones especificadas"
        LANG_M(62, 2) = "Máxima profundidad de eje neutro para las solicitaciones especificadas"
        ' Ends at "combinación" with no trailing space or separator, so any text placed after it
        ' joins on directly.
        LANG_M(63, 2) = "Máximo índice demanda/capacidad para las solicitaciones actuales; combinación"
        LANG_M(64, 2) = "Máximo índice demanda/capacidad para las solicitaciones actuales; combinación"
        LANG_M(65, 2) = "Esfuerzo elástico máximo en compresión causado por las solicitaciones actuales"
        LANG_M(66, 2) = "Esfuerzo elástico máximo en compresión causado por las solicitaciones actuales"
        'comandos
        LANG_M(232, 2) = "Factor de esfuerzo de la teoría del bloque equivalente"
        LANG_M(233, 2) = "Módulo de elasticidad típico para el concreto reforzado. Se emplea para generar la curva esfuerzo-deformación"
        LANG_M(234, 2) = "Se emplea para generar la curva esfuerzo-deformación"
        LANG_M(235, 2) = "Se emplea para generar la curva esfuerzo-deformación"


        ' Row 240 also exists in column 3 as "Guardar zona confinada". This column 2 entry is the
        ' fuller phrasing of that action.
        LANG_M(238, 2) = "Añadir zona confinada"
        LANG_M(239, 2) = "Eliminar zona confinada"
        LANG_M(240, 2) = "Guarda los cambios de la zona actual"

        ' Rows 246 and 248 share one text, while their column 3 labels differ: "Ganchos paralelos
        ' a X" and "Ganchos paralelos a Y".
        LANG_M(246, 2) = "Ganchos adicionales al estribo principal"
        LANG_M(248, 2) = "Ganchos adicionales al estribo principal"
        ' Rows 255 to 259 line up with the column 3 labels fu, Es, εsh, εsu and εsr. Only row 256
        ' also mentions stresses in each bar for the interaction surfaces.
        LANG_M(255, 2) = "Se emplea para generar la curva esfuerzo-deformación y para hallar los momentos máximos nominales"
        LANG_M(256, 2) = "Se emplea para generar la curva esfuerzo-deformación y para hallar el esfuerzo en cada varilla al generar las superficies de interacción"
        LANG_M(257, 2) = "Se emplea para generar la curva esfuerzo-deformación"
        LANG_M(258, 2) = "Se emplea para generar la curva esfuerzo-deformación"
        LANG_M(259, 2) = "Se emplea para generar la curva esfuerzo-deformación"


        ''''''''''''F   O   R M   11
        LANG_M(1, 3) = "Diseñar sección"
        '''''''''''''F    O    R    M    15
        LANG_M(10, 3) = "Rectangular"
        LANG_M(11, 3) = "Circular"
        LANG_M(12, 3) = "Irregular"
        ''''''''' F   O    R     M        I      16
        LANG_M(14, 3) = "Rectangular"
        LANG_M(15, 3) = "Circular"
        LANG_M(16, 3) = "Irregular"
        ''''''''' F   O    R     M        I      17
        LANG_M(18, 3) = "Libre"
        LANG_M(19, 3) = "Arreglo circular"
        LANG_M(20, 3) = "Arreglo rectangular"
        LANG_M(21, 3) = "Copiar refuerzo"
        LANG_M(22, 3) = "Mover refuerzo"
        LANG_M(23, 3) = "Espejo de refuerzo"
        LANG_M(24, 3) = "Cambiar área de barras"
        ' The run of spaces inside the string pushes "Del." away from the caption. How far it
        ' lands depends on the font that draws it.
        LANG_M(25, 3) = "Eliminar refuerzo         Del."
        ''''''''' F   O    R     M        I      18
        LANG_M(33, 3) = "Sin Phi"
        LANG_M(34, 3) = "Phi"
        LANG_M(35, 3) = "Calidad alta"
        LANG_M(36, 3) = "Calidad media"
        LANG_M(37, 3) = "Calidad baja"
        LANG_M(38, 3) = "Propiedades Geométricas"
        LANG_M(39, 3) = "Materiales"
        LANG_M(40, 3) = "Refuerzo"
        LANG_M(41, 3) = "Añadir refuerzo"
        LANG_M(42, 3) = "Aplicar"
        ''''''''' F   O    R     M        I      19
        LANG_M(43, 3) = "Sección"
        LANG_M(44, 3) = "Superficie de falla"
        LANG_M(45, 3) = "Corte radial"
        LANG_M(46, 3) = "Mostrar/Ocultar # de barras"
        LANG_M(47, 3) = "Modificar coordenadas..."
        LANG_M(48, 3) = "Cambiar tamaño del texto"
        ' The two apostrophes inside the quotes are literal characters, an inch mark. A VB comment
        ' cannot begin inside a string, so the rest of the line stays text.
        LANG_M(49, 3) = "Ocultar textos de barras inferiores a 1/4''"
        LANG_M(50, 3) = "Convertir barras inferiores a 1/4'' a MM"
        LANG_M(51, 3) = "Exportar a Excel datos de la superficie"
        LANG_M(52, 3) = "Exportar a Excel corte actual"
        LANG_M(53, 3) = "Listo"
        LANG_M(54, 3) = "Unidades:"
        ''''''''' F   O    R     M        I      26
        LANG_M(67, 3) = "Barra#"
        ''''''''' F   O    R     M        I      80
        LANG_M(129, 3) = "Reducción de resistencia"
        LANG_M(130, 3) = "Reducción de resistencia y deformaciones"
        LANG_M(131, 3) = "Deformación-inicio transición"
        LANG_M(132, 3) = "Deformación-fin transición"
        LANG_M(133, 3) = "Reducción de resistencia -falla frágil"
        LANG_M(134, 3) = "Reducción de resistencia -falla dúctil"
        LANG_M(135, 3) = "Deformación última del concreto "
        LANG_M(136, 3) = "Reducción de esfuerzo del concreto"
        LANG_M(137, 3) = "Factor de reducción de F'c"
        LANG_M(138, 3) = "Reducción de carga axial por excentricidad"
        LANG_M(139, 3) = "Aplicar"
        LANG_M(140, 3) = "Volver"
        LANG_M(141, 3) = "Valores por defecto"
        ''''''''' F   O    R     M        I      81
        LANG_M(146, 3) = "Modificar"
        LANG_M(147, 3) = "Tamaño del texto"
        LANG_M(148, 3) = "Eliminar"
        LANG_M(149, 3) = "Aplicar"
        LANG_M(150, 3) = "Volver"
        ''''''''' F   O    R     M        I      83
        LANG_M(152, 3) = "Arreglo de barras"
        ' "Base (" and "Altura (" stop at an open parenthesis; whatever completes the parenthesis
        ' is not part of these strings. "Centro X " and "Centro Y " end in a space instead.
        LANG_M(153, 3) = "Base ("
        LANG_M(154, 3) = "Altura ("
        LANG_M(155, 3) = "Centro X "
        LANG_M(156, 3) = "Centro Y "
        LANG_M(157, 3) = "Cantidad de filas"
        LANG_M(158, 3) = "Cantidad de columnas"
        ' The rotation caption names the pivot, the point (0,0), and the unit, degrees.
        LANG_M(159, 3) = "Rotación (en 0,0) (°)"
        LANG_M(160, 3) = "Diámetro refuerzo (#)"
        LANG_M(161, 3) = "Volver"
        LANG_M(162, 3) = "Aceptar"


        '''FORMA 90
        LANG_M(176, 3) = "Superficie de interacción"
        LANG_M(177, 3) = "Solicitaciones"
        LANG_M(178, 3) = "Añadir punto"
        LANG_M(179, 3) = "Aplicar"
        LANG_M(180, 3) = "Unidades"
        ' States the sign rule, compression positive. Rows 253 in column 3 and 442 in column 4
        ' state the same rule.
        LANG_M(181, 3) = "(Compresión positivo)"
        LANG_M(182, 3) = "P (Axial)"
        LANG_M(183, 3) = "Vistas"
        LANG_M(184, 3) = "RadioXY"
        LANG_M(185, 3) = "Z cámara"
        LANG_M(186, 3) = "Límite Z(+)"
        LANG_M(187, 3) = "Límite Z(-)"
        LANG_M(188, 3) = "Límite XY(+)"
        LANG_M(189, 3) = "Límite XY(-)"
        LANG_M(190, 3) = "Límite X corte radial"
        LANG_M(191, 3) = "Límite Y(+) corte radial"
        LANG_M(192, 3) = "Límite Y(-) corte radial"
        LANG_M(193, 3) = "Delta de giro"
        LANG_M(194, 3) = "Aplicar"
        LANG_M(195, 3) = "Volver"


        ''''''''' F   O    R     M        I      91
        LANG_M(201, 3) = "Editar coordenadas de sección"
        LANG_M(202, 3) = "Punto"
        LANG_M(203, 3) = "Forma #"
        LANG_M(204, 3) = "Volver"
        LANG_M(205, 3) = "Eliminar"
        LANG_M(206, 3) = "Agregar"
        LANG_M(207, 3) = "Restaurar"
        LANG_M(208, 3) = "Aceptar"
        ''''''''' F   O    R     M        I      92
        LANG_M(216, 3) = "Coordenadas"
        LANG_M(217, 3) = "Punto"
        LANG_M(218, 3) = "Volver"
        LANG_M(219, 3) = "Eliminar punto"
        LANG_M(220, 3) = "Agregar punto"
        LANG_M(221, 3) = "Aceptar"
        ''''''''' F   O    R     M        I      93
        LANG_M(229, 3) = "Materiales"
        LANG_M(230, 3) = "Concreto"
        LANG_M(231, 3) = "f'c (Resistencia a la compresión del concreto no confinado)"
        LANG_M(232, 3) = "Factor β1 de esfuezo equivalente"
        LANG_M(233, 3) = "Ec (Módulo de elasticidad del concreto no confinado)"
        ' The trailing asterisk marks values the note at column 4 row 282 calls typical defaults.
        ' The same mark appears on rows 234, 235 and 255 to 259.
        LANG_M(234, 3) = "εco (Deformación unitaria para el esfuerzo máximo del concreto no confinado)*"
        LANG_M(235, 3) = "εsp (Deformación unitaria de descascaramiento)*"
        ' Names the Mander concrete model. Column 4 row 269 is the error for a failed Mander
        ' curve, and row 286 is the note about hooks in that model.
        LANG_M(236, 3) = "Comportamiento del concreto (Carga a compresión monotónica) (Mander 1988)"
        LANG_M(237, 3) = "Zonas de confinamiento"

        LANG_M(240, 3) = "Guardar zona confinada"
        LANG_M(241, 3) = "Rectangular"
        LANG_M(242, 3) = "Circular"
        ' Rows 243 to 245 end at an open parenthesis. Column 4 rows 277 to 279 hold the same
        ' opening words as separate slots.
        LANG_M(243, 3) = "Base del estribo ("
        LANG_M(244, 3) = "Altura del estribo ("
        LANG_M(245, 3) = "Separación vertical ("
        LANG_M(246, 3) = "Ganchos paralelos a X"
        LANG_M(247, 3) = "Usar espirales"
        LANG_M(248, 3) = "Ganchos paralelos a Y"
        LANG_M(249, 3) = "Área del estribo"
        LANG_M(250, 3) = "Área de ganchos"
        LANG_M(251, 3) = "Cuantía longitudinal"
        LANG_M(252, 3) = "Acero de refuerzo"
        LANG_M(253, 3) = "Comportamiento del acero"
        LANG_M(254, 3) = "fy (Esfuerzo de fluencia)"
        LANG_M(255, 3) = "fu (Esfuerzo máximo)*"
        LANG_M(256, 3) = "Es (Módulo de elasticidad)*"

        LANG_M(257, 3) = "εsh (Deformación unitaria comienzo del endurecimiento)*"
        LANG_M(258, 3) = "εsu (Deformación unitaria esfuerzo máximo)*"
        LANG_M(259, 3) = "εsr (Deformación de ruptura)*"
        ' The elastic-perfectly-plastic choice sits beside the strain-hardening fields εsh, εsu
        ' and εsr above it.
        LANG_M(260, 3) = "Usar modelo elasto-plástico perfecto"
        LANG_M(261, 3) = "Ayuda" '"Help?"
        ' Row 262 is skipped in this column.
        LANG_M(263, 3) = "Volver" '"Return"

        LANG_M(264, 3) = "Aceptar"
        ''''''''' F   O    R     M        I      98
        LANG_M(294, 3) = "Materiales"
        LANG_M(295, 3) = "Materiales"
        LANG_M(296, 3) = "f'c (Resistencia a la compresión del concreto)"
        LANG_M(297, 3) = "Factor β1 de esfuezo equivalente"
        LANG_M(298, 3) = "fy (Esfuerzo de fluencia del acero)"
        LANG_M(299, 3) = "Es (Módulo de elasticidad del acero)"
        LANG_M(300, 3) = "Avanzado…"
        LANG_M(301, 3) = "Volver"
        LANG_M(302, 3) = "Aceptar"
        ''''''''' F   O    R     M        I      99'
        LANG_M(311, 3) = "Agregar zona confinada"
        LANG_M(312, 3) = "Zonas disponibles"
        LANG_M(313, 3) = "Coordenada X centro ("
        LANG_M(314, 3) = "Coordenada Y centro ("
        LANG_M(315, 3) = "Volver"
        LANG_M(316, 3) = "Agregar"
        ''''''''' F   O    R     M        I      88'
        LANG_M(324, 3) = "Momento curvatura"
        LANG_M(325, 3) = "Calcular"
        LANG_M(326, 3) = "Ayuda"
        LANG_M(327, 3) = "Estado actual:"
        LANG_M(328, 3) = "Causa de la falla:"
        LANG_M(329, 3) = "Detalles de la falla:"
        LANG_M(330, 3) = "Cerrar"

        ' Numbered headings at rows 331, 336, 339, 344 and 348 split the form into five steps. The
        ' rows after each heading hold that step's conditions.
        LANG_M(331, 3) = "1. Parámetros iniciales"
        LANG_M(332, 3) = "Carga axial (+ en compresión)"
        LANG_M(333, 3) = "Angulo de la zona a compresión (°)"
        LANG_M(334, 3) = "Tamaño de fibras"
        LANG_M(335, 3) = "Incremento de curvatura"
        LANG_M(336, 3) = "2. Parámetros de control: momento de fisuración (Mcr)"
        LANG_M(337, 3) = "El momento Mcr se detemina usando la curvatura correspondiente a la siguiente condición:"
        LANG_M(338, 3) = "ε concreto(Tensión)"
        LANG_M(339, 3) = "3. Parámetros de control: momento de fluencia (M'y,n)"
        ' Per this text, the smallest curvature among the listed conditions is used. Row 345 says
        ' the same for Mn.
        LANG_M(340, 3) = "El  momento  M'y,n  se  detemina  usando la curvatura más pequeña correspondiente a una de las siguientes condiciones:"
        LANG_M(341, 3) = "ε acero (Tensión)"
        LANG_M(342, 3) = "ε acero (Compresión)"
        LANG_M(343, 3) = "ε concreto (compresión)"
        LANG_M(344, 3) = "4. Parámetros de control: momento nominal (Mn)"
        LANG_M(345, 3) = "El  momento Mn se detemina usando la curvatura más pequeña correspondiente a una de las siguientes condiciones:"
        LANG_M(346, 3) = "ε concreto (Compresión)"
        LANG_M(347, 3) = "ε acero (Tensión)"
        LANG_M(348, 3) = "5. Parámetros de control: falla"
        LANG_M(349, 3) = "La curvatura de falla está especificada para:"
        LANG_M(350, 3) = "Valor especifico de curvatura (rad/m)"
        LANG_M(351, 3) = "Ruptura del primer refuerzo/ falla del nucleo de concreto/ pérdida de resistencia"
        LANG_M(352, 3) = "Deformación para el concreto en compresión"
        LANG_M(353, 3) = "Deformación para el concreto en tracción"
        LANG_M(354, 3) = "Deformación para el acero en compresión"
        LANG_M(355, 3) = "Deformación para el acero en tracción"
        LANG_M(356, 3) = "Detener si hay pérdida excesiva de resistencia"
        LANG_M(357, 3) = "Hay pérdida excesiva de resistencia cuando se cumple:"
        LANG_M(358, 3) = "Diagrama Momento-Curvatura"
        LANG_M(359, 3) = "Perfil de deformaciones"
        LANG_M(360, 3) = "Eje neutro (EN)"
        LANG_M(361, 3) = "Profundidad EN (:"
        LANG_M(362, 3) = "Curvatura (rad/m):"
        LANG_M(363, 3) = "ε de extremo (Compresión)" 'muestra información en 2d
        ' This row puts the units in the string as fixed text. Column 4 rows 375 and 376 split the
        ' same heading at "[" and "[rad/", so another text can be placed between them.
        LANG_M(364, 3) = "Resultados (Momentos en [Ton-m] Curvatura en [rad/m])"
        LANG_M(365, 3) = "Mfalla"
        LANG_M(366, 3) = "ɸfalla"
        LANG_M(367, 3) = "Ductilidad (μɸ)"
        LANG_M(368, 3) = "Exportar a excel"
        LANG_M(369, 3) = "Listo"
        ''''''''' F   O    R     M        I      105'
        LANG_M(399, 3) = "Unidades"
        LANG_M(400, 3) = "Longitudes"
        LANG_M(401, 3) = "Áreas"
        LANG_M(402, 3) = "Inercias"
        LANG_M(403, 3) = "Fuerzas"
        LANG_M(404, 3) = "Momentos"
        LANG_M(405, 3) = "Esfuerzos"
        LANG_M(406, 3) = "Volver"
        LANG_M(407, 3) = "Aceptar"
        ''''''''' F   O    R     M        I      117
        LANG_M(411, 3) = "Modificar"
        LANG_M(412, 3) = "Copias a generar"
        LANG_M(413, 3) = "En X"
        LANG_M(414, 3) = "En Y"
        LANG_M(415, 3) = "Coordenada Y ("
        LANG_M(416, 3) = "Coordenada X ("
        LANG_M(417, 3) = "Tipología"
        LANG_M(418, 3) = "Volver"
        LANG_M(419, 3) = "Aceptar"
        LANG_M(420, 3) = "Mover puntos seleccionado"
        LANG_M(421, 3) = "ε de extremo (Tracción)"
        LANG_M(422, 3) = "Condición deformada"
        LANG_M(423, 3) = "Momento inicial"
        LANG_M(424, 3) = "ε inicial acero (Tensión)"
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''viejo3''''''
        LANG_M(69, 4) = "Listo"
        LANG_M(70, 4) = "¿Desea eliminar esta zona confinada?"
        LANG_M(71, 4) = "Error al mostrar la información del refuerzo"
        ' Describes the add-bar mode: click to place, ESC to stop.
        LANG_M(72, 4) = "Haga click en la sección para agregar una barra. Presione ESC para dejar de añadir barras"
        LANG_M(73, 4) = "Área de refuerzo= "
        LANG_M(74, 4) = "Error en el valor del ángulo"
        LANG_M(75, 4) = "Error en los datos"
        LANG_M(76, 4) = "Error"
        LANG_M(77, 4) = "Momento "
        LANG_M(78, 4) = "Carga axial "
        LANG_M(79, 4) = "Ingrese delta de ángulo."
        LANG_M(80, 4) = "Exportar cortes radiales"
        LANG_M(81, 4) = "Error al exportar los datos"
        ' "Es(acero) = " is also stored at rows 268, 304 and 409, and each copy must be edited by
        ' itself.
        LANG_M(82, 4) = "Es(acero) = "
        LANG_M(83, 4) = "Ingrese tamaño de texto"
        LANG_M(84, 4) = "Cambiar tamaño de texto"
        LANG_M(85, 4) = "Error al guardar el archivo"
        LANG_M(86, 4) = "Zona 1"
        LANG_M(87, 4) = "Punto"
        LANG_M(88, 4) = "Combinación "
        LANG_M(89, 4) = "No hay solicitaciones"
        LANG_M(90, 4) = "No hay refuerzo definido"
        LANG_M(92, 4) = "No se han definido los materiales"
        LANG_M(93, 4) = "Error"
        LANG_M(94, 4) = "Error en valor"
        LANG_M(95, 4) = "Debe haber al menos 2 lineas definidas"
        ' The minimum vertex count, 21, is written into the message text itself, so changing the
        ' limit elsewhere leaves this text unchanged.
        LANG_M(96, 4) = "El número de vértices no puede ser menor a 21. Se reestablece el valor."
        LANG_M(97, 4) = "Error en el valor de vértices. Se restablece el valor."
        ' Rows 98 and 99 form one prompt with a gap. "Ingrese X(" ends with "(" and row 99 starts
        ' with ")". Row 100 opens the same way, but row 101 has no leading ")".
        LANG_M(98, 4) = "Ingrese X("
        LANG_M(99, 4) = ") inicial (esquina inferior izquierda)"
        LANG_M(100, 4) = "Ingrese Y("
        LANG_M(101, 4) = "inicial (esquina inferior izquierda)"
        LANG_M(102, 4) = "Ingrese coordenada X del centro del círculo ("
        LANG_M(103, 4) = "Ingrese coordenada Y del centro del círculo ("
        ' Rows 104 to 108 end with "= ", a spaced equals sign for a value that follows.
        LANG_M(104, 4) = "Centroide X= "
        LANG_M(105, 4) = "Centroide Y= "
        LANG_M(106, 4) = "Inercia Y= "
        LANG_M(107, 4) = "Inercia X= "
        LANG_M(108, 4) = "Área de refuerzo= "
        LANG_M(109, 4) = "No es posible acercar más"
        ' Rows 110 to 127 are run and failure-state words for the moment-curvature run. Row 112
        ' tells the user that holding ESC cancels.
        LANG_M(110, 4) = "Falla!"
        LANG_M(111, 4) = "Construyendo fibras"
        LANG_M(112, 4) = "Construyendo diagrama. Mantenga presionado ESC para cancelar."
        LANG_M(113, 4) = "¿Desea reconstruir las fibras? Presione 'Si' sólo si cambió el tamaño de las fibras"
        LANG_M(114, 4) = "No fisurado"
        LANG_M(115, 4) = "Falla"
        LANG_M(116, 4) = "Se alcanzó curvatura especificada"
        LANG_M(117, 4) = "Ruptura del refuerzo"
        LANG_M(118, 4) = "Falla de fibra de acero"
        LANG_M(119, 4) = "Falla de nucleo confinado"
        LANG_M(120, 4) = "Falla de fibra de concreto"
        LANG_M(121, 4) = "Se alcanzó condición específica"
        LANG_M(122, 4) = "Área= "
        LANG_M(123, 4) = "Fisurado"
        LANG_M(124, 4) = "Fluencia"
        LANG_M(125, 4) = "Comportamiento no lineal"
        LANG_M(126, 4) = "Pérdida excesiva de resistecia"
        LANG_M(127, 4) = "Listo"
        LANG_M(143, 4) = "Deformación unitaria"
        LANG_M(144, 4) = "Factor de reducción ɸ"
        LANG_M(164, 4) = "Diámetro sección ("
        LANG_M(165, 4) = "Diámetro arreglo ("
        LANG_M(166, 4) = "Cantidad de barras"
        LANG_M(167, 4) = "Base arreglo ("
        LANG_M(168, 4) = "Altura arreglo ("
        LANG_M(169, 4) = "Cantidad de filas"
        LANG_M(170, 4) = "Tipología"
        LANG_M(171, 4) = "Area de refuerzo "
        LANG_M(172, 4) = "Error en los datos"
        LANG_M(173, 4) = "Error"
        LANG_M(174, 4) = "Se necesitan por lo menos dos columnas"
        LANG_M(197, 4) = "Error en los valores"
        LANG_M(198, 4) = "Error"
        LANG_M(199, 4) = "Error en los datos"
        LANG_M(210, 4) = "Error en los datos ingresados"
        LANG_M(211, 4) = "Error"
        LANG_M(212, 4) = "Error en los datos"
        LANG_M(213, 4) = "Se necesitan al menos 3 puntos"
        LANG_M(214, 4) = "Coordenadas"
        ' coordenadas 2
        LANG_M(223, 4) = "Se necesitan al menos 3 puntos"
        LANG_M(224, 4) = "Coordenadas"
        LANG_M(225, 4) = "Error en los datos, revise la fila "
        LANG_M(226, 4) = "Error"
        LANG_M(227, 4) = "Error en los datos"
        ' Rows 266 to 268 repeat the error texts and the "Es(acero) = " prefix already stored at
        ' other rows.
        LANG_M(266, 4) = "Error en los datos"
        LANG_M(267, 4) = "Error"
        LANG_M(268, 4) = "Es(acero) = "

        LANG_M(269, 4) = "Error al construir la curva del modelo de Mander. Revise los parámetros"
        LANG_M(270, 4) = "Error"
        LANG_M(271, 4) = "f'c (Resistencia a la compresión del concreto no confinado) ("
        LANG_M(272, 4) = "Ec (Módulo de elasticidad  del concreto no confinado) ("
        LANG_M(273, 4) = "fy (Esfuerzo de fluencia) ("
        LANG_M(274, 4) = "fu (Esfuerzo máximo) ("
        LANG_M(275, 4) = "Es (Módulo de elasticidad) ("
        LANG_M(276, 4) = "Esfuerzo "
        LANG_M(277, 4) = "Base del estribo ("
        LANG_M(278, 4) = "Altura del estribo ("
        LANG_M(279, 4) = "Separación vertical ("
        LANG_M(280, 4) = "Área del estribo ("
        LANG_M(281, 4) = "Área de ganchos ("
        ' Rows 282 to 286 are numbered notes, and row 287 is their heading, "Notas".
        LANG_M(282, 4) = "1. Los valores cargados por defecto y marcados con (*) son valores típicos para el concreto y el acero de refuerzo."
        LANG_M(283, 4) = "2. Las superficies de interacción se calculan para las condiciones elásticas del acero y considerando el concreto como no confinado."
        LANG_M(284, 4) = "3. Los momentos máximos nominales se calculan usando el modelo plástico del acero."
        LANG_M(285, 4) = "4. Los modelos no lineales del acero y del concreto son usados para construir diagramas momento-curvatura."
        LANG_M(286, 4) = "5. El modelo de Mander ya considera los ganchos del estribo principal."
        LANG_M(287, 4) = "Notas"
        LANG_M(288, 4) = "Diámetro del estribo ("
        LANG_M(289, 4) = "Ganchos en la sección"
        LANG_M(290, 4) = "Base del estribo ("
        LANG_M(291, 4) = "Ganchos paralelos a X"
        LANG_M(292, 4) = "Zona "
        LANG_M(304, 4) = "Es(acero) = "
        LANG_M(305, 4) = "Error en los datos"
        LANG_M(306, 4) = "Error"
        LANG_M(307, 4) = "f'c (Resistencia a la compresión del concreto no confinado) ("
        LANG_M(308, 4) = "fy (Esfuerzo de fluencia del acero) ("
        LANG_M(309, 4) = "Es (Módulo de elasticidad del acero) ("
        LANG_M(318, 4) = "Error en los datos"
        LANG_M(319, 4) = "Error"
        LANG_M(320, 4) = "Se ha alcanzado el límite de zonas confinadas que puede agregar en la sección, elimine algunas"
        LANG_M(321, 4) = "Coordenada X centro ("
        LANG_M(322, 4) = "Coordenada Y centro ("
        ' Rows 371 to 379 end at "(", "[" or "rad/", so the rest of each caption comes from text
        ' placed after them.
        LANG_M(371, 4) = "Carga axial ("
        LANG_M(372, 4) = "(+ en compresión)"
        LANG_M(373, 4) = "Profundidad EN ("
        LANG_M(374, 4) = "Curvatura (rad/"
        LANG_M(375, 4) = "Resultados (Momentos en ["
        LANG_M(376, 4) = "] Curvatura en [rad/"
        LANG_M(377, 4) = "Valor especifico de curvatura (rad/"
        LANG_M(378, 4) = "Curvatura (rad/"
        LANG_M(379, 4) = "Momento ("
        LANG_M(380, 4) = "Se ha alcanzado el límite de curvas ¿Borrar datos?"
        LANG_M(381, 4) = "¿Desea borrar los datos existentes?"
        LANG_M(382, 4) = "Borrar datos"
        LANG_M(383, 4) = "¿Desea volver a correr el modelo de fibras? Solo es necesario si cambió el tamaño de la fibra"
        LANG_M(384, 4) = "Listo"

        ' Rows 385 to 390 look like column headers for results. 385, 386, 387 and 389 end at "("
        ' or "rad/".
        LANG_M(385, 4) = "PHI (rad/"
        LANG_M(386, 4) = "M-resultante ("
        LANG_M(387, 4) = "Profundidad de eje neutro ("
        LANG_M(388, 4) = "ε extremo en compresión"
        LANG_M(389, 4) = "Carga axial ("
        LANG_M(390, 4) = "Ángulo zona a comp. (°)"
        ' Rows 391 to 397 are the help texts for the moment-curvature form. Row 395 is its title,
        ' "Ayuda".
        LANG_M(391, 4) = "En esta interfaz podrá generar diagramas momento curvatura para observar la capacidad de las secciones de concreto especificadas."
        LANG_M(392, 4) = "Primero, asegurese de haber ingresado los materiales y las secciones junto con su respectivo refuerzo y zonas confinadas, en caso de que existan."
        LANG_M(393, 4) = "Los parámetros que trae por defecto el formulario permiten describir adecuadamente el comportamiento lineal y no lineal de la sección. En caso de querer cambiarlos, el usuario puede ingresar los valores que considere. Finalmente, presione el botón calcular de la parte superior para comenzar."
        ' Joins constant pieces with vbCrLf, so the stored value is one string of nine lines: a
        ' heading and eight damage-state codes with their meaning.
        LANG_M(394, 4) = "Notaciones:" & vbCrLf & " ε: deformación unitaria" & vbCrLf & "Ci: Estado límite de daño: agrietamiento" & vbCrLf & "Cii: Estado límite de daño: descascaramiento" & vbCrLf & "Ciii: Estado límite de daño: descascaramiento profundo" & vbCrLf & "Civ: Estado límite de daño: aplastamiento" & vbCrLf & "Si: Estado límite de daño: primera fluencia" & vbCrLf & "Sii: Estado límite de daño: fisuración residual" & vbCrLf & "Siii: Estado límite de daño: comienzo de pandeo del refuerzo" & vbCrLf & "Siv: Estado límite de daño: fractura de la barra"
        LANG_M(395, 4) = "Ayuda"
        LANG_M(396, 4) = "El incremento de la curvatura y el tamaño de las fibras determinan la calidad del diagrama y la velocidad del mismo. Para elementos de gran dimensión se recomienda usar incrementos de curvatura pequeños"
        LANG_M(397, 4) = "El tamaño de las fibras indicado por defecto es válido para la gran mayoría de los casos."

        '''''''''''''''''''''''''''''''''''formas nuevas español
        LANG_M(409, 4) = "Es(acero) = "
        LANG_M(421, 4) = "Error en los datos"
        LANG_M(422, 4) = "Error"
        LANG_M(423, 4) = "Tipología:"
        LANG_M(424, 4) = "Área:"
        LANG_M(425, 4) = "Coordenada Y ("
        LANG_M(426, 4) = "Coordenada X ("
        LANG_M(428, 4) = "Ingrese base ("
        LANG_M(429, 4) = "Ingrese altura ("
        LANG_M(430, 4) = "Sección rectangular"
        LANG_M(431, 4) = "Ingrese radio ("
        LANG_M(432, 4) = "Sección circular"
        ' The trailing & carries the expression onto the next source line. The stored text has
        ' three lines and ends with the formula Pn = η[ψf'c*(Ag-As) + fs*As].
        LANG_M(433, 4) = "El factor de reducción de f'c (ψ) modifica la resistencia ingresada tanto para cálculos de flexión como de compresión," & vbCrLf &
            "mientras que el factor de reducción de carga axial por excentricidad (η) modifica la expresión de carga axial máxima (Pn) de la siguiente manera: " & vbCrLf & "Pn = η[ψf'c*(Ag-As) + fs*As]"

        LANG_M(434, 4) = "Usuario:"
        LANG_M(435, 4) = "Asistente de secciones"
        LANG_M(436, 4) = "Tutoriales"
        LANG_M(437, 4) = "Cambiar idioma"
        ' The "(*)" and "(§)" marks begin these two texts so they can serve as footnotes to marks
        ' shown elsewhere.
        LANG_M(438, 4) = "(*) Mx y My modificados por magnifiaciones"
        LANG_M(439, 4) = "(§) Condición columna fuerte-viga débil"
        LANG_M(440, 4) = "Indique filas a añadir"
        LANG_M(441, 4) = "Eliminar"
        LANG_M(442, 4) = "Vista básica"
        LANG_M(443, 4) = "Vista inmersiva"
        LANG_M(444, 4) = "Corte"

        ' Row 445 is the highest row this routine writes in column 4.
        LANG_M(445, 4) = "Superponer curvas"
    End Sub

End Module
