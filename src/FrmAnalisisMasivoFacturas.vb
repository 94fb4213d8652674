' Loads CFDI invoice XML files from picked files, folders, ZIP archives or drag and drop, parses
' each into in-memory DataTables, checks them against an ERP database and exports the result to an
' Excel workbook. ProcesarRutas gathers the XML paths and extracts ZIPs. It hands each path not
' yet seen to ParsearCfdi, then runs VerificarContraERP to fill the OC and Prov ERP columns, and
' finally RecalcularTodo to rebuild the supplier summary and the status bar. ParsearCfdi gives
' each invoice an increasing Id, and the concept rows keep that Id so that the selected invoice
' can filter its lines. CrearTablas must run before the grids are bound, because column setup and
' positional row inserts depend on its column order and names.
Imports System.Data.SqlClient
Imports System.Globalization
Imports System.IO
Imports System.IO.Compression
Imports System.Xml
Imports OfficeOpenXml
Imports OfficeOpenXml.Table

Public Class FrmAnalisisMasivoFacturas

    ' --- Tablas en memoria (DataTables) -------------------------------------
    Private dtFacturas As DataTable
    ''' <summary>
    ''' Each row carries the IdFactura of the dtFacturas row it came from, and the grid shows it
    ''' through DefaultView so a RowFilter can restrict it to the selected invoice.
    ''' </summary>
    Private dtConceptos As DataTable
    ''' <summary>
    ''' Rows are tagged "ERROR" or "AVISO" in Tipo; RecalcularTotales counts only the ERROR rows,
    ''' while the tab caption counts both.
    ''' </summary>
    Private dtErrores As DataTable
    ''' <summary>
    ''' Never updated in place: RecalcularProveedores clears it and rebuilds it from dtFacturas on
    ''' every recalculation.
    ''' </summary>
    Private dtProveedores As DataTable

    ''' <summary>
    ''' The search text is applied as this BindingSource's Filter, so the grid, CurrentRow and
    ''' DataBoundItem all follow the filtered view rather than the raw table.
    ''' </summary>
    Private bsFacturas As New BindingSource()

    ' Rutas ya cargadas para evitar procesar dos veces el mismo archivo
    Private ReadOnly rutasCargadas As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)

    ' Contador para asignar Id a cada factura -> relaciona facturas con conceptos
    Private contadorId As Integer = 0

    ' ========================================================================
    ' FORMA
    ' ========================================================================
    Private Sub FrmAnalisisMasivoFacturas_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Must run first, since the bindings below need the tables and ConfiguraColumnasFacturas
        ' looks up grid columns by name.
        CrearTablas()

        ' Facturas se enlaza con la grilla vía BindingSource (para poder filtrar)
        bsFacturas.DataSource = dtFacturas
        ' AutoGenerateColumns creates one grid column per DataTable column, named after its
        ' ColumnName; those names are what the later Columns("...") lookups rely on.
        dgvFacturas.AutoGenerateColumns = True
        dgvFacturas.DataSource = bsFacturas

        ' Conceptos, errores y proveedores se enlazan directamente (se filtran
        ' por DefaultView.RowFilter según lo que esté seleccionado)
        dgvConceptos.DataSource = dtConceptos.DefaultView
        dgvErrores.DataSource = dtErrores.DefaultView
        dgvProveedores.DataSource = dtProveedores.DefaultView

        ' The four grids get the same read-only look, so that changes to ConfiguraGrid affect all
        ' of them.
        ConfiguraGrid(dgvFacturas)
        ConfiguraGrid(dgvConceptos)
        ConfiguraGrid(dgvErrores)
        ConfiguraGrid(dgvProveedores)

        ' Has to follow the DataSource assignments, because the grid columns it formats exist only
        ' once binding has generated them.
        ConfiguraColumnasFacturas()

        ' Al inicio no hay factura seleccionada: no se muestra ningún concepto
        dtConceptos.DefaultView.RowFilter = "IdFactura = -1"

        ' Se aceptan archivos arrastrados sobre la forma, el grid principal y el
        ' SplitContainer; todos usan los mismos manejadores de arrastre.
        Me.AllowDrop = True
        ' The form's own drag events are wired with Handles; the grid and the split container are
        ' wired here because a drop lands on the control under the cursor, not on the form.
        dgvFacturas.AllowDrop = True
        Split1.AllowDrop = True
        AddHandler dgvFacturas.DragEnter, AddressOf Forma_DragEnter
        AddHandler dgvFacturas.DragDrop, AddressOf Forma_DragDrop
        AddHandler Split1.DragEnter, AddressOf Forma_DragEnter
        AddHandler Split1.DragDrop, AddressOf Forma_DragDrop
    End Sub

    ''' <summary>
    ''' Column order here is a contract: ParsearCfdi and RecalcularProveedores add rows positionally
    ''' with Rows.Add(values...), so inserting or moving a column means changing those calls in the
    ''' same order.
    ''' </summary>
    Private Sub CrearTablas()
        ' --- Facturas (resumen) ---
        dtFacturas = New DataTable("Facturas")
        With dtFacturas.Columns
            .Add("Id", GetType(Integer))
            .Add("Estatus", GetType(String))
            .Add("Archivo", GetType(String))
            .Add("Tipo", GetType(String))
            .Add("Serie", GetType(String))
            .Add("Folio", GetType(String))
            .Add("Fecha", GetType(DateTime))
            .Add("RFC Emisor", GetType(String))
            .Add("Proveedor", GetType(String))
            .Add("Descripción", GetType(String))
            ' Number of Concepto nodes read for the invoice, not a sum of quantities.
            .Add("Conceptos", GetType(Integer))
            .Add("Subtotal", GetType(Decimal))
            .Add("Descuento", GetType(Decimal))
            .Add("IVA", GetType(Decimal))
            .Add("IEPS", GetType(Decimal))
            .Add("Ret ISR", GetType(Decimal))
            .Add("Ret IVA", GetType(Decimal))
            .Add("Total", GetType(Decimal))
            .Add("Moneda", GetType(String))
            .Add("TC", GetType(Decimal))
            .Add("Forma Pago", GetType(String))
            .Add("Método Pago", GetType(String))
            .Add("Uso CFDI", GetType(String))
            .Add("UUID", GetType(String))
            ' Kept as text, so it is neither date-formatted in the grid nor exported as a date
            ' cell.
            .Add("Fecha Timbrado", GetType(String))
            ' OC and Prov ERP start empty when parsed; only VerificarContraERP fills them.
            .Add("OC", GetType(String))
            .Add("Prov ERP", GetType(String))
            ' Holds the display text "Sí" or "—" depending on whether a same-named PDF sat beside
            ' the XML at parse time.
            .Add("PDF", GetType(String))
            .Add("RFC Receptor", GetType(String))
            .Add("Receptor", GetType(String))
            .Add("Versión", GetType(String))
            ' Full path of the XML, which is the extracted temp copy for files taken from a ZIP;
            ' hidden in the grid but used by the PDF, open-file and open-folder actions.
            .Add("Ruta", GetType(String))
        End With

        ' --- Conceptos (detalle, con relación a la factura por Id) ---
        dtConceptos = New DataTable("Conceptos")
        With dtConceptos.Columns
            ' Matches dtFacturas.Id; the export uses this link to copy invoice data onto each
            ' concept line.
            .Add("IdFactura", GetType(Integer))
            .Add("Renglón", GetType(Integer))
            .Add("Clave Prod/Serv", GetType(String))
            .Add("No. Ident.", GetType(String))
            .Add("Cantidad", GetType(Decimal))
            .Add("Unidad", GetType(String))
            .Add("Descripción", GetType(String))
            .Add("Valor Unitario", GetType(Decimal))
            .Add("Descuento", GetType(Decimal))
            .Add("IVA", GetType(Decimal))
            .Add("Importe", GetType(Decimal))
        End With

        ' --- Errores y avisos ---
        dtErrores = New DataTable("Errores")
        With dtErrores.Columns
            .Add("Tipo", GetType(String))
            .Add("Archivo", GetType(String))
            .Add("Detalle", GetType(String))
        End With

        ' --- Totales por proveedor (se agrupan por RFC del emisor) ---
        dtProveedores = New DataTable("Proveedores")
        With dtProveedores.Columns
            .Add("RFC", GetType(String))
            .Add("Proveedor", GetType(String))
            ' Counts of I-type invoices and E-type credit notes respectively; other types add
            ' neither.
            .Add("Facturas", GetType(Integer))
            .Add("Notas Crédito", GetType(Integer))
            .Add("Subtotal", GetType(Decimal))
            .Add("IVA", GetType(Decimal))
            .Add("Total", GetType(Decimal))
            .Add("Total NC", GetType(Decimal))
            ' Taken from the first OK invoice seen for the RFC, so it reflects the ERP check as of
            ' the last VerificarContraERP run.
            .Add("Prov ERP", GetType(String))
        End With
    End Sub

    ''' <summary>
    ''' Shared setup for the four grids: no editing, adding or deleting, column reordering allowed,
    ''' and whole-row selection.
    ''' </summary>
    Private Sub ConfiguraGrid(ByVal dgv As DataGridView)
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToDeleteRows = False
        dgv.ReadOnly = True
        dgv.AllowUserToOrderColumns = True
        dgv.RowHeadersVisible = False
        dgv.BackgroundColor = Color.White
        dgv.BorderStyle = BorderStyle.None
        ' With visual styles enabled the header BackColor and ForeColor set below would be
        ' ignored, so this must stay False.
        dgv.EnableHeadersVisualStyles = False
        dgv.ColumnHeadersDefaultCellStyle.BackColor = ColorTranslator.FromHtml("#400040")
        dgv.ColumnHeadersDefaultCellStyle.ForeColor = Color.White
        dgv.ColumnHeadersDefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8.25!, FontStyle.Bold)
        dgv.AlternatingRowsDefaultCellStyle.BackColor = ColorTranslator.FromHtml("#F4EFF4")
        dgv.DefaultCellStyle.Font = New System.Drawing.Font("Tahoma", 8.25!)
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
    End Sub

    ''' <summary>
    ''' Works on the generated grid columns, so every name used here must match a column created in
    ''' CrearTablas.
    ''' </summary>
    Private Sub ConfiguraColumnasFacturas()
        With dgvFacturas
            'Oculta columnas que no interesan en el grid (los datos siguen estando)
            .Columns("Id").Visible = False
            .Columns("Ruta").Visible = False

            For Each col As DataGridViewColumn In .Columns
                ' The type name is compared as a string; only Decimal and DateTime columns of the
                ' invoice grid get special formatting.
                Select Case col.ValueType.ToString()
                    Case "System.Decimal"
                        ' N2 shows two decimals with the current culture's separators; the stored
                        ' value keeps full precision.
                        col.DefaultCellStyle.Format = "N2"
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                    Case "System.DateTime"
                        ' Only the date part is shown; any time from the CFDI Fecha attribute
                        ' stays in the data.
                        col.DefaultCellStyle.Format = "dd/MM/yyyy"
                End Select
            Next

            'Anchos más cómodos para las columnas largas
            .Columns("Descripción").Width = 320
            .Columns("Proveedor").Width = 200
            .Columns("UUID").Width = 230
            .Columns("Archivo").Width = 140
        End With

        'Formato a las grillas de conceptos y proveedores
        For Each col As DataGridViewColumn In dgvConceptos.Columns
            ' These grids compare against the Type itself, which gives the same result as the
            ' string check above.
            If col.ValueType Is GetType(Decimal) Then
                col.DefaultCellStyle.Format = "N2"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        ' IdFactura is an internal link value, hidden like Id in the invoice grid.
        dgvConceptos.Columns("IdFactura").Visible = False
        dgvConceptos.Columns("Descripción").Width = 450

        For Each col As DataGridViewColumn In dgvProveedores.Columns
            If col.ValueType Is GetType(Decimal) Then
                col.DefaultCellStyle.Format = "N2"
                col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            End If
        Next
        dgvProveedores.Columns("Proveedor").Width = 320

        dgvErrores.Columns("Detalle").Width = 700
        dgvErrores.Columns("Archivo").Width = 200
    End Sub

    ' ========================================================================
    ' CARGA DE ARCHIVOS (botones, drag & drop)
    ' ========================================================================
    Private Sub btnCargarXml_Click(sender As Object, e As EventArgs) Handles btnCargarXml.Click
        ' Every selected file is passed to the same ProcesarRutas path used by drag and drop.
        If ofdXml.ShowDialog() = DialogResult.OK Then
            ProcesarRutas(ofdXml.FileNames)
        End If
    End Sub

    Private Sub btnCargarCarpeta_Click(sender As Object, e As EventArgs) Handles btnCargarCarpeta.Click
        If fbdCarpeta.ShowDialog() = DialogResult.OK Then
            ' The folder goes through as a single path; ProcesarRutas expands it and follows
            ' chkSubcarpetas for recursion.
            ProcesarRutas(New String() {fbdCarpeta.SelectedPath})
        End If
    End Sub

    ''' <summary>
    ''' Only file drops get the Copy effect; any other data leaves Effect at None, so the drop is
    ''' refused and DragDrop never fires.
    ''' </summary>
    Private Sub Forma_DragEnter(sender As Object, e As DragEventArgs) Handles Me.DragEnter
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub Forma_DragDrop(sender As Object, e As DragEventArgs) Handles Me.DragDrop
        ' FileDrop data is an array of full paths, which can mix files and folders.
        Dim rutas() As String = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
        ProcesarRutas(rutas)
    End Sub

    ''' Recibe una lista de archivos / carpetas, los normaliza a archivos XML (si el
    ''' usuario entregó ZIPs, los descomprime) y los parsea e incorpora al análisis.
    Private Sub ProcesarRutas(ByVal rutas As IEnumerable(Of String))
        Dim archivosXml As New List(Of String)
        ' Read once per batch, so the checkbox state at drop time applies to every folder in it,
        ' including its ZIP search.
        Dim subcarpetas As SearchOption =
            If(chkSubcarpetas.Checked, SearchOption.AllDirectories, SearchOption.TopDirectoryOnly)

        Try
            ' Every exit from the Try, including the early Exit Sub below, passes through Finally,
            ' so the cursor is always restored.
            Me.Cursor = Cursors.WaitCursor

            '### Recolecta todos los XML involucrados en lo que se seleccionó/arrastró
            For Each ruta In rutas
                If IO.Directory.Exists(ruta) Then
                    ' XML files found directly in the folder keep their real paths; those inside
                    ' ZIPs get temp-folder paths, so the same invoice loaded both ways is caught
                    ' only by the UUID check.
                    archivosXml.AddRange(IO.Directory.GetFiles(ruta, "*.xml", subcarpetas))
                    For Each zip In IO.Directory.GetFiles(ruta, "*.zip", subcarpetas)
                        archivosXml.AddRange(ExtraerZip(zip))
                    Next
                ElseIf IO.File.Exists(ruta) Then
                    ' The extension check ignores case; other extensions, and paths that are
                    ' neither an existing file nor a folder, are skipped without notice.
                    Select Case Path.GetExtension(ruta).ToLowerInvariant()
                        Case ".xml"
                            archivosXml.Add(ruta)
                        Case ".zip"
                            archivosXml.AddRange(ExtraerZip(ruta))
                        Case ".pdf"
                            'Los PDF no se cargan directo, se detectan solos al leer el XML
                            Continue For
                    End Select
                End If
            Next

            If archivosXml.Count = 0 Then
                MsgBox("No se encontraron archivos XML en lo seleccionado.",
                       MsgBoxStyle.Information, "Sin archivos")
                ' Nothing is parsed or recalculated in this case, but Finally still resets the
                ' cursor.
                Exit Sub
            End If

            '### Parsea y agrega, evitando duplicar una ruta ya cargada
            Dim nuevos As Integer = 0
            For Each archivo In archivosXml
                ' Paths are compared ignoring case, so re-dropping a ZIP (which re-extracts to the
                ' same temp paths) or the same XML adds nothing new.
                If rutasCargadas.Contains(archivo) Then Continue For
                ' Marked before parsing, so a file that fails to parse is also remembered and is
                ' not retried until Limpiar clears the set.
                rutasCargadas.Add(archivo)
                ' ParsearCfdi records its own failures in dtErrores, so one bad file does not stop
                ' the rest of the batch.
                ParsearCfdi(archivo)
                nuevos += 1
            Next

            If nuevos = 0 Then
                MsgBox("Todos los archivos seleccionados ya estaban cargados.",
                       MsgBoxStyle.Information, "Sin cambios")
            Else
                ' The ERP check re-queries every loaded invoice, not only the new ones, and is
                ' skipped when nothing new was added.
                VerificarContraERP()
            End If
            ' Runs even when nothing was new, so errors from ZIP extraction still show in the tab
            ' caption.
            RecalcularTodo()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al cargar archivos")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' Descomprime un ZIP en la carpeta temporal del usuario y devuelve la lista de
    ''' archivos XML que contenía (los PDF se extraen junto a ellos, no se devuelven).
    Private Function ExtraerZip(ByVal rutaZip As String) As List(Of String)
        ' Returned even after a failure, so the XMLs extracted before an exception are still
        ' loaded.
        Dim resultado As New List(Of String)
        Try
            ' There is one folder per ZIP (its name and a hash of its full path) under the user's
            ' temp path, so two ZIPs of the same name in different folders do not share it.
            ' Extraction overwrites existing files, and entrada.Name drops any folder inside the
            ' ZIP, so every entry lands directly in this folder.
            Dim carpetaTemp As String = Path.Combine(Path.GetTempPath(), "AnalisisCFDI",
                                                     Path.GetFileNameWithoutExtension(rutaZip) & "_" &
                                                     Path.GetFullPath(rutaZip).GetHashCode().ToString("X8"))
            ' CreateDirectory also creates the parent "AnalisisCFDI" folder when it does not exist
            ' yet.
            If Not Directory.Exists(carpetaTemp) Then Directory.CreateDirectory(carpetaTemp)

            Using zip As ZipArchive = ZipFile.OpenRead(rutaZip)
                For Each entrada In zip.Entries
                    ' For directory entries inside the ZIP, Name is empty, so the extension is
                    ' empty and the entry is skipped.
                    Dim ext As String = Path.GetExtension(entrada.Name).ToLowerInvariant()
                    If ext = ".xml" Or ext = ".pdf" Then
                        Dim destino As String = Path.Combine(carpetaTemp, entrada.Name)
                        entrada.ExtractToFile(destino, True)
                        ' PDFs are extracted but not returned; they only need to sit beside their
                        ' XML so that ParsearCfdi's same-name PDF check can find them.
                        If ext = ".xml" Then resultado.Add(destino)
                    End If
                Next
            End Using
        Catch ex As Exception
            ' Extraction problems become an ERROR row instead of stopping the batch; ProcesarRutas
            ' still processes the other paths.
            dtErrores.Rows.Add("ERROR", Path.GetFileName(rutaZip), "No se pudo extraer el ZIP: " & ex.Message)
        End Try
        Return resultado
    End Function

    ' ========================================================================
    ' PARSEO DE CFDI (XML)
    ' ========================================================================
    Private Function Atr(ByVal nodo As XmlNode, ByVal nombre As String,
                         Optional ByVal valorDefault As String = "") As String
        ' A missing node or attribute returns the default, but an attribute that is present and
        ' empty returns "", so Atr(root, "Moneda", "MXN") gives "MXN" only when Moneda is absent.
        If nodo Is Nothing OrElse nodo.Attributes Is Nothing Then Return valorDefault
        Dim a As XmlAttribute = nodo.Attributes(nombre)
        If a Is Nothing Then Return valorDefault
        Return a.Value.Trim()
    End Function

    ''' <summary>
    ''' Uses the invariant culture with NumberStyles.Any, so "1,234.50" reads as 1234.50; empty or
    ''' unparsable text yields 0, so a missing amount never raises an error.
    ''' </summary>
    Private Function Num(ByVal s As String) As Decimal
        Dim d As Decimal
        If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
        Return 0D
    End Function

    ''' <summary>
    ''' Matches direct element children by local name, ignoring prefix and case; a Nothing parent
    ''' returns Nothing, so nested calls like PrimerNodo(PrimerNodo(...)) need no null checks.
    ''' </summary>
    Private Function PrimerNodo(ByVal padre As XmlNode, ByVal localName As String) As XmlNode
        If padre Is Nothing Then Return Nothing
        For Each hijo As XmlNode In padre.ChildNodes
            If hijo.NodeType = XmlNodeType.Element AndAlso
               String.Equals(hijo.LocalName, localName, StringComparison.OrdinalIgnoreCase) Then Return hijo
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns an empty list for a Nothing parent, so For Each loops over optional sections simply
    ''' do nothing.
    ''' </summary>
    Private Function NodosHijos(ByVal padre As XmlNode, ByVal localName As String) As List(Of XmlNode)
        Dim res As New List(Of XmlNode)
        If padre Is Nothing Then Return res
        For Each hijo As XmlNode In padre.ChildNodes
            If hijo.NodeType = XmlNodeType.Element AndAlso
               String.Equals(hijo.LocalName, localName, StringComparison.OrdinalIgnoreCase) Then res.Add(hijo)
        Next
        Return res
    End Function

    ''' Lee un archivo XML (CFDI 3.3 / 4.0) y agrega sus renglones a las tablas.
    Private Sub ParsearCfdi(ByVal ruta As String)
        Dim nombreArchivo As String = Path.GetFileName(ruta)

        Try
            Dim doc As New XmlDocument()
            ' A malformed or unreadable file throws here and ends up as an ERROR row in the Catch
            ' below.
            doc.Load(ruta)

            Dim root As XmlNode = doc.DocumentElement
            ' Only the root's local name is checked, so any namespace prefix is accepted.
            If root Is Nothing OrElse Not String.Equals(root.LocalName, "Comprobante",
                                                        StringComparison.OrdinalIgnoreCase) Then
                dtErrores.Rows.Add("ERROR", nombreArchivo, "El XML no es un CFDI (no contiene nodo Comprobante).")
                Exit Sub
            End If

            ' Only documents that pass the root check consume an Id; Limpiar does not reset the
            ' counter, so Ids keep rising across clears and never repeat.
            contadorId += 1
            Dim idFactura As Integer = contadorId

            '### Nodos principales del CFDI
            Dim emisor As XmlNode = PrimerNodo(root, "Emisor")
            Dim receptor As XmlNode = PrimerNodo(root, "Receptor")
            Dim conceptos As XmlNode = PrimerNodo(root, "Conceptos")
            Dim impuestosGlobal As XmlNode = PrimerNodo(root, "Impuestos")

            ' A missing type defaults to "I"; upper-casing keeps DescTipoComprobante and the
            ' StartsWith checks elsewhere consistent.
            Dim tipo As String = Atr(root, "TipoDeComprobante", "I").ToUpperInvariant()
            Dim subtotal As Decimal = Num(Atr(root, "SubTotal"))
            Dim descuento As Decimal = Num(Atr(root, "Descuento"))
            Dim total As Decimal = Num(Atr(root, "Total"))

            '### Total de impuestos a nivel factura (traslados IVA=002, IEPS=003 / retenciones ISR=001, IVA=002)
            Dim ivaFac As Decimal = 0, iepsFac As Decimal = 0, retIsr As Decimal = 0, retIva As Decimal = 0
            If impuestosGlobal IsNot Nothing Then
                Dim nTraslados As XmlNode = PrimerNodo(impuestosGlobal, "Traslados")
                For Each ntraslado In NodosHijos(nTraslados, "Traslado")
                    Select Case Atr(ntraslado, "Impuesto")
                        Case "002" : ivaFac += Num(Atr(ntraslado, "Importe"))
                        Case "003" : iepsFac += Num(Atr(ntraslado, "Importe"))
                    End Select
                Next
                Dim nRetenciones As XmlNode = PrimerNodo(impuestosGlobal, "Retenciones")
                For Each nret In NodosHijos(nRetenciones, "Retencion")
                    Select Case Atr(nret, "Impuesto")
                        Case "001" : retIsr += Num(Atr(nret, "Importe"))
                        Case "002" : retIva += Num(Atr(nret, "Importe"))
                    End Select
                Next
            End If

            '### Conceptos (detalle), guardando las descripciones para la lista resumida
            Dim descripciones As New List(Of String)
            Dim totalConceptos As Integer = 0
            If conceptos IsNot Nothing Then
                Dim renglon As Integer = 0
                ' Line numbers restart at 1 for each invoice, following document order.
                For Each c In NodosHijos(conceptos, "Concepto")
                    renglon += 1
                    totalConceptos += 1
                    Dim descC As String = Atr(c, "Descripcion")
                    descripciones.Add(descC)

                    'IVA trasladado por concepto
                    Dim ivaC As Decimal = 0
                    ' Concept-level IVA comes only from that concept's own Traslados; the chained
                    ' PrimerNodo calls return Nothing when any level is missing, which leaves ivaC
                    ' at 0.
                    Dim nImp As XmlNode = PrimerNodo(c, "Impuestos")
                    Dim nTras As XmlNode = PrimerNodo(nImp, "Traslados")
                    For Each nTrasC In NodosHijos(nTras, "Traslado")
                        If Atr(nTrasC, "Impuesto") = "002" Then ivaC += Num(Atr(nTrasC, "Importe"))
                    Next

                    ' Values go in the column order of dtConceptos. The unit joins ClaveUnidad and
                    ' Unidad with a space, and Trim removes the spare space when only one of them
                    ' is present.
                    dtConceptos.Rows.Add(
                        idFactura, renglon,
                        Atr(c, "ClaveProdServ"), Atr(c, "NoIdentificacion"),
                        Num(Atr(c, "Cantidad")),
                        (Atr(c, "ClaveUnidad") & " " & Atr(c, "Unidad")).Trim(),
                        descC,
                        Num(Atr(c, "ValorUnitario")), Num(Atr(c, "Descuento")), ivaC, Num(Atr(c, "Importe")))
                Next
            End If

            '### Timbre fiscal (UUID y fecha de timbrado)
            Dim uuid As String = ""
            Dim fechaTim As String = ""
            ' The "*" namespace matches TimbreFiscalDigital by local name anywhere in the
            ' document, whatever its prefix; only the first match is used.
            Dim timbres = doc.GetElementsByTagName("TimbreFiscalDigital", "*")
            If timbres.Count > 0 Then
                ' Upper-casing the UUID keeps the duplicate check and the ERP lookup consistent,
                ' whatever case the file used.
                uuid = Atr(timbres(0), "UUID").ToUpperInvariant()
                ' The ISO "T" between date and time becomes a space; the value stays text.
                fechaTim = Atr(timbres(0), "FechaTimbrado").Replace("T", " ")
            End If

            '### Complemento de Pago: la cobranza real no viene en el Total sino en
            '    los nodos de Pagos. Se toma el MontoTotalPagos del primer <pago:Totales>
            '    o la suma de los <pago:Pago>/@Monto.
            If tipo = "P" Then
                Dim montoPago As Decimal = 0
                ' Searches the whole document by local name. If a Totales node exists but lacks
                ' MontoTotalPagos, the amount is 0 with no fallback; with no Totales, Pago amounts
                ' of 100 and 50 give 150.
                Dim listaTotales = doc.GetElementsByTagName("Totales", "*")
                If listaTotales.Count > 0 Then
                    montoPago = Num(Atr(listaTotales(0), "MontoTotalPagos"))
                Else
                    For Each nPago As XmlNode In doc.GetElementsByTagName("Pago", "*")
                        montoPago += Num(Atr(nPago, "Monto"))
                    Next
                End If
                ' For payment documents this replaces the root Total, so the grid and exports show
                ' the amount paid.
                total = montoPago
            End If

            Dim fecha As DateTime
            ' When parsing fails, TryParse leaves fecha at DateTime.MinValue instead of raising an
            ' error.
            DateTime.TryParse(Atr(root, "Fecha"), CultureInfo.InvariantCulture, DateTimeStyles.None, fecha)

            '### Estatus de la factura según unicidad del UUID
            Dim estatus As String = "OK"
            ' An empty UUID is never a duplicate. Otherwise the first loaded file keeps "OK", and
            ' each later file with the same UUID becomes "DUPLICADO" and names the first matching
            ' file in row order.
            If uuid <> "" Then
                For Each rFac As DataRow In dtFacturas.Rows
                    If rFac("UUID").ToString() = uuid Then
                        estatus = "DUPLICADO"
                        dtErrores.Rows.Add("AVISO", nombreArchivo, "UUID duplicado en el lote, ya cargado en '" & rFac("Archivo").ToString() & "'.")
                        Exit For
                    End If
                Next
            End If

            '### ¿Tiene PDF asociado en la misma carpeta?
            Dim pdfPath As String = Path.ChangeExtension(ruta, ".pdf")
            Dim pdfTexto As String = If(File.Exists(pdfPath), "Sí", "—")

            '### Renglón de la grilla principal
            dtFacturas.Rows.Add(
                idFactura,
                estatus,
                nombreArchivo,
                DescTipoComprobante(tipo),
                Atr(root, "Serie"), Atr(root, "Folio"),
                fecha,
                Atr(emisor, "Rfc").ToUpperInvariant(),
                Atr(emisor, "Nombre"),
                String.Join(" | ", descripciones),
                totalConceptos,
                subtotal, descuento, ivaFac, iepsFac, retIsr, retIva, total,
                Atr(root, "Moneda", "MXN"),
                Num(Atr(root, "TipoCambio", "1")),
                DescFormaPago(Atr(root, "FormaPago")),
                DescMetodoPago(Atr(root, "MetodoPago")),
                Atr(receptor, "UsoCFDI"),
                uuid,
                fechaTim,
                "",
                "",
                pdfTexto,
                Atr(receptor, "Rfc").ToUpperInvariant(),
                Atr(receptor, "Nombre"),
                Atr(root, "Version", Atr(root, "version")),
                ruta)

        Catch ex As Exception
            ' Any failure during reading or parsing becomes an ERROR row and the batch continues.
            dtErrores.Rows.Add("ERROR", nombreArchivo, "No se pudo leer el XML: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Unknown keys come back unchanged. RecalcularProveedores, RecalcularTotales and the row
    ''' coloring test this text with StartsWith, so every description must begin with its key
    ''' letter.
    ''' </summary>
    Private Function DescTipoComprobante(ByVal clave As String) As String
        Select Case clave
            Case "I" : Return "I - Ingreso"
            Case "E" : Return "E - Egreso (NC)"
            Case "P" : Return "P - Pago"
            Case "T" : Return "T - Traslado"
            Case "N" : Return "N - Nómina"
            Case Else : Return clave
        End Select
    End Function

    ''' <summary>
    ''' Codes without a description here are shown as the raw code; an empty code stays empty.
    ''' </summary>
    Private Function DescFormaPago(ByVal clave As String) As String
        Select Case clave
            Case "01" : Return "01 Efectivo"
            Case "02" : Return "02 Cheque"
            Case "03" : Return "03 Transferencia"
            Case "04" : Return "04 T. Crédito"
            Case "28" : Return "28 T. Débito"
            Case "99" : Return "99 Por definir"
            Case "" : Return ""
            Case Else : Return clave
        End Select
    End Function

    ''' <summary>
    ''' Codes other than PUE and PPD are shown raw.
    ''' </summary>
    Private Function DescMetodoPago(ByVal clave As String) As String
        Select Case clave
            Case "PUE" : Return "PUE - Una exhibición"
            Case "PPD" : Return "PPD - Parcialidades"
            Case Else : Return clave
        End Select
    End Function

    ' ========================================================================
    ' VALIDACIÓN CONTRA ERP
    ' ========================================================================
    ''' Consulta el ERP (SQL Server) y completa la columna OC con las órdenes de
    ''' compra asociadas a cada factura, tomando la relación UUID -> Pedido de
    ''' rel_pedidos_xml. Si el RFC del emisor está dado de alta en el catálogo de
    ''' proveedores del ERP (tabla Proveedores), lo expresa en la columna Prov ERP.
    Private Sub VerificarContraERP()
        ' Any failure in either query is logged as a single AVISO row; rows the loop below did not
        ' reach keep their previous OC and Prov ERP values.
        Try
            '### Arma la lista de UUIDs y RFCs de emisor válidos del lote
            Dim uuids As New List(Of String)
            Dim rfcs As New List(Of String)
            For Each f As DataRow In dtFacturas.Rows
                Dim u As Guid
                ' Only values that parse as a GUID enter the IN list, each wrapped in single
                ' quotes and listed once; empty and malformed UUIDs never reach the SQL text.
                If Guid.TryParse(f("UUID").ToString(), u) Then
                    If Not uuids.Contains("'" & f("UUID").ToString() & "'") Then uuids.Add("'" & f("UUID").ToString() & "'")
                End If
                Dim rfc As String = f("RFC Emisor").ToString()
                ' RFCs are stored upper-cased at parse time, so this case-sensitive Contains still
                ' removes repeats.
                If rfc <> "" AndAlso Not rfcs.Contains(rfc) Then rfcs.Add(rfc)
            Next
            ' With no valid UUID the method returns before the supplier query as well, so Prov ERP
            ' stays unfilled even when RFCs exist.
            If uuids.Count = 0 Then Exit Sub

            '### Consulta la relación de UUID a Pedido (un UUID puede tener más de una OC)
            Dim ocPorUuid As New Dictionary(Of String, List(Of String))(StringComparer.OrdinalIgnoreCase)
            Dim sql As String = "Select UUID, Pedido From rel_pedidos_xml " &
                                "Where UUID In (" & String.Join(",", uuids) & ")"
            Dim comando As New SqlCommand(sql, Conexiones.Glb_cnnServer())
            Dim lector As SqlDataReader = comando.ExecuteReader()
            While lector.Read()
                Dim uid As String = lector("UUID").ToString().Trim()
                If Not ocPorUuid.ContainsKey(uid) Then ocPorUuid(uid) = New List(Of String)
                Dim pedido As String = lector("Pedido").ToString().Trim()
                ' Repeated pedidos are dropped, so rows giving 100, 100 and 101 for one UUID
                ' produce "100, 101" in the OC column.
                If Not ocPorUuid(uid).Contains(pedido) Then ocPorUuid(uid).Add(pedido)
            End While
            lector.Close()

            '### Catálogo de proveedores: subconjunto de los emisores del lote
            '    (solo se consulta si hay algún RFC, para no armar un IN vacío)
            Dim rfcsProv As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            If rfcs.Count > 0 Then
                Dim marcas As New List(Of String)
                For i As Integer = 0 To rfcs.Count - 1
                    ' One named parameter per RFC (@rfc0, @rfc1, ...), matched by index to rfcs in
                    ' the loop below.
                    marcas.Add("@rfc" & i)
                Next
                ' RTrim plus the Trim below strip padding from the stored rfc before it is
                ' compared with the case-insensitive set.
                sql = "Select Distinct RTrim(rfc) as rfc From Proveedores " &
                      "Where rfc In (" & String.Join(",", marcas) & ")"
                comando = New SqlCommand(sql, Conexiones.Glb_cnnServer())
                For i As Integer = 0 To rfcs.Count - 1
                    comando.Parameters.AddWithValue(marcas(i), rfcs(i))
                Next
                lector = comando.ExecuteReader()
                While lector.Read()
                    rfcsProv.Add(lector("rfc").ToString().Trim())
                End While
                lector.Close()
            End If

            '### Población de las columnas OC y Prov ERP en el grid principal
            For Each f As DataRow In dtFacturas.Rows
                Dim u As String = f("UUID").ToString()
                f("OC") = If(ocPorUuid.ContainsKey(u), String.Join(", ", ocPorUuid(u)), "")
                f("Prov ERP") = If(rfcsProv.Contains(f("RFC Emisor").ToString()), "Sí", "NO")
            Next
        Catch ex As Exception
            dtErrores.Rows.Add("AVISO", "(conexión ERP)", "No se pudo validar OC/proveedores contra el ERP: " & ex.Message)
        End Try
    End Sub

    ' ========================================================================
    ' RECÁLCULOS (totales en barra de estado y resumen de proveedores)
    ' ========================================================================
    Private Sub RecalcularTodo()
        RecalcularProveedores()
        RecalcularTotales()
        If dtErrores.Rows.Count > 0 Then
            tpErrores.Text = "Errores y avisos (" & dtErrores.Rows.Count & ")"
        Else
            tpErrores.Text = "Errores y avisos"
        End If
    End Sub

    Private Sub RecalcularProveedores()
        dtProveedores.Rows.Clear()
        Dim mapa As New Dictionary(Of String, DataRow)(StringComparer.OrdinalIgnoreCase)

        For Each fac As DataRow In dtFacturas.Rows
            'Solo se incluyen facturas con estatus OK (no duplicadas)
            If fac("Estatus").ToString() <> "OK" Then Continue For

            Dim tipo As String = fac("Tipo").ToString()
            Dim rfc As String = fac("RFC Emisor").ToString()
            Dim proveedorRow As DataRow

            If mapa.ContainsKey(rfc) Then
                proveedorRow = mapa(rfc)
            Else
                ' Rows.Add returns the new DataRow, and the map keeps it so later invoices of the
                ' same RFC add to it.
                proveedorRow = dtProveedores.Rows.Add(rfc, fac("Proveedor"), 0, 0,
                                                      0D, 0D, 0D, 0D, fac("Prov ERP"))
                mapa(rfc) = proveedorRow
            End If

            ' Relies on DescTipoComprobante text beginning with the key letter.
            If tipo.StartsWith("I") Then
                proveedorRow("Facturas") = CInt(proveedorRow("Facturas")) + 1
                proveedorRow("Subtotal") = CDec(proveedorRow("Subtotal")) + CDec(fac("Subtotal"))
                proveedorRow("IVA") = CDec(proveedorRow("IVA")) + CDec(fac("IVA"))
                proveedorRow("Total") = CDec(proveedorRow("Total")) + CDec(fac("Total"))
            ElseIf tipo.StartsWith("E") Then
                proveedorRow("Notas Crédito") = CInt(proveedorRow("Notas Crédito")) + 1
                proveedorRow("Total NC") = CDec(proveedorRow("Total NC")) + CDec(fac("Total"))
            End If
        Next
    End Sub

    Private Sub RecalcularTotales()
        Dim totNormales As Integer = 0, totNc As Integer = 0, totPago As Integer = 0
        Dim sumSub As Decimal = 0, sumIva As Decimal = 0, sumRet As Decimal = 0, sumTot As Decimal = 0
        Dim avisosDup As Integer = 0, avisosErr As Integer = 0

        For Each r As DataRow In dtErrores.Rows
            If r("Tipo").ToString() = "ERROR" Then avisosErr += 1
        Next

        For Each fac As DataRow In dtFacturas.Rows
            If fac("Estatus").ToString() = "DUPLICADO" Then
                avisosDup += 1
                Continue For
            End If
            Dim tipo As String = fac("Tipo").ToString()
            If tipo.StartsWith("I") Then
                totNormales += 1
                sumSub += CDec(fac("Subtotal"))
                sumIva += CDec(fac("IVA"))
                ' Retenidos combines ISR and IVA withholdings into one figure.
                sumRet += CDec(fac("Ret ISR")) + CDec(fac("Ret IVA"))
                sumTot += CDec(fac("Total"))
            ElseIf tipo.StartsWith("E") Then
                totNc += 1
            ElseIf tipo.StartsWith("P") Then
                totPago += 1
            End If
        Next

        Dim resumen As String = "Facturas: " & totNormales
        If totNc > 0 Then resumen &= "  |  NC: " & totNc
        If totPago > 0 Then resumen &= "  |  Pagos: " & totPago
        tslFacturas.Text = resumen
        ' C2 formats with the current culture's currency symbol and separators.
        tslSubtotal.Text = "Subtotal: " & sumSub.ToString("C2")
        tslIVA.Text = "IVA: " & sumIva.ToString("C2")
        tslRetenidos.Text = "Retenidos: " & sumRet.ToString("C2")
        tslTotal.Text = "Total: " & sumTot.ToString("C2")

        Dim avisos As New List(Of String)
        If avisosDup > 0 Then avisos.Add(avisosDup & " duplicada(s)")
        If avisosErr > 0 Then avisos.Add(avisosErr & " con error")
        ' An empty list gives an empty string, which clears the warnings label when there is
        ' nothing to report.
        tslAvisos.Text = String.Join(", ", avisos)
    End Sub

    ' ========================================================================
    ' CAJA DE BÚSQUEDA: filtra TODO el grid de facturas en vivo
    ' ========================================================================
    Private Sub txtBuscar_TextChanged(sender As Object, e As EventArgs) Handles txtBuscar.TextChanged
        ' An empty box removes the filter; otherwise the text is matched with LIKE across ten text
        ' columns joined by OR, so numeric and date columns are not searched.
        Dim texto As String = txtBuscar.Text.Trim()
        If texto = "" Then
            bsFacturas.Filter = ""
        Else
            'Se escapan caracteres especiales del filtro de DataView
            texto = texto.Replace("'", "''").Replace("[", "[[]").Replace("%", "[%]").Replace("*", "[*]")
            ' Column names containing spaces must be bracketed in a DataView filter expression, as
            ' with [RFC Emisor].
            Dim camposTexto As String() = {"Archivo", "Serie", "Folio", "[RFC Emisor]",
                                           "Proveedor", "Descripción", "UUID", "OC",
                                           "Estatus", "Moneda"}
            Dim condiciones As New List(Of String)
            For Each campo As String In camposTexto
                condiciones.Add(campo & " LIKE '%" & texto & "%'")
            Next
            ' Filtering goes through bsFacturas, so the grid's rows, selection and colors follow
            ' the filtered view.
            bsFacturas.Filter = String.Join(" OR ", condiciones)
        End If
    End Sub

    ' ========================================================================
    ' DETALLE DE CONCEPTOS (al seleccionar una factura del grid principal)
    ' ========================================================================
    Private Sub dgvFacturas_SelectionChanged(sender As Object, e As EventArgs) Handles dgvFacturas.SelectionChanged
        ' Ids start at 1, so the filter IdFactura = -1 matches no concept and empties the detail
        ' grid when no invoice is selected.
        Dim r As DataRow = RenglonSeleccionado()
        If r Is Nothing Then
            dtConceptos.DefaultView.RowFilter = "IdFactura = -1"
        Else
            dtConceptos.DefaultView.RowFilter = "IdFactura = " & CInt(r("Id"))
        End If
    End Sub

    '### Colorea las filas: duplicadas, notas de crédito y pagos
    Private Sub dgvFacturas_DataBindingComplete(sender As Object, e As DataGridViewBindingCompleteEventArgs) Handles dgvFacturas.DataBindingComplete
        ' Applied each time binding completes. Duplicates take priority over type; E rows and P
        ' rows get their own colors, and other rows keep the default style.
        For Each fila As DataGridViewRow In dgvFacturas.Rows
            Dim estatus As String = Convert.ToString(fila.Cells("Estatus").Value)
            Dim tipo As String = Convert.ToString(fila.Cells("Tipo").Value)
            If estatus = "DUPLICADO" Then
                fila.DefaultCellStyle.BackColor = Color.Khaki
            ElseIf tipo.StartsWith("E") Then
                fila.DefaultCellStyle.BackColor = Color.MistyRose
            ElseIf tipo.StartsWith("P") Then
                fila.DefaultCellStyle.BackColor = Color.LightCyan
            End If
        Next
    End Sub

    ''' Devuelve el DataRow correspondiente a la factura seleccionada en el grid
    ''' (respetando el filtro de búsqueda activo).
    Private Function RenglonSeleccionado() As DataRow
        If dgvFacturas.CurrentRow Is Nothing Then Return Nothing
        ' With the BindingSource over a DataTable each grid row is bound to a DataRowView, so .Row
        ' gives the underlying table row whatever the filter or sort.
        Dim dv = TryCast(dgvFacturas.CurrentRow.DataBoundItem, DataRowView)
        If dv Is Nothing Then Return Nothing
        Return dv.Row
    End Function

    Private Sub mnuVerPdf_Click(sender As Object, e As EventArgs) Handles mnuVerPdf.Click
        Dim r As DataRow = RenglonSeleccionado()
        If r Is Nothing Then Exit Sub
        ' Same same-name lookup as ParsearCfdi, done again now, so a PDF added after loading is
        ' also found.
        Dim pdfPath As String = Path.ChangeExtension(r("Ruta").ToString(), ".pdf")
        If File.Exists(pdfPath) Then
            Process.Start(pdfPath)
        Else
            MsgBox("No se encontró un PDF con el mismo nombre junto al XML." & vbCrLf & pdfPath,
                   MsgBoxStyle.Information, "PDF no encontrado")
        End If
    End Sub

    Private Sub mnuAbrirXml_Click(sender As Object, e As EventArgs) Handles mnuAbrirXml.Click
        Dim r As DataRow = RenglonSeleccionado()
        If r IsNot Nothing AndAlso File.Exists(r("Ruta").ToString()) Then
            Process.Start(r("Ruta").ToString())
        End If
    End Sub

    Private Sub mnuAbrirCarpeta_Click(sender As Object, e As EventArgs) Handles mnuAbrirCarpeta.Click
        Dim r As DataRow = RenglonSeleccionado()
        If r IsNot Nothing AndAlso File.Exists(r("Ruta").ToString()) Then
            ' The /select switch opens the containing folder with the XML highlighted; the quotes
            ' keep paths with spaces intact.
            Process.Start("explorer.exe", "/select,""" & r("Ruta").ToString() & """")
        End If
    End Sub

    Private Sub mnuCopiarUuid_Click(sender As Object, e As EventArgs) Handles mnuCopiarUuid.Click
        Dim r As DataRow = RenglonSeleccionado()
        If r IsNot Nothing AndAlso r("UUID").ToString() <> "" Then
            Clipboard.SetText(r("UUID").ToString())
        End If
    End Sub

    '### Doble clic en la fila abre su PDF (o su XML si no hay PDF)
    Private Sub dgvFacturas_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvFacturas.CellDoubleClick
        ' A double click on the header row has RowIndex -1 and is ignored.
        If e.RowIndex < 0 Then Exit Sub
        Dim r As DataRow = RenglonSeleccionado()
        If r Is Nothing Then Exit Sub
        ' The PDF is preferred, and the XML opens only when no same-named PDF exists.
        Dim pdfPath As String = Path.ChangeExtension(r("Ruta").ToString(), ".pdf")
        If File.Exists(pdfPath) Then
            Process.Start(pdfPath)
        ElseIf File.Exists(r("Ruta").ToString()) Then
            Process.Start(r("Ruta").ToString())
        End If
    End Sub

    ' ========================================================================
    ' LIMPIAR / EXPORTAR
    ' ========================================================================
    Private Sub btnLimpiar_Click(sender As Object, e As EventArgs) Handles btnLimpiar.Click
        ' Asks for confirmation only when invoices exist; answering No leaves everything loaded.
        If dtFacturas.Rows.Count > 0 AndAlso
           MsgBox("¿Quitar todas las facturas cargadas del análisis?",
                  MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Limpiar") = MsgBoxResult.No Then
            Exit Sub
        End If
        dtFacturas.Rows.Clear()
        dtConceptos.Rows.Clear()
        dtErrores.Rows.Clear()
        dtProveedores.Rows.Clear()
        ' Clearing the path set lets the same files be loaded again; contadorId is not reset.
        rutasCargadas.Clear()
        ' Clearing the text fires TextChanged, which removes the bsFacturas filter.
        txtBuscar.Text = ""
        RecalcularTodo()
    End Sub

    Private Sub btnExportar_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
        ' An empty analysis is not exported and no save dialog is shown.
        If dtFacturas.Rows.Count = 0 Then
            MsgBox("No hay facturas cargadas para exportar.", MsgBoxStyle.Information, "Sin datos")
            Exit Sub
        End If

        sfdExcel.FileName = "AnalisisFacturas_" & DateTime.Now.ToString("yyyyMMdd_HHmm") & ".xlsx"
        If sfdExcel.ShowDialog() <> DialogResult.OK Then Exit Sub

        Try
            Me.Cursor = Cursors.WaitCursor

            '### Resumen de facturas: sin la columna Id (interna)
            Dim dtFac As DataTable = dtFacturas.Copy()
            dtFac.Columns.Remove("Id")

            '### Conceptos: se agrega la info de la factura antes de las columnas del concepto
            Dim dtCon As New DataTable("Conceptos")
            dtCon.Columns.Add("Archivo", GetType(String))
            dtCon.Columns.Add("Folio", GetType(String))
            dtCon.Columns.Add("Proveedor", GetType(String))
            dtCon.Columns.Add("UUID", GetType(String))
            For Each col As DataColumn In dtConceptos.Columns
                If col.ColumnName <> "IdFactura" Then dtCon.Columns.Add(col.ColumnName, col.DataType)
            Next
            Dim facPorId As New Dictionary(Of Integer, DataRow)
            For Each f As DataRow In dtFacturas.Rows
                facPorId(CInt(f("Id"))) = f
            Next
            For Each c As DataRow In dtConceptos.Rows
                ' Every concept's IdFactura must be in the map; a missing key throws, and the
                ' Catch shows it as an export error.
                Dim f As DataRow = facPorId(CInt(c("IdFactura")))
                Dim nuevo As DataRow = dtCon.NewRow()
                nuevo("Archivo") = f("Archivo")
                ' Serie and Folio are joined with no separator, so "A" and "123" become "A123".
                nuevo("Folio") = (f("Serie").ToString() & f("Folio").ToString()).Trim()
                nuevo("Proveedor") = f("Proveedor")
                nuevo("UUID") = f("UUID")
                For Each col As DataColumn In dtConceptos.Columns
                    If col.ColumnName <> "IdFactura" Then nuevo(col.ColumnName) = c(col.ColumnName)
                Next
                dtCon.Rows.Add(nuevo)
            Next

            ' Sheets are written in a fixed order, and the errors sheet is added only when there
            ' are error or warning rows.
            Using pkg As New ExcelPackage()
                AgregarHoja(pkg, "Resumen", dtFac)
                AgregarHoja(pkg, "Conceptos", dtCon)
                AgregarHoja(pkg, "Por Proveedor", dtProveedores)
                If dtErrores.Rows.Count > 0 Then AgregarHoja(pkg, "Errores y Avisos", dtErrores)
                pkg.SaveAs(New FileInfo(sfdExcel.FileName))
            End Using

            If MsgBox("Archivo generado correctamente." & vbCrLf & sfdExcel.FileName &
                      vbCrLf & vbCrLf & "¿Deseas abrirlo?",
                      MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "Exportación terminada") = MsgBoxResult.Yes Then
                Process.Start(sfdExcel.FileName)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Error al exportar")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Loads the table from A1 with a header row styled as an Excel table, then formats each column
    ''' by DataType; worksheet columns are 1-based, hence i + 1.
    ''' </summary>
    Private Sub AgregarHoja(ByVal pkg As ExcelPackage, ByVal nombre As String, ByVal dt As DataTable)
        Dim ws As ExcelWorksheet = pkg.Workbook.Worksheets.Add(nombre)
        ws.Cells("A1").LoadFromDataTable(dt, True, TableStyles.Medium9)

        'Formatos numéricos/fechas y autoajuste de columnas
        For i = 0 To dt.Columns.Count - 1
            If dt.Columns(i).DataType Is GetType(Decimal) Then
                ws.Column(i + 1).Style.Numberformat.Format = "#,##0.00"
            ElseIf dt.Columns(i).DataType Is GetType(DateTime) Then
                ' In an Excel number format for dates, "mm" between day and year means month.
                ws.Column(i + 1).Style.Numberformat.Format = "dd/mm/yyyy"
            End If
        Next
        ' Column widths are fitted between 8 and 60 only when the table has data rows.
        If dt.Rows.Count > 0 Then ws.Cells(ws.Dimension.Address).AutoFitColumns(8, 60)
    End Sub

End Class
