Imports System.IO
Imports OfficeOpenXml

''' <summary>
''' Clasificación de artículos por movimiento, abierta desde el menú de la ventana principal.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PruebasClasificacionArtxMov

    ''' <summary>
    ''' The form is opened once for the fixture, and each test refreshes it with the sucursal it
    ''' needs.
    ''' </summary>
    Private forma As cyleDor.FrmClasificacionArtxMov

    <OneTimeSetUp>
    Public Sub Prepara()
        ' Sucursal 02 is added so the branch combo offers a second branch.
        Ejecuta("Insert Into Sucursales (Id_Empresa, Id_Sucursal, Nombre) Values ('01', '02', 'NORTE')")
        Dim sql = "Insert Into ClasificacionArtxMov (Id_Empresa, ID_SUCURSAL, ARTICULO, TIPO, CLAVE, CLASIFICACION, NOMBRE, EXISTENCIA, ULT_COSTO) " &
                  "Values ('01', @p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)"
        ' Two articles in 01 and A-100 again in 02. The lower-case "c3" checks that a type still
        ' gets its color regardless of case.
        Ejecuta(sql, "01", "A-100", "C1", "01", "ALTO MOVIMIENTO", "TORNILLO", 120.5D, 1.25D)
        Ejecuta(sql, "01", "A-200", "c3", "04", "SIN MOVIMIENTO", "TUERCA", 0D, 0.8D)
        Ejecuta(sql, "02", "A-100", "C5", "05", "OBSOLETO", "TORNILLO", 3D, 1.3D)

        forma = AbreDesdeMenu(Of cyleDor.FrmClasificacionArtxMov)("mnuClasificacionArtxMov")
    End Sub

    <OneTimeTearDown>
    Public Sub Termina()
        forma.Close()
        FormaPorOmision("MdiPrincipal").Close()
        Ejecuta("Delete From ClasificacionArtxMov")
        Ejecuta("Delete From Sucursales Where Id_Sucursal = '02'")
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return Campo(Of DataGridView)(forma, "Grid")
        End Get
    End Property

    Private Sub Refresca(ByVal sucursal As String)
        Campo(Of ComboBox)(forma, "CmbSucursal").SelectedItem = sucursal
        Campo(Of Button)(forma, "CmdRefrescar").PerformClick()
        Procesa()
    End Sub

    Private Function Colorea(ByVal fila As Integer, ByVal columna As String) As System.Drawing.Color
        ' Reading FormattedValue raises CellFormatting, so any coloring done there has happened
        ' before Style.BackColor is read, even though the grid is never painted.
        Dim unused = Grid.Rows(fila).Cells(columna).FormattedValue
        Return Grid.Rows(fila).Cells(columna).Style.BackColor
    End Function

    <Test>
    Public Sub ListaUnaSucursalOTodasConSusColores()
        ' TODAS comes first, followed by the branches in order.
        Assert.That(Campo(Of ComboBox)(forma, "CmbSucursal").Items.Cast(Of String), [Is].EqualTo({"TODAS", "01", "02"}))

        Refresca("01")
        Assert.That(Grid.Rows.Count, [Is].EqualTo(2))
        ' Within a branch, rows come in article order.
        Assert.That(Grid.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("ColARTICULO").Value), [Is].EqualTo({"A-100", "A-200"}))
        Assert.That(Grid.Rows(0).Cells("ColEXISTENCIA").Value, [Is].EqualTo(120.5D))
        Assert.That(Colorea(0, "COLTIPO"), [Is].EqualTo(System.Drawing.Color.LemonChiffon))
        Assert.That(Colorea(0, "COLCLAVE"), [Is].EqualTo(System.Drawing.Color.SkyBlue))
        Assert.That(Colorea(0, "ColCLASIFICACION"), [Is].EqualTo(System.Drawing.Color.SkyBlue))
        Assert.That(Colorea(1, "COLTIPO"), [Is].EqualTo(System.Drawing.Color.DarkKhaki))
        Assert.That(Colorea(1, "ColCLASIFICACION"), [Is].EqualTo(System.Drawing.Color.LightCoral))

        Refresca("TODAS")
        Assert.That(Grid.Rows.Count, [Is].EqualTo(3))
        ' When all branches are shown, the row from 02 comes last.
        Assert.That(Grid.Rows(2).Cells("ColID_SUCURSAL").Value, [Is].EqualTo("02"))
        Assert.That(Colorea(2, "COLTIPO"), [Is].EqualTo(System.Drawing.Color.Gold))
        Assert.That(Colorea(2, "COLCLAVE"), [Is].EqualTo(System.Drawing.Color.Maroon))
    End Sub

    <Test>
    Public Sub ExportaElGridAExcel()
        Refresca("TODAS")
        Dim archivo = Path.Combine(Path.GetTempPath(), "clasificacion_" & Guid.NewGuid().ToString("N") & ".xlsx")
        ' This scope receives the answer before the path, the opposite order from the invoice
        ' analysis export.
        Using New Dialogos(DialogResult.Yes, archivo)
            Campo(Of Button)(forma, "BtnExportarAExcel").PerformClick()
        End Using
        Try
            Using pkg As New ExcelPackage(New FileInfo(archivo))
                Dim hoja = pkg.Workbook.Worksheets(1)
                ' A header row plus one row per grid row, and one column per grid column.
                Assert.That(hoja.Dimension.End.Row, [Is].EqualTo(Grid.Rows.Count + 1))
                Assert.That(hoja.Dimension.End.Column, [Is].EqualTo(Grid.Columns.Count))
                For c = 0 To Grid.Columns.Count - 1
                    Assert.That(hoja.Cells(1, c + 1).Value, [Is].EqualTo(Grid.Columns(c).HeaderText))
                    For r = 0 To Grid.Rows.Count - 1
                        Dim esperado = Grid.Rows(r).Cells(c).Value
                        ' Database nulls must come out as empty cells.
                        If IsDBNull(esperado) Then
                            Assert.That(hoja.Cells(r + 2, c + 1).Value, [Is].Null)
                        Else
                            Assert.That(hoja.Cells(r + 2, c + 1).Value, [Is].EqualTo(esperado))
                        End If
                    Next
                Next
            End Using
        Finally
            ' The file is removed even when an assertion fails.
            File.Delete(archivo)
        End Try
    End Sub

    <Test>
    Public Sub SinBaseDeDatosMuestraElErrorYDevuelveElCursor()
        ' Port 1 on loopback with a 2-second timeout, so the refresh fails quickly.
        Using New OtraConexion("Data Source=127.0.0.1,1;Initial Catalog=cyledor;User ID=x;Password=x;Connect Timeout=2")
            Using mensajes As New Dialogos()
                ' Set beforehand so the check below shows that the error path puts the default
                ' cursor back.
                forma.Cursor = Cursors.WaitCursor
                Refresca("01")
                ' Exactly one message, and it has text, for the failed load.
                Assert.That(mensajes.Textos.Count, [Is].EqualTo(1))
                Assert.That(mensajes.Todos, [Is].Not.Empty)
            End Using
        End Using
        Assert.That(forma.Cursor, [Is].EqualTo(Cursors.Default))
    End Sub

End Class
