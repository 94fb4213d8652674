' Shows a classification-by-movement report for articles in a Windows Forms grid, optionally
' filtered by branch. On load the grid columns are styled, a local table schema is built and the
' branch combo is filled through Conexiones. Each refresh calls RellenaGrid, which turns the combo
' text into a branch filter and binds whatever table Conexiones.ALM_SP_RPT_CLAS_X_MOV_1 returns.
' As cells are painted, Grid_CellFormatting colors the TIPO and CLAVE/CLASIFICACION cells from
' their values. A confirmed export hands the grid to Conexiones.Exporta_a_Excel.
Imports System.Data.SqlClient

Public Class FrmClasificacionArtxMov

    Dim Contador As Integer
    Dim UltimoCosto, TotalUltimo, CostoPromedio, TotalProm As Decimal
    Dim TotalUltimoGen, TotalManualGen, TotalPromedioGen, TotalVentaGen, TotalUtilidadGen As Decimal
    Dim RowTemp As DataRow
    Dim dtConsumos As New DataTable

    ''' <summary>
    ''' Gives dtConsumos a fixed column layout, but RellenaGrid replaces the field with the table
    ''' returned by Conexiones, so this schema only applies until the first refresh.
    ''' </summary>
    Private Sub CrearDatatable()
        dtConsumos.Columns.Add("TIPO", GetType(System.String))
        dtConsumos.Columns.Add("CLAVE", GetType(System.String))
        dtConsumos.Columns.Add("CLASIFICACION", GetType(System.String))
        dtConsumos.Columns.Add("ID_SUCURSAL", GetType(System.String))
        dtConsumos.Columns.Add("ARANCEL", GetType(System.String))
        dtConsumos.Columns.Add("ARTICULO", GetType(System.String))
        dtConsumos.Columns.Add("NOMBRE", GetType(System.String))
        dtConsumos.Columns.Add("FAMILIA", GetType(System.String))
        dtConsumos.Columns.Add("UNIDADVTA", GetType(System.String))
        dtConsumos.Columns.Add("EXISTENCIA", GetType(System.Decimal))
        dtConsumos.Columns.Add("COSTO_MN", GetType(System.Decimal))
        dtConsumos.Columns.Add("COSTO_USD", GetType(System.Decimal))
        dtConsumos.Columns.Add("ULT_COSTO", GetType(System.Decimal))
        dtConsumos.Columns.Add("COSTO_PROM", GetType(System.Decimal))
        dtConsumos.Columns.Add("NUM_FACT",   GetType(System.Decimal))
        dtConsumos.Columns.Add("UNI_FACT", GetType(System.Decimal))
        dtConsumos.Columns.Add("NUM_DEVO", GetType(System.Decimal))
        dtConsumos.Columns.Add("UNI_DEVO", GetType(System.Decimal))
        dtConsumos.Columns.Add("NUM_CANC", GetType(System.Decimal))
        dtConsumos.Columns.Add("UNI_CANC", GetType(System.Decimal))
        dtConsumos.Columns.Add("ULT_ENT", GetType(System.String))
        dtConsumos.Columns.Add("FEC_ENT", GetType(System.String))
        dtConsumos.Columns.Add("ULT_FACT", GetType(System.String))
        dtConsumos.Columns.Add("FEC_FACT", GetType(System.String))
    End Sub

    ''' <summary>
    ''' Looks up designer columns by name, so renaming any Col... column in the designer breaks this
    ''' at form load.
    ''' </summary>
    Private Sub FormateaGrid()

        Grid.Columns("ColARTICULO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        Grid.Columns("ColNOMBRE").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColCOSTO_MN").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColCOSTO_USD").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColULT_COSTO").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        Grid.Columns("ColCOSTO_PROM").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

        Grid.Columns("ColARTICULO").DefaultCellStyle.BackColor = Color.LightYellow
        Grid.Columns("ColNOMBRE").DefaultCellStyle.BackColor = Color.LightYellow

        ' Sets the grid-wide default, which every column without its own font inherits.
        Grid.DefaultCellStyle.Font = New Font("Arial", 8.25, FontStyle.Regular)

    End Sub

    ''' <summary>
    ''' FormateaGrid runs before any data is bound, so its styles sit on the designer columns and
    ''' survive later DataSource changes.
    ''' </summary>
    Private Sub FrmMaxMin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormateaGrid()
        CrearDatatable()
        Conexiones.pubRellenarCboSucursales(CmbSucursal, False, New String() {})

    End Sub

    Private Sub FrmMaxMin_SizeChanged(sender As Object, e As EventArgs) Handles MyBase.SizeChanged
        ' Any error from the resize assignment is skipped, for example while the form is being
        ' built or is very small; with a form height of 700 and a frame of 120 the tab gets 530.
        On Error Resume Next
        SSTab.Height = Me.Height - FrameConsultas.Height - 50
    End Sub

    Private Sub CmdRefrescar_Click(sender As Object, e As EventArgs) Handles CmdRefrescar.Click
        RellenaGrid()
    End Sub

    Private Sub RellenaGrid()

        ' An empty SUCURSAL is passed as-is to the report call and stands for no branch filter.
        Dim SUCURSAL As String

        On Error GoTo L0
        SUCURSAL = ""
        If CmbSucursal.Text <> "" And CmbSucursal.Text <> "TODAS" And CmbSucursal.Text <> "TODOS" Then
            SUCURSAL = CmbSucursal.Text
        End If

        ' Dropping the old table first means a failed call leaves dtConsumos as Nothing while the
        ' grid keeps showing its previous source.
        dtConsumos = Nothing
        dtConsumos = Conexiones.ALM_SP_RPT_CLAS_X_MOV_1(SUCURSAL)
        Grid.DataSource = dtConsumos
        Me.Cursor = Cursors.Default
        Exit Sub

