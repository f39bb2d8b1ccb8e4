Partial Module Interaction_diagram_code

    Public Sub LanguageID(IDLanguage As String)
        'Test Language Array----------------------------------
        If IDLanguage = "EN" Then
            ENGLISHVECTOR()
        ElseIf IDLanguage = "ES" Then
            SPANISHVECTOR()

        End If


        '.ToolTipText
        ZonasConfinadas(0, 0) = LANG_M(86, 4)


        I_DIAG.Open.ToolTipText = LANG_M(2, 1)
        I_DIAG.Save.ToolTipText = LANG_M(3, 1)
        I_DIAG.Undo.ToolTipText = LANG_M(4, 1)
        I_DIAG.Zin.ToolTipText = LANG_M(5, 1)
        I_DIAG.Zout.ToolTipText = LANG_M(6, 1)
        I_DIAG.Materials.ToolTipText = LANG_M(7, 1)
        I_DIAG.Strains.ToolTipText = LANG_M(8, 1)
        I_DIAG.Seccion_dropdown.ToolTipText = LANG_M(9, 1)
        I_DIAG.ToolStripDropDownButton1.ToolTipText = LANG_M(13, 1)
        I_DIAG.Refuerzo_dropdown.ToolTipText = LANG_M(17, 1)
        I_DIAG.FullDiagram.ToolTipText = LANG_M(26, 1)
        I_DIAG.DesignButton.ToolTipText = LANG_M(27, 1)
        I_DIAG.Angle_left.ToolTipText = LANG_M(28, 1)
        I_DIAG.Angle_right.ToolTipText = LANG_M(30, 1)
        I_DIAG.AddZC.ToolTipText = LANG_M(31, 1)
        I_DIAG.MomentCurvature.ToolTipText = LANG_M(32, 1)


        'DATA GRID---------------------- I_DIAG/data input/rdatagrid
        I_DIAG.RDataGrid.Columns(2).HeaderCell.Value = LANG_M(67, 3)

        '3D points diagram
        PuntosDiagrama.Points3DDG.Columns(2).HeaderCell.Value = LANG_M(182, 3)

        'Editar coordenadas I_DIAG
        EditarCoordenadasDI.CoordenadasDG.Columns(0).HeaderCell.Value = LANG_M(202, 3)
        EditarCoordenadasDI.CoordenadasDG.Columns(3).HeaderCell.Value = LANG_M(203, 3)

        'EjeNeutro
        CoordenadasDI.CoordenadasDG.Columns(0).HeaderCell.Value = LANG_M(217, 3)

        ''Toolinfo
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label7, LANG_M(55, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.VcmaxLB, LANG_M(56, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label1, LANG_M(57, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.MxmaxLB, LANG_M(57, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label3, LANG_M(58, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.MymaxLB, LANG_M(58, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label6, LANG_M(61, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.MaxCLB, LANG_M(62, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label4, LANG_M(63, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.DCLB, LANG_M(64, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.Label5, LANG_M(65, 2))
        I_DIAG.TipInfo.SetToolTip(I_DIAG.StressLB, LANG_M(66, 2))

        'DIAGRAM MATERIAL FORM------------------ DIMATERIALES
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label10, LANG_M(232, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label3, LANG_M(233, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label4, LANG_M(234, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label5, LANG_M(235, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.AñadirZC, LANG_M(238, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.EliminarZC, LANG_M(239, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.GuardarZ, LANG_M(240, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label15, LANG_M(246, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label16, LANG_M(248, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label11, LANG_M(255, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label6, LANG_M(256, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label7, LANG_M(257, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label8, LANG_M(258, 2))
        DIMateriales.TipInfo.SetToolTip(DIMateriales.Label9, LANG_M(259, 2))


        '.TEXT
        'Principal form text----------------------------------------
        I_DIAG.Text = LANG_M(1, 3)

        'Options menu
        I_DIAG.RectangularToolStripMenuItem.Text = LANG_M(10, 3)
        I_DIAG.CircularToolStripMenuItem.Text = LANG_M(11, 3)
        I_DIAG.IrregularToolStripMenuItem.Text = LANG_M(12, 3)
        I_DIAG.RectangularToolStripMenuItem1.Text = LANG_M(14, 3)
        I_DIAG.CircularToolStripMenuItem1.Text = LANG_M(15, 3)
        I_DIAG.IrregularToolStripMenuItem1.Text = LANG_M(16, 3)
        I_DIAG.LibreToolStripMenuItem.Text = LANG_M(18, 3)
        I_DIAG.ArregloCircularToolStripMenuItem.Text = LANG_M(19, 3)
        I_DIAG.ArregloRectangularToolStripMenuItem.Text = LANG_M(20, 3)

        I_DIAG.CopyBar.Text = LANG_M(21, 3)
        I_DIAG.MoveBar.Text = LANG_M(22, 3)
        I_DIAG.MirrorBar.Text = LANG_M(23, 3)
        I_DIAG.TypeBar.Text = LANG_M(24, 3)
        I_DIAG.DeleteBar.Text = LANG_M(25, 3)

        'Modal option strip text-----------------------------------
        I_DIAG.CopiarRefuerzoToolStripMenuItem.Text = LANG_M(21, 3)
        I_DIAG.MoverRefuerzoToolStripMenuItem.Text = LANG_M(22, 3)
        I_DIAG.EspejoDeRefuerzoToolStripMenuItem.Text = LANG_M(23, 3)
        I_DIAG.CambiarDeBarraToolStripMenuItem.Text = LANG_M(24, 3)
        I_DIAG.EliminarRefuerzoToolStripMenuItem.Text = LANG_M(25, 3)
        I_DIAG.MoverPuntosSeleccionado.Text = LANG_M(420, 3)


        'DESIGN QUALIFIER---------------------------------------------------
        I_DIAG.NoPhiRB.Text = LANG_M(33, 3)
        I_DIAG.PhiRB.Text = LANG_M(34, 3)
        I_DIAG.LSpeed.Text = LANG_M(35, 3)
        I_DIAG.MSpeed.Text = LANG_M(36, 3)
        I_DIAG.HSpeed.Text = LANG_M(37, 3)
        I_DIAG.GeomProp.Text = LANG_M(38, 3)
        I_DIAG.Area_label.Text = LANG_M(122, 4)
        I_DIAG.Centroid_X_label.Text = LANG_M(104, 4)
        I_DIAG.Centroid_Y_label.Text = LANG_M(105, 4)
        I_DIAG.Inertia_X_label.Text = LANG_M(107, 4)
        I_DIAG.Inertia_Y_label.Text = LANG_M(106, 4)
        I_DIAG.SteelAreaLabel.Text = LANG_M(108, 4)
        I_DIAG.E_label.Text = LANG_M(82, 4)
        I_DIAG.UserLB.Text = LANG_M(434, 4)
        I_DIAG.Wizard.Text = LANG_M(435, 4)
        I_DIAG.TutoLB.Text = LANG_M(436, 4)
        I_DIAG.LangLB.Text = LANG_M(437, 4)
        I_DIAG.MaterialsBox.Text = LANG_M(39, 3)
        I_DIAG.RefuerzoGB.Text = LANG_M(40, 3)
        I_DIAG.FastAdd.Text = LANG_M(41, 3)
        I_DIAG.Update_R.Text = LANG_M(42, 3)
        I_DIAG.SGB.Text = LANG_M(43, 3)
        I_DIAG.GroupBox3.Text = LANG_M(44, 3)
        I_DIAG.GroupBox4.Text = LANG_M(45, 3)
        I_DIAG.MostrarOcultarBarra.Text = LANG_M(46, 3)
        I_DIAG.ModificarCoordenadasToolStripMenuItem.Text = LANG_M(47, 3)
        I_DIAG.CambiarTamañoDelTextoToolStripMenuItem.Text = LANG_M(48, 3)
        I_DIAG.OcultarTextosDeBarrasInferiores.Text = LANG_M(49, 3)
        I_DIAG.ConvertirBarrasInferioresA2EnEquivalentesEnMMToolStripMenuItem.Text = LANG_M(50, 3)
        I_DIAG.TodosLosDatosDI.Text = LANG_M(51, 3)
        I_DIAG.SoloCurva.Text = LANG_M(52, 3)
        I_DIAG.IDToolStripStatusLabel.Text = LANG_M(53, 3)
        I_DIAG.ToolStripStatusLabel1.Text = LANG_M(54, 3)

        'DATA INPUT---------------------------------------------------
        I_DIAG.RDataGrid.Text = LANG_M(67, 3)

        'Strain form-------------------------------------------------------------
        Strain.Text = LANG_M(129, 3)
        Strain.Strenght_StrainGB.Text = LANG_M(130, 3)
        Strain.Strain1.Text = LANG_M(131, 3)
        Strain.Strain2.Text = LANG_M(132, 3)
        Strain.Phi1Label.Text = LANG_M(133, 3)
        Strain.Phi2Label.Text = LANG_M(134, 3)
        Strain.ConcreteStrainLabel.Text = LANG_M(135, 3)
        Strain.AxialreductionGB.Text = LANG_M(136, 3)
        Strain.FCreduction_Label.Text = LANG_M(137, 3)
        Strain.ExcentricityReduction_Label.Text = LANG_M(138, 3)
        Strain.Update_strainRed.Text = LANG_M(139, 3)
        Strain.Close_Strain.Text = LANG_M(140, 3)
        Strain.DefaultVal.Text = LANG_M(141, 3)

        ''Modificar barra-----------------------------------------------------
        ModifyDeleteBar.Text = LANG_M(146, 3)
        ModifyDeleteBar.TEXTSIZE.Text = LANG_M(147, 3)
        ModifyDeleteBar.DeleteBar.Text = LANG_M(148, 3)
        ModifyDeleteBar.ApplyBar.Text = LANG_M(149, 3)
        ModifyDeleteBar.Volver.Text = LANG_M(150, 3)

        'Arreglo de barras
        Arreglo_barras.Text = LANG_M(152, 3)
        Arreglo_barras.Label1.Text = LANG_M(153, 3)
        Arreglo_barras.Label2.Text = LANG_M(154, 3)
        Arreglo_barras.Label3.Text = LANG_M(155, 3)
        Arreglo_barras.Label4.Text = LANG_M(156, 3)
        Arreglo_barras.Label5.Text = LANG_M(157, 3)
        Arreglo_barras.Label6.Text = LANG_M(158, 3)
        Arreglo_barras.Label7.Text = LANG_M(159, 3)
        Arreglo_barras.Label8.Text = LANG_M(160, 3)
        Arreglo_barras.Volver.Text = LANG_M(161, 3)
        Arreglo_barras.Aceptar.Text = LANG_M(162, 3)

        '3D PUNTOS DIAGRAMA
        PuntosDiagrama.Text = LANG_M(176, 3)
        PuntosDiagrama.GroupBox2.Text = LANG_M(177, 3)
        PuntosDiagrama.Add3Dpoint.Text = LANG_M(178, 3)
        PuntosDiagrama.AplicarPtos3D.Text = LANG_M(179, 3)
        PuntosDiagrama.Label10.Text = LANG_M(180, 3)
        PuntosDiagrama.Label1.Text = LANG_M(181, 3)
        PuntosDiagrama.Points3DDG.Text = LANG_M(182, 3)
        PuntosDiagrama.GroupBox1.Text = LANG_M(183, 3)
        PuntosDiagrama.RadioXYLB.Text = LANG_M(184, 3)
        PuntosDiagrama.Zcamera.Text = LANG_M(185, 3)
        PuntosDiagrama.LimiteZP.Text = LANG_M(186, 3)
        PuntosDiagrama.LimiteZN.Text = LANG_M(187, 3)
        PuntosDiagrama.LimiteXYP.Text = LANG_M(188, 3)
        PuntosDiagrama.LimiteXYN.Text = LANG_M(189, 3)
        PuntosDiagrama.LimiteX.Text = LANG_M(190, 3)
        PuntosDiagrama.LimiteYP.Text = LANG_M(191, 3)
        PuntosDiagrama.LimiteYn.Text = LANG_M(192, 3)
        PuntosDiagrama.DeltaGLB.Text = LANG_M(193, 3)
        PuntosDiagrama.AplicarRZ.Text = LANG_M(194, 3)
        PuntosDiagrama.Volver.Text = LANG_M(195, 3)

        'Editar coordenadas I_DIAG---------------------------------------------------
        EditarCoordenadasDI.Text = LANG_M(201, 3)
        EditarCoordenadasDI.CoordenadasDG.Text = LANG_M(202, 3)
        EditarCoordenadasDI.CoordenadasDG.Text = LANG_M(203, 3)
        EditarCoordenadasDI.Volver.Text = LANG_M(204, 3)
        EditarCoordenadasDI.DeleteP.Text = LANG_M(205, 3)
        EditarCoordenadasDI.AddP.Text = LANG_M(206, 3)
        EditarCoordenadasDI.Restaurar.Text = LANG_M(207, 3)
        EditarCoordenadasDI.Aceptar.Text = LANG_M(208, 3)

        'EjeNeutro
        CoordenadasDI.Text = LANG_M(216, 3)
        CoordenadasDI.CoordenadasDG.Text = LANG_M(217, 3)
        CoordenadasDI.Volver.Text = LANG_M(218, 3)
        CoordenadasDI.DeleteP.Text = LANG_M(219, 3)
        CoordenadasDI.AddP.Text = LANG_M(220, 3)
        CoordenadasDI.Aceptar.Text = LANG_M(221, 3)




        'DIAGRAM MATERIAL FORM------------------ DIMATERIALES
        DIMateriales.Text = LANG_M(229, 3)
        DIMateriales.GroupBox1.Text = LANG_M(230, 3)
        DIMateriales.Label1.Text = LANG_M(231, 3)
        DIMateriales.Label10.Text = LANG_M(232, 3)
        DIMateriales.Label3.Text = LANG_M(233, 3)
        DIMateriales.Label4.Text = LANG_M(234, 3)
        DIMateriales.Label5.Text = LANG_M(235, 3)
        DIMateriales.GroupBox4.Text = LANG_M(236, 3)
        DIMateriales.GroupBox3.Text = LANG_M(237, 3)
        DIMateriales.GuardarZ.Text = LANG_M(240, 3)
        DIMateriales.Rectangular.Text = LANG_M(241, 3)
        DIMateriales.Circular.Text = LANG_M(242, 3)
        DIMateriales.Label12.Text = LANG_M(243, 3)
        DIMateriales.Label13.Text = LANG_M(244, 3)
        DIMateriales.Label14.Text = LANG_M(245, 3)
        DIMateriales.Label15.Text = LANG_M(246, 3)
        DIMateriales.EspiralesCB.Text = LANG_M(247, 3)
        DIMateriales.Label16.Text = LANG_M(248, 3)
        DIMateriales.Label17.Text = LANG_M(249, 3)
        DIMateriales.Label18.Text = LANG_M(250, 3)
        DIMateriales.Label21.Text = LANG_M(251, 3)
        DIMateriales.GroupBox2.Text = LANG_M(252, 3)
        DIMateriales.GroupBox5.Text = LANG_M(253, 3)
        DIMateriales.Label2.Text = LANG_M(254, 3)
        DIMateriales.Label11.Text = LANG_M(255, 3)
        DIMateriales.Label6.Text = LANG_M(256, 3)
        DIMateriales.Label7.Text = LANG_M(257, 3)
        DIMateriales.Label8.Text = LANG_M(258, 3)
        DIMateriales.Label9.Text = LANG_M(259, 3)
        DIMateriales.ElastoPlasticoCB.Text = LANG_M(260, 3)
        DIMateriales.Ayuda.Text = LANG_M(261, 3)
        DIMateriales.Volver.Text = LANG_M(263, 3)
        DIMateriales.Aceptar.Text = LANG_M(264, 3)


        'DIMateriales_Qck
        DIMateriales_Qck.Text = LANG_M(294, 3)
        DIMateriales_Qck.GroupBox1.Text = LANG_M(295, 3)
        DIMateriales_Qck.Label1.Text = LANG_M(296, 3)
        DIMateriales_Qck.Label2.Text = LANG_M(297, 3)
        DIMateriales_Qck.Label3.Text = LANG_M(298, 3)
        DIMateriales_Qck.Label4.Text = LANG_M(299, 3)
        DIMateriales_Qck.Avanzado.Text = LANG_M(300, 3)
        DIMateriales_Qck.Volver.Text = LANG_M(301, 3)
        DIMateriales_Qck.Aceptar.Text = LANG_M(302, 3)


        'AGREGAR ZC
        AgregarZC.Text = LANG_M(311, 3)
        AgregarZC.Label1.Text = LANG_M(312, 3)
        AgregarZC.Label2.Text = LANG_M(313, 3)
        AgregarZC.Label3.Text = LANG_M(314, 3)
        AgregarZC.Volver.Text = LANG_M(315, 3)
        AgregarZC.Agregar.Text = LANG_M(316, 3)

        ' conversion de unidades
        UNITS.Text = LANG_M(399, 3)
        UNITS.Label1.Text = LANG_M(400, 3)
        UNITS.Label2.Text = LANG_M(401, 3)
        UNITS.Label3.Text = LANG_M(402, 3)
        UNITS.Label4.Text = LANG_M(403, 3)
        UNITS.Label5.Text = LANG_M(404, 3)
        UNITS.Label6.Text = LANG_M(405, 3)
        UNITS.Volver.Text = LANG_M(406, 3)
        UNITS.Aceptar.Text = LANG_M(407, 3)


        '--------------- COPY MOVE MIRROR

        CopyMoveMirror.Text = LANG_M(411, 3)
        CopyMoveMirror.Label5.Text = LANG_M(412, 3)
        CopyMoveMirror.XmirrorRadioButton.Text = LANG_M(413, 3)
        CopyMoveMirror.YmirrorRadioButton.Text = LANG_M(414, 3)
        CopyMoveMirror.Label6.Text = LANG_M(415, 3)
        CopyMoveMirror.Label7.Text = LANG_M(416, 3)
        CopyMoveMirror.Label2.Text = LANG_M(417, 3)
        CopyMoveMirror.Volver.Text = LANG_M(418, 3)
        CopyMoveMirror.Aceptar.Text = LANG_M(419, 3)

        I_DIAG.CorteToolStripMenuItem.Text = LANG_M(444, 4)
        I_DIAG.SurfaceTab.TabPages(0).Text = LANG_M(442, 4)
        I_DIAG.SurfaceTab.TabPages(1).Text = LANG_M(443, 4)

        I_DIAG.SuperponerCurvasToolStripMenuItem.Text = LANG_M(445, 4)

        MPhiValues()
    End Sub

End Module
