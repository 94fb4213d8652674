Imports System.IO
Imports System.IO.Compression
Imports OfficeOpenXml

''' <summary>
''' Análisis masivo de facturas CFDI, abierto desde el menú de la ventana principal.
''' </summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class PruebasAnalisisFacturas

    ''' <summary>
    ''' Temporary folder that holds every test file. It is created once in Prepara and removed with
    ''' its contents in Termina, and Carga drops it as a whole when called with no paths.
    ''' </summary>
    Private carpeta As String
    ''' <summary>
    ''' One form instance serves the whole fixture, so each test starts with Carga, which clears the
    ''' previous analysis before loading.
    ''' </summary>
    Private forma As cyleDor.FrmAnalisisMasivoFacturas

    ''' <summary>
    ''' Shared by F1.xml and F1_copia.xml so that the load meets the same UUID twice; Uuid2 belongs
    ''' only to F2.xml.
    ''' </summary>
    Private Const Uuid1 As String = "11111111-1111-1111-1111-111111111111"
    Private Const Uuid2 As String = "22222222-2222-2222-2222-222222222222"

    ''' Un CFDI 4.0 con un concepto por cada importe dado.
    Public Shared Function Cfdi(ByVal tipo As String, ByVal folio As String, ByVal rfc As String, ByVal nombre As String,
                                ByVal uuid As String, ByVal iva As Decimal, ParamArray importes() As Decimal) As String
        ' Invariant culture keeps the "0.00" formats using a dot separator whatever the thread
        ' culture is, so the generated XML is the same on any machine.
        Dim inv = Globalization.CultureInfo.InvariantCulture
        ' With no importes the sum is 0 and no Concepto is written, which is how PAGO1.xml ends up
        ' with SubTotal and Total of 0.00.
        Dim subtotal = importes.Sum()
        ' Each description is the folio followed by the concept's 1-based position: folio "9" with
        ' its single importe gives "Articulo 91", which the search test expects. Each concept's
        ' transfer tax is 16% of its importe.
        Dim conceptos = String.Concat(importes.Select(Function(imp, i) String.Format(inv,
            "<cfdi:Concepto ClaveProdServ=""01010101"" Cantidad=""1"" ClaveUnidad=""H87"" Descripcion=""Articulo {0}{1}"" " &
            "ValorUnitario=""{2:0.00}"" Importe=""{2:0.00}""><cfdi:Impuestos><cfdi:Traslados><cfdi:Traslado Impuesto=""002"" " &
            "Importe=""{3:0.00}""/></cfdi:Traslados></cfdi:Impuestos></cfdi:Concepto>", folio, i + 1, imp, imp * 0.16D)))
        ' Only a "P" comprobante gets the payments complement, with two payments adding up to
        ' 1500.50. The analysis reports that sum as PAGO1's Total even though its Total attribute
        ' is 0.00.
        Dim pagos = If(tipo <> "P", "", "<pago20:Pagos xmlns:pago20=""http://www.sat.gob.mx/Pagos20"">" &
            "<pago20:Pago Monto=""1000.00""/><pago20:Pago Monto=""500.50""/></pago20:Pagos>")
        ' Total is the subtotal plus the iva argument: for F1, 600 + 400 = 1000 and 1000 + 160 =
        ' 1160. The header tax uses iva as given, not the sum of the concept taxes.
        Return String.Format(inv,
            "<?xml version=""1.0"" encoding=""UTF-8""?><cfdi:Comprobante xmlns:cfdi=""http://www.sat.gob.mx/cfd/4"" " &
            "Version=""4.0"" Serie=""A"" Folio=""{0}"" Fecha=""2026-12-01T10:00:00"" SubTotal=""{1:0.00}"" Total=""{2:0.00}"" " &
            "Moneda=""MXN"" TipoDeComprobante=""{3}"" FormaPago=""03"" MetodoPago=""PUE"">" &
            "<cfdi:Emisor Rfc=""{4}"" Nombre=""{5}""/><cfdi:Receptor Rfc=""CYL010101AB1"" Nombre=""CYLEDOR"" UsoCFDI=""G03""/>" &
            "<cfdi:Conceptos>{6}</cfdi:Conceptos><cfdi:Impuestos><cfdi:Traslados><cfdi:Traslado Impuesto=""002"" Importe=""{7:0.00}""/>" &
            "</cfdi:Traslados></cfdi:Impuestos><cfdi:Complemento>{8}<tfd:TimbreFiscalDigital xmlns:tfd=""http://www.sat.gob.mx/TimbreFiscalDigital"" " &
            "UUID=""{9}"" FechaTimbrado=""2026-12-01T10:05:00""/></cfdi:Complemento></cfdi:Comprobante>",
            folio, subtotal, subtotal + iva, tipo, rfc, nombre, conceptos, iva, pagos, uuid)
    End Function

    <OneTimeSetUp>
    Public Sub Prepara()
        ' A GUID in "N" format keeps separate runs from sharing a folder.
        carpeta = Path.Combine(Path.GetTempPath(), "PruebasCfdi_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(carpeta)
        File.WriteAllText(Path.Combine(carpeta, "F1.xml"), Cfdi("I", "1", "AAA010101AAA", "PROVEEDOR UNO", Uuid1, 160D, 600D, 400D))
        File.WriteAllText(Path.Combine(carpeta, "F2.xml"), Cfdi("I", "2", "AAA010101AAA", "PROVEEDOR UNO", Uuid2, 80D, 500D))
        ' A type "E" document: 100 + 16 gives the 116 expected as the provider's Total NC.
        File.WriteAllText(Path.Combine(carpeta, "NC1.xml"), Cfdi("E", "3", "AAA010101AAA", "PROVEEDOR UNO", "33333333-3333-3333-3333-333333333333", 16D, 100D))
        File.WriteAllText(Path.Combine(carpeta, "PAGO1.xml"), Cfdi("P", "4", "AAA010101AAA", "PROVEEDOR UNO", "44444444-4444-4444-4444-444444444444", 0D))
        ' Same content and UUID as F1.xml, so exactly one of the two must be flagged DUPLICADO.
        File.WriteAllText(Path.Combine(carpeta, "F1_copia.xml"), Cfdi("I", "1", "AAA010101AAA", "PROVEEDOR UNO", Uuid1, 160D, 600D, 400D))
        ' Well-formed XML without a CFDI root: it yields no invoice row and exactly one ERROR
        ' entry.
        File.WriteAllText(Path.Combine(carpeta, "otro.xml"), "<?xml version=""1.0""?><Catalogo><Articulo/></Catalogo>")
        ' The zip checks that archives are read. F9.xml comes only from inside it, and the sibling
        ' F9.pdf entry is what gives F9 the PDF value "Sí".
        Using zip = ZipFile.Open(Path.Combine(carpeta, "lote.zip"), ZipArchiveMode.Create)
            Using w As New StreamWriter(zip.CreateEntry("F9.xml").Open())
                w.Write(Cfdi("I", "9", "BBB020202BBB", "PROVEEDOR DOS", "99999999-9999-9999-9999-999999999999", 320D, 2000D))
            End Using
            Using w As New StreamWriter(zip.CreateEntry("F9.pdf").Open())
                w.Write("%PDF-1.4")
            End Using
        End Using

        forma = AbreDesdeMenu(Of cyleDor.FrmAnalisisMasivoFacturas)("mnuAnalisisFacturas")
    End Sub

    <OneTimeTearDown>
    Public Sub Termina()
        forma.Close()
        FormaPorOmision("MdiPrincipal").Close()
        Directory.Delete(carpeta, True)
    End Sub

    ''' Limpia el análisis y suelta la carpeta de prueba sobre la pantalla, como un arrastre.
    Private Function Carga(ByVal ParamArray rutas() As String) As Dialogos
        ' btnLimpiar asks for confirmation, and a Yes answer is what empties the tables, as
        ' LimpiarPideConfirmacionYVaciaElAnalisis shows with both answers.
        Using New Dialogos(DialogResult.Yes)
            Campo(Of Button)(forma, "btnLimpiar").PerformClick()
        End Using
        Dim mensajes As New Dialogos()
        Dim datos As New DataObject(DataFormats.FileDrop, If(rutas.Length = 0, {carpeta}, rutas))
        ' The drag-drop handler is called directly with a FileDrop payload of full paths, the same
        ' shape a real drag delivers.
        Invoca(forma, "Forma_DragDrop", forma, New DragEventArgs(datos, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Procesa()
        mensajes.Dispose()
        Return mensajes
    End Function

    Private ReadOnly Property Tabla(ByVal nombre As String) As DataTable
        Get
            Return Campo(Of DataTable)(forma, nombre)
        End Get
    End Property

    Private Function Factura(ByVal archivo As String) As DataRow
        ' Single throws unless exactly one row has that file name. That holds here because every
        ' file name in the folder and in the zip is distinct.
        Return Tabla("dtFacturas").Select("Archivo = '" & archivo & "'").Single()
    End Function

    Private Function Etiqueta(ByVal nombre As String) As String
        Return Campo(Of ToolStripStatusLabel)(forma, nombre).Text
    End Function

    <Test>
    Public Sub CargaElLoteConDuplicadoErroresYTotales()
        ' The connection string points at port 1 on loopback with a 2-second timeout, so the ERP
        ' lookup cannot succeed. Its failure has to show up as a warning rather than stop the
        ' load.
        Using New OtraConexion("Data Source=127.0.0.1,1;Initial Catalog=cyledor;User ID=x;Password=x;Connect Timeout=2")
            Carga()
        End Using

        Dim facturas = Tabla("dtFacturas")
        ' Six rows: F1, F1_copia, F2, NC1, PAGO1 and F9 from the zip. Neither otro.xml nor the PDF
        ' adds a row.
        Assert.That(facturas.Rows.Count, [Is].EqualTo(6))
        ' De los dos con el mismo UUID, el primero que se lee queda OK y el otro DUPLICADO.
        Dim copias = facturas.Select("UUID = '" & Uuid1 & "'", "Estatus Desc")
        Assert.That(copias.Select(Function(r) r("Estatus")), [Is].EqualTo({"OK", "DUPLICADO"}))
        Assert.That(Factura("F1.xml")("Conceptos"), [Is].EqualTo(2))
        Assert.That(Factura("F1.xml")("Total"), [Is].EqualTo(1160D))
        Assert.That(Factura("NC1.xml")("Tipo"), [Is].EqualTo("E - Egreso (NC)"))
        ' 1000.00 + 500.50 from the two Pago elements.
        Assert.That(Factura("PAGO1.xml")("Total"), [Is].EqualTo(1500.5D))
        Assert.That(Factura("F9.xml")("PDF"), [Is].EqualTo("Sí"))
        Assert.That(Factura("F2.xml")("PDF"), [Is].EqualTo("—"))

        Dim errores = Tabla("dtErrores")
        Assert.That(errores.Select("Tipo = 'ERROR' And Archivo = 'otro.xml'").Length, [Is].EqualTo(1))
        ' The duplicate is reported as an AVISO, not as an ERROR.
        Assert.That(errores.Select("Tipo = 'AVISO' And Archivo = '" & copias(1)("Archivo").ToString() & "'").Length, [Is].EqualTo(1))
        Assert.That(errores.Select("Tipo = 'AVISO' And Archivo = '(conexión ERP)'").Length, [Is].EqualTo(1))
        ' Three entries: the ERROR for otro.xml, the duplicate's AVISO and the ERP connection
        ' AVISO.
        Assert.That(Campo(Of TabPage)(forma, "tpErrores").Text, [Is].EqualTo("Errores y avisos (3)"))
        ' With the ERP unreachable, no invoice can get an order number.
        Assert.That(facturas.Rows.Cast(Of DataRow).All(Function(r) r("OC").ToString() = ""))

        Dim proveedores = Tabla("dtProveedores")
        Dim uno = proveedores.Select("RFC = 'AAA010101AAA'").Single()
        ' The duplicate copy is left out of the provider totals, so there are two facturas and
        ' Total = 1160 + 580 (500 + 80) = 1740.
        Assert.That(uno("Facturas"), [Is].EqualTo(2))
        Assert.That(uno("Notas Crédito"), [Is].EqualTo(1))
        Assert.That(uno("Total"), [Is].EqualTo(1740D))
        Assert.That(uno("Total NC"), [Is].EqualTo(116D))
        Assert.That(proveedores.Select("RFC = 'BBB020202BBB'").Single()("Total"), [Is].EqualTo(2320D))

        ' The counts leave out the duplicate, so the facturas are F1, F2 and F9.
        Assert.That(Etiqueta("tslFacturas"), [Is].EqualTo("Facturas: 3  |  NC: 1  |  Pagos: 1"))
        ' Only facturas are summed: 1000 + 500 + 2000 = 3500, leaving out the NC, the payment and
        ' the duplicate. The total is 1160 + 580 + 2320 = 4060 in the same way.
        Assert.That(Etiqueta("tslSubtotal"), [Is].EqualTo("Subtotal: " & 3500D.ToString("C2")))
        Assert.That(Etiqueta("tslTotal"), [Is].EqualTo("Total: " & 4060D.ToString("C2")))
        Assert.That(Etiqueta("tslAvisos"), [Is].EqualTo("1 duplicada(s), 1 con error"))
    End Sub

    <Test>
    Public Sub LaRevisionContraElErpLlenaOcYProveedor()
        ' Three links for Uuid1 with one order repeated. The expected OC value lists each order
        ' once, joined by ", ".
        Ejecuta("Insert Into rel_pedidos_xml (UUID, Pedido) Values (@p0, '0000000100'), (@p0, '0000000100'), (@p0, '0000000205')", Uuid1)
        ' The RFC is stored in lower case, yet F1.xml's upper-case RFC must still be matched
        ' against it.
        Ejecuta("Insert Into Proveedores (Id_Empresa, Proveedor, Nombre, Rfc) Values ('01', 'P001', 'PROVEEDOR UNO', 'aaa010101aaa')")
        Try
            Carga()
        Finally
            Ejecuta("Delete From rel_pedidos_xml")
            Ejecuta("Delete From Proveedores Where Proveedor = 'P001'")
        End Try
        Assert.That(Tabla("dtErrores").Select("Archivo = '(conexión ERP)'"), [Is].Empty)
        Assert.That(Factura("F1.xml")("OC"), [Is].EqualTo("0000000100, 0000000205"))
        Assert.That(Factura("F2.xml")("OC"), [Is].EqualTo(""))
        Assert.That(Factura("F2.xml")("Prov ERP"), [Is].EqualTo("Sí"))
        ' BBB020202BBB has no row in Proveedores.
        Assert.That(Factura("F9.xml")("Prov ERP"), [Is].EqualTo("NO"))
        Assert.That(Tabla("dtProveedores").Select("RFC = 'AAA010101AAA'").Single()("Prov ERP"), [Is].EqualTo("Sí"))
    End Sub

    <Test>
    Public Sub LaBusquedaFiltraYLosConceptosSiguenALaFactura()
        Carga()
        Dim grid = Campo(Of DataGridView)(forma, "dgvFacturas")
        Dim conceptos = Campo(Of DataGridView)(forma, "dgvConceptos")

        ' Matches only PROVEEDOR DOS regardless of case, leaving F9.xml.
        Campo(Of TextBox)(forma, "txtBuscar").Text = "proveedor dos"
        Procesa()
        Assert.That(grid.Rows.Count, [Is].EqualTo(1))
        ' Moving the current cell is what makes dgvConceptos switch to that invoice's concepts.
        grid.CurrentCell = grid.Rows(0).Cells("Archivo")
        Procesa()
        Assert.That(conceptos.Rows.Count, [Is].EqualTo(1))
        Assert.That(conceptos.Rows(0).Cells("Descripción").Value, [Is].EqualTo("Articulo 91"))

        Campo(Of TextBox)(forma, "txtBuscar").Text = "F1"
        Procesa()
        ' "F1" matches both F1.xml and F1_copia.xml. Each has two concepts, so the row order does
        ' not matter here.
        Assert.That(grid.Rows.Count, [Is].EqualTo(2))
        grid.CurrentCell = grid.Rows(0).Cells("Archivo")
        Procesa()
        Assert.That(conceptos.Rows.Count, [Is].EqualTo(2))

        Campo(Of TextBox)(forma, "txtBuscar").Text = ""
        Procesa()
        ' Empty text removes the filter and brings back all six rows.
        Assert.That(grid.Rows.Count, [Is].EqualTo(6))
    End Sub

    <Test>
    Public Sub LimpiarPideConfirmacionYVaciaElAnalisis()
        Carga()
        Using New Dialogos(DialogResult.No)
            Campo(Of Button)(forma, "btnLimpiar").PerformClick()
        End Using
        ' Answering No leaves every row in place.
        Assert.That(Tabla("dtFacturas").Rows.Count, [Is].EqualTo(6))
        Using New Dialogos(DialogResult.Yes)
            Campo(Of Button)(forma, "btnLimpiar").PerformClick()
        End Using
        For Each nombre In {"dtFacturas", "dtConceptos", "dtErrores", "dtProveedores"}
            Assert.That(Tabla(nombre).Rows.Count, [Is].EqualTo(0), nombre)
        Next
        ' With nothing loaded, the label drops its NC and Pagos parts and the tab title loses its
        ' count.
        Assert.That(Etiqueta("tslFacturas"), [Is].EqualTo("Facturas: 0"))
        Assert.That(Campo(Of TabPage)(forma, "tpErrores").Text, [Is].EqualTo("Errores y avisos"))
    End Sub

    <Test>
    Public Sub SinArchivosNuevosOSinXmlAvisa()
        ' Loads only F1.xml, so dropping it again brings nothing new.
        Carga(Path.Combine(carpeta, "F1.xml"))
        Dim mensajes As New Dialogos()
        ' The drop is repeated outside Carga so the clear is skipped and the file is still loaded.
        Invoca(forma, "Forma_DragDrop", forma, New DragEventArgs(New DataObject(DataFormats.FileDrop, {Path.Combine(carpeta, "F1.xml")}), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        Procesa()
        mensajes.Dispose()
        Assert.That(mensajes.Todos, Does.Contain("ya estaban cargados"))
        Assert.That(Tabla("dtFacturas").Rows.Count, [Is].EqualTo(1))

        ' An empty subfolder inside the test folder; dropping it finds no XML at all.
        Dim vacia = Path.Combine(carpeta, "vacia")
        Directory.CreateDirectory(vacia)
        Assert.That(Carga(vacia).Todos, Does.Contain("No se encontraron archivos XML"))
    End Sub

    <Test>
    Public Sub ExportaElAnalisisAExcel()
        Carga()
        Dim destino = Path.Combine(carpeta, "exporta")
        Directory.CreateDirectory(destino)
        Dim archivo = Path.Combine(destino, "analisis.xlsx")
        ' The target path and a No answer go to the dialogs raised by the export, and the success
        ' message must appear while this scope is open.
        Using mensajes As New Dialogos(archivo, DialogResult.No)
            Campo(Of Button)(forma, "btnExportar").PerformClick()
            Assert.That(mensajes.Todos, Does.Contain("Archivo generado correctamente"))
        End Using

        Using pkg As New ExcelPackage(New FileInfo(archivo))
            Dim hojas = pkg.Workbook.Worksheets.Select(Function(h) h.Name).ToArray()
            ' The sheet order is part of the expected output.
            Assert.That(hojas, [Is].EqualTo({"Resumen", "Conceptos", "Por Proveedor", "Errores y Avisos"}))
            Dim resumen = pkg.Workbook.Worksheets("Resumen")
            ' The header plus the six invoice rows.
            Assert.That(resumen.Dimension.End.Row, [Is].EqualTo(7))
            ' Columns are found by their header text, so these checks do not depend on column
            ' order.
            Dim colTotal = Enumerable.Range(1, resumen.Dimension.End.Column).First(Function(c) CStr(resumen.Cells(1, c).Value) = "Total")
            Dim colArchivo = Enumerable.Range(1, resumen.Dimension.End.Column).First(Function(c) CStr(resumen.Cells(1, c).Value) = "Archivo")
            Dim filaF9 = Enumerable.Range(2, 6).First(Function(r) CStr(resumen.Cells(r, colArchivo).Value) = "F9.xml")
            Assert.That(Convert.ToDecimal(resumen.Cells(filaF9, colTotal).Value), [Is].EqualTo(2320D))
            ' The header plus seven concepts: two each from F1 and F1_copia, one each from F2, NC1
            ' and F9, and none from PAGO1.
            Assert.That(pkg.Workbook.Worksheets("Conceptos").Dimension.End.Row, [Is].EqualTo(8))
        End Using
    End Sub

    ''' <summary>
    ''' libc descriptor calls used to point the process's standard output at a file and back again.
    ''' </summary>
    Private Declare Function dup Lib "libc" (ByVal fd As Integer) As Integer
    Private Declare Function dup2 Lib "libc" (ByVal fd As Integer, ByVal fd2 As Integer) As Integer

    ''' "Abrir carpeta" arranca explorer.exe desde PATH (stubs/Explorer, como lo pone iniciar.sh); lo que
    ''' el sustituto escribe en la salida estándar, que hereda del programa, queda en un archivo.
    <Test>
    Public Sub AbrirCarpetaLlegaAlExplorerConLaRutaDeLaFactura()
        Carga()
        Dim grid = Campo(Of DataGridView)(forma, "dgvFacturas")
        grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells("Archivo").Value) = "F2.xml").Cells("Archivo")
        ' dup(1) keeps a copy of the current stdout descriptor so it can be restored afterwards.
        Dim salida = Path.Combine(carpeta, "explorer.txt"), consola = dup(1)
        Using archivo = File.Create(salida)
            ' Descriptor 1 now writes into explorer.txt, and a child process started by the click
            ' inherits it.
            dup2(archivo.SafeFileHandle.DangerousGetHandle().ToInt32(), 1)
            Try
                Campo(Of ToolStripMenuItem)(forma, "mnuAbrirCarpeta").PerformClick()
            Finally
                ' Restored in Finally so a failing click does not leave the runner's own output
                ' going into the file.
                dup2(consola, 1)
            End Try
        End Using
        Dim texto = ""
        ' The child process runs on its own, so the file is polled up to 50 times at 100 ms
        ' intervals, about 5 seconds, until something has been written.
        For i = 1 To 50
            texto = File.ReadAllText(salida)
            If texto <> "" Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.That(texto, [Is].EqualTo("explorer.exe: abre la carpeta " & carpeta & " y selecciona F2.xml" & vbLf))
        ' Opening the folder must not close or hide the analysis window.
        Assert.That(forma.Visible, [Is].True)
    End Sub

End Class
