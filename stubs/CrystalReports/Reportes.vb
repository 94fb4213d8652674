' Sustituto de Crystal Reports para correr y probar este programa aquí, donde el motor de Crystal
' no existe. Tiene solo los miembros que llama el programa: ReportDocument (Load, SetDataSource,
' DataDefinition.FormulaFields.Item(nombre).Text, Refresh) y el visor CrystalReportViewer con
' ReportSource, que muestra tal cual el nombre del reporte, los textos de sus fórmulas y la tabla
' de datos que recibió. No lee ni dibuja el diseño del archivo .rpt.

Imports System.ComponentModel

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class ReportDocument
        Inherits Component

        Public ReadOnly Property DataDefinition As New DataDefinition
        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property DataSource As DataTable

        ''' El archivo del diseño; su ruta queda como nombre del reporte, que empieza sin fórmulas ni datos.
        Public Sub Load(ByVal filename As String)
            _FileName = filename
            DataDefinition.FormulaFields.Clear()
            _DataSource = Nothing
        End Sub

        Public Sub SetDataSource(ByVal dataSet As DataTable)
            _DataSource = dataSet
        End Sub

        ''' Avisa a los visores que muestran este reporte que vuelvan a leerlo.
        Public Sub Refresh()
            RaiseEvent Refrescado(Me, EventArgs.Empty)
        End Sub

        Friend Event Refrescado As EventHandler
    End Class

    Public Class DataDefinition
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions
    End Class

    Public Class FormulaFieldDefinitions
        Inherits List(Of FormulaFieldDefinition)

        ''' La fórmula con ese nombre; sin el diseño .rpt, la primera vez se crea.
        Public Overloads ReadOnly Property Item(ByVal name As String) As FormulaFieldDefinition
            Get
                Dim formula = Find(Function(f) String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase))
                If formula Is Nothing Then
                    formula = New FormulaFieldDefinition With {.Name = name}
                    Add(formula)
                End If
                Return formula
            End Get
        End Property
    End Class

    Public Class FormulaFieldDefinition
        Public Property Name As String = ""
        Public Property Text As String = ""
    End Class

End Namespace

Namespace CrystalDecisions.Shared
End Namespace

Namespace CrystalDecisions.ReportSource
End Namespace

Namespace CrystalDecisions.Windows.Forms

    ''' Muestra el reporte que recibe: arriba su nombre y sus fórmulas, abajo sus datos.
    Public Class CrystalReportViewer
        Inherits UserControl

        Public ReadOnly Formulas As New TextBox With {.Multiline = True, .ReadOnly = True, .Dock = DockStyle.Top,
                                                     .Height = 120, .ScrollBars = ScrollBars.Vertical}
        Public ReadOnly Datos As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True,
                                                       .AllowUserToAddRows = False}
        Private reporte As CrystalDecisions.CrystalReports.Engine.ReportDocument

        Public Sub New()
            Controls.Add(Datos)
            Controls.Add(Formulas)
        End Sub

        Public Property ReportSource As Object
            Get
                Return reporte
            End Get
            Set(value As Object)
                If reporte IsNot Nothing Then RemoveHandler reporte.Refrescado, AddressOf Muestra
                reporte = CType(value, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                If reporte IsNot Nothing Then AddHandler reporte.Refrescado, AddressOf Muestra
                Muestra(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub Muestra(sender As Object, e As EventArgs)
            If reporte Is Nothing Then
                Formulas.Text = ""
                Datos.DataSource = Nothing
                Exit Sub
            End If
            Formulas.Lines = {reporte.FileName}.Concat(
                reporte.DataDefinition.FormulaFields.Select(Function(f) f.Name & " = " & f.Text)).ToArray()
            Datos.DataSource = reporte.DataSource
        End Sub
    End Class

End Namespace