' The error path restores the cursor, closes the progress form and reports the message with this
' routine's title.
L0:
        Me.Cursor = Cursors.Default
        frmProgressBar.Close()
        MsgBox(Err.Description, , "Error ( GeneraReporteExistencias )")

    End Sub

    ''' <summary>
    ''' Same body as BtnExportarAExcel_Click_1 but without a Handles clause, so only the _1 version
    ''' is wired to the button.
    ''' </summary>
    Private Sub BtnExportarAExcel_Click(sender As Object, e As EventArgs)
        If MsgBox("Deseas exportar la informacion mostrada en el Grid a Microsoft Excel", vbQuestion + vbYesNo, "Exportar a Excel") = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Conexiones.Exporta_a_Excel(Grid)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    Private Sub CmdSalir_Click(sender As Object, e As EventArgs) Handles CmdSalir.Click
        Me.Close()
    End Sub

    Private Sub BtnExportarAExcel_Click_1(sender As Object, e As EventArgs) Handles BtnExportarAExcel.Click
        If MsgBox("Deseas exportar la informacion mostrada en el Grid a Microsoft Excel", vbQuestion + vbYesNo, "Exportar a Excel") = vbYes Then
            Me.Cursor = Cursors.WaitCursor
            Conexiones.Exporta_a_Excel(Grid)
            Me.Cursor = Cursors.Default
        End If
    End Sub

    ''' <summary>
    ''' Raised for each cell as it is formatted, so a row's coloring logic runs once per visible
    ''' cell rather than once per row.
    ''' </summary>
    Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs) Handles Grid.CellFormatting
        Dim TIPO As String
        Dim CLAVE As String
        On Error GoTo L0
        If Grid.Rows.Count < 0 Then
            Exit Sub
        End If
        ' Convert.ToString turns Nothing or DBNull into an empty string, which matches no branch
        ' below, so such cells keep the default color.
        TIPO = Convert.ToString(Grid.Rows(e.RowIndex).Cells("ColTIPO").Value)
        CLAVE = Convert.ToString(Grid.Rows(e.RowIndex).Cells("COLCLAVE").Value)
        ' UCase makes the match case-insensitive, so "c3" gets the same DarkKhaki as "C3"; values
        ' outside C1-C5 leave the cell unstyled.
        If UCase(TIPO) = "C1" Then
            Grid.Rows(e.RowIndex).Cells("ColTIPO").Style.BackColor = Color.LemonChiffon
        ElseIf UCase(TIPO) = "C2" Then
            Grid.Rows(e.RowIndex).Cells("ColTIPO").Style.BackColor = Color.PaleGoldenrod
        ElseIf UCase(TIPO) = "C3" Then
            Grid.Rows(e.RowIndex).Cells("ColTIPO").Style.BackColor = Color.DarkKhaki
        ElseIf UCase(TIPO) = "C4" Then
            Grid.Rows(e.RowIndex).Cells("ColTIPO").Style.BackColor = Color.Yellow
        ElseIf UCase(TIPO) = "C5" Then
            Grid.Rows(e.RowIndex).Cells("ColTIPO").Style.BackColor = Color.Gold
        End If

        ' CLAVE drives the color of both the CLAVE and CLASIFICACION cells of the row, for example
        ' "04" paints both LightCoral.
        If UCase(CLAVE) = "01" Then
            Grid.Rows(e.RowIndex).Cells("ColCLAVE").Style.BackColor = Color.SkyBlue
            Grid.Rows(e.RowIndex).Cells("ColCLASIFICACION").Style.BackColor = Color.SkyBlue
        ElseIf UCase(CLAVE) = "02" Then
            Grid.Rows(e.RowIndex).Cells("ColCLAVE").Style.BackColor = Color.SteelBlue
            Grid.Rows(e.RowIndex).Cells("ColCLASIFICACION").Style.BackColor = Color.SteelBlue
        ElseIf UCase(CLAVE) = "03" Then
            Grid.Rows(e.RowIndex).Cells("ColCLAVE").Style.BackColor = Color.LightGray
            Grid.Rows(e.RowIndex).Cells("ColCLASIFICACION").Style.BackColor = Color.LightGray
        ElseIf UCase(CLAVE) = "04" Then
            Grid.Rows(e.RowIndex).Cells("ColCLAVE").Style.BackColor = Color.LightCoral
            Grid.Rows(e.RowIndex).Cells("ColCLASIFICACION").Style.BackColor = Color.LightCoral
        ElseIf UCase(CLAVE) = "05" Then
            Grid.Rows(e.RowIndex).Cells("ColCLAVE").Style.BackColor = Color.Maroon
            Grid.Rows(e.RowIndex).Cells("ColCLASIFICACION").Style.BackColor = Color.Maroon
        End If
        Exit Sub

' Any error raised while styling a cell is shown in a message box and ends formatting for that
' cell.
L0:      MsgBox(Err.Description)
    End Sub

End Class
