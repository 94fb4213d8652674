Imports System.Reflection

''' <summary>
''' Ayudas de las pruebas: alcanzar los miembros privados de las pantallas como los alcanza el
''' programa (controles, manejadores) y contestar los cuadros modales que abren.
''' </summary>
Public Module Utilerias

    Private Const Todo As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or
                                         BindingFlags.Public Or BindingFlags.NonPublic

    ''' Un campo o control de la forma, por nombre.
    Public Function Campo(Of T)(ByVal objeto As Object, ByVal nombre As String) As T
        Dim tipo As Type = objeto.GetType()
        While tipo IsNot Nothing
            Dim f = tipo.GetField(nombre, Todo Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return CType(f.GetValue(objeto), T)
            Dim p = tipo.GetProperty(nombre, Todo Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing AndAlso p.GetIndexParameters().Length = 0 Then Return CType(p.GetValue(objeto), T)
            tipo = tipo.BaseType
        End While
        Throw New MissingMemberException(objeto.GetType().Name, nombre)
    End Function

    ''' Llama un método (manejador) privado de la forma.
    Public Function Invoca(ByVal objeto As Object, ByVal nombre As String, ParamArray args() As Object) As Object
        Return objeto.GetType().GetMethod(nombre, Todo).Invoke(objeto, args)
    End Function

    ''' La instancia por omisión de una forma (My.Forms), como la usa el programa.
    Public Function FormaPorOmision(ByVal nombre As String) As Form
        Dim ensamblado = GetType(cyleDor.MdiPrincipal).Assembly
        Dim proyecto = ensamblado.GetType("cyleDor.My.MyProject")
        Dim formas = proyecto.GetProperty("Forms", Todo).GetValue(Nothing)
        Return CType(formas.GetType().GetProperty(nombre, Todo).GetValue(formas), Form)
    End Function

    ''' Muestra la ventana principal y abre la pantalla con su opción del menú, como el usuario.
    Public Function AbreDesdeMenu(Of T As Form)(ByVal opcion As String) As T
        Dim principal = FormaPorOmision("MdiPrincipal")
        principal.Show()
        Procesa()
        Campo(Of ToolStripMenuItem)(principal, opcion).PerformClick()
        Procesa()
        Return principal.MdiChildren.OfType(Of T)().Single()
    End Function

    ''' Deja correr los mensajes pendientes de la interfaz.
    Public Sub Procesa()
        For i = 1 To 5
            Application.DoEvents()
        Next
    End Sub

End Module

''' <summary>
''' Contesta, en orden, los cuadros modales (MsgBox, diálogos) que se abran mientras vive, y
''' guarda el texto de cada uno. Una respuesta de texto es la ruta que se escribe en un
''' diálogo de archivo antes de aceptarlo; una Action(Of Form) obra sobre la forma modal (y la cierra).
''' </summary>
Public Class Dialogos
    Implements IDisposable

    Public ReadOnly Textos As New List(Of String)
    Private ReadOnly respuestas As New Queue(Of Object)
    Private ReadOnly atendidas As New HashSet(Of Form)
    Private WithEvents reloj As New Timer With {.Interval = 50}

    Public Sub New(ParamArray respuestas() As Object)
        For Each r In respuestas
            Me.respuestas.Enqueue(r)
        Next
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        ' El modal de más arriba es el último abierto; se contesta una vez cada vez que se muestra.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Reverse()
            If Not f.Modal OrElse Not f.Visible OrElse Not atendidas.Add(f) Then Continue For
            AddHandler f.VisibleChanged, AddressOf Oculta
            Dim texto = f.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
            Textos.Add(If(texto Is Nothing, f.Text, CStr(texto.GetValue(f))))
            Dim respuesta As Object = If(respuestas.Count > 0, respuestas.Dequeue(), DialogResult.OK)
            If TypeOf respuesta Is Action(Of Form) Then
                f.BeginInvoke(CType(respuesta, Action(Of Form)), f)
            ElseIf TypeOf respuesta Is String Then
                Dim nombre = Controles(f).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                nombre.Text = CStr(respuesta)
                CType(f.AcceptButton, Button).PerformClick()
            Else
                f.DialogResult = CType(respuesta, DialogResult)
            End If
            Exit For
        Next
    End Sub

    Private Sub Oculta(sender As Object, e As EventArgs)
        Dim f = CType(sender, Form)
        If f.Visible Then Exit Sub
        atendidas.Remove(f)
        RemoveHandler f.VisibleChanged, AddressOf Oculta
    End Sub

    Private Shared Iterator Function Controles(ByVal padre As Control) As IEnumerable(Of Control)
        For Each hijo As Control In padre.Controls
            Yield hijo
            For Each nieto In Controles(hijo)
                Yield nieto
            Next
        Next
    End Function

    Public ReadOnly Property Todos As String
        Get
            Return String.Join(vbLf, Textos)
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Stop()
        reloj.Dispose()
    End Sub
End Class

''' <summary>
''' Cambia, mientras vive, la cadena de conexión "ERP" que lee Glb_cnnServer.
''' </summary>
Public Class OtraConexion
    Implements IDisposable

    Private ReadOnly anterior As String

    Public Sub New(ByVal cadena As String)
        anterior = Cambia(cadena)
    End Sub

    Private Shared Function Cambia(ByVal cadena As String) As String
        Dim ajuste = System.Configuration.ConfigurationManager.ConnectionStrings("ERP")
        For Each nombre In {"readOnly", "_bReadOnly"}
            Dim f = GetType(System.Configuration.ConfigurationElement).GetField(nombre, BindingFlags.Instance Or BindingFlags.NonPublic)
            If f IsNot Nothing Then f.SetValue(ajuste, False)
        Next
        Dim previa = ajuste.ConnectionString
        ajuste.ConnectionString = cadena
        Return previa
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Cambia(anterior)
    End Sub
End Class

''' <summary>
''' Renglones de prueba escritos en el ERP por la misma conexión que usa el programa.
''' </summary>
Public Module BaseDeDatos

    ''' Ejecuta la instrucción con los valores como @p0, @p1, ...; devuelve los renglones tocados.
    Public Function Ejecuta(ByVal sql As String, ParamArray valores() As Object) As Integer
        Return Comando(sql, valores, Function(cmd) cmd.ExecuteNonQuery())
    End Function

    ''' El primer valor de la consulta.
    Public Function Valor(ByVal sql As String, ParamArray valores() As Object) As Object
        Return Comando(sql, valores, Function(cmd) cmd.ExecuteScalar())
    End Function

    Private Function Comando(Of T)(ByVal sql As String, ByVal valores() As Object, ByVal ejecuta As Func(Of SqlClient.SqlCommand, T)) As T
        Using cnn = cyleDor.Conexiones.Glb_cnnServer()
            Dim cmd As New SqlClient.SqlCommand(sql, cnn)
            For i = 0 To valores.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, valores(i))
            Next
            Return ejecuta(cmd)
        End Using
    End Function

End Module
