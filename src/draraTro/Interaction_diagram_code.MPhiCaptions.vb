Imports devDept.Eyeshot
Imports devDept.Graphics
Imports devDept.Geometry
Imports System.Math
Imports System
Imports System.Windows.Forms.DataVisualization.Charting
Imports Newtonsoft.Json
Imports System.Data.OleDb
Imports Azure.Storage.Blobs

Partial Module Interaction_diagram_code

    ''' <summary>
    ''' Every caption here reads column 3; only the two tooltips read column 1.
    ''' </summary>
    Sub MPhiValues()
        ' Rows 324 to 369 are read in ascending order down to the status label. Each assignment
        ' replaces whatever Text the control held, so calling this routine again after LANG_M
        ' changes refreshes every caption.
        M_PHI.Text = LANG_M(324, 3)
        M_PHI.Calcular.Text = LANG_M(325, 3)
        M_PHI.Ayuda.Text = LANG_M(326, 3)
        M_PHI.ToolStripLabel1.Text = LANG_M(327, 3)
        M_PHI.ToolStripLabel2.Text = LANG_M(328, 3)
        M_PHI.ToolStripLabel3.Text = LANG_M(329, 3)
        ' The row jumps from 329 to 331, and no control here reads row 330.
        M_PHI.GroupBox1.Text = LANG_M(331, 3)
        M_PHI.Label3.Text = LANG_M(332, 3)
        M_PHI.Label2.Text = LANG_M(333, 3)
        M_PHI.Label1.Text = LANG_M(334, 3)
        M_PHI.Label38.Text = LANG_M(335, 3)
        M_PHI.GroupBox5.Text = LANG_M(336, 3)
        M_PHI.Label8.Text = LANG_M(337, 3)
        M_PHI.Label12.Text = LANG_M(338, 3)
        M_PHI.GroupBox2.Text = LANG_M(339, 3)
        M_PHI.Label4.Text = LANG_M(340, 3)
        M_PHI.Label6.Text = LANG_M(341, 3)
        M_PHI.Label5.Text = LANG_M(342, 3)
        M_PHI.Label7.Text = LANG_M(343, 3)
        M_PHI.GroupBox3.Text = LANG_M(344, 3)
        M_PHI.Label11.Text = LANG_M(345, 3)
        M_PHI.Label10.Text = LANG_M(346, 3)
        M_PHI.Label9.Text = LANG_M(347, 3)
        M_PHI.GroupBox4.Text = LANG_M(348, 3)
        M_PHI.Label13.Text = LANG_M(349, 3)
        ' The six condition radio buttons take consecutive rows 350 to 355, so inserting a row
        ' shifts the caption of every option below it.
        M_PHI.Condicion1RB.Text = LANG_M(350, 3)
        M_PHI.Condicion2RB.Text = LANG_M(351, 3)
        M_PHI.Condicion3RB.Text = LANG_M(352, 3)
        M_PHI.Condicion4RB.Text = LANG_M(353, 3)
        M_PHI.Condicion5RB.Text = LANG_M(354, 3)
        M_PHI.Condicion6RB.Text = LANG_M(355, 3)
        M_PHI.PerdidaCB.Text = LANG_M(356, 3)
        M_PHI.Label34.Text = LANG_M(357, 3)
        M_PHI.GroupBox7.Text = LANG_M(358, 3)
        M_PHI.GroupBox8.Text = LANG_M(359, 3)
        ' GroupBox8's labels take rows 360 to 363 in the order written, unlike the reversed block
        ' further down.
        M_PHI.Label36.Text = LANG_M(360, 3)
        M_PHI.Label41.Text = LANG_M(361, 3)
        M_PHI.Label37.Text = LANG_M(362, 3)
        M_PHI.Label39.Text = LANG_M(363, 3)
        M_PHI.GroupBox6.Text = LANG_M(364, 3)
        ' Rows 365 to 367 go to these labels in reverse order, so Label25 takes 365 and Label26
        ' takes 367.
        M_PHI.Label26.Text = LANG_M(367, 3)
        M_PHI.Label24.Text = LANG_M(366, 3)
        M_PHI.Label25.Text = LANG_M(365, 3)
        M_PHI.ExportarMPHI.Text = LANG_M(368, 3)
        M_PHI.StatusLabel.Text = LANG_M(369, 3)
        ' The tooltips reuse the caption rows 325 and 326, read from column 1.
        M_PHI.Calcular.ToolTipText = LANG_M(325, 1)
        M_PHI.Ayuda.ToolTipText = LANG_M(326, 1)
        ' The rows jump from 369 to 421 here, and this routine reads none of rows 370 to 420.
        M_PHI.Label42.Text = LANG_M(421, 3)
        M_PHI.GroupBox9.Text = LANG_M(422, 3)
        ' Shares row 422 with GroupBox9, so changing that entry retitles both.
        M_PHI.DeformedCB.Text = LANG_M(422, 3)
        ' The last two labels take rows 423 and 424, which ends the range this routine reads.
        M_PHI.Label40.Text = LANG_M(423, 3)
        M_PHI.Label43.Text = LANG_M(424, 3)
    End Sub

End Module
