' Inserts a limit-increase request into TareasAumentosLimites and builds space-padding strings.
' InsertaSolicitud uppercases and trims the requester's name and the responsible user's email,
' then turns each into a user id with DameIdUsuario. It then runs one parameterized insert on the
' shared Glb_cnnServer connection, which must already be open before the call. Espacios works on
' its own.
Option Explicit On

Imports System.data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Math

Partial Public Class frmAbcSolicitudes
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so this button's Click handlers can bind with a Handles clause.
    ''' </summary>
    Private WithEvents cmdSend As System.Windows.Forms.Button

    ''' <summary>
    ''' Returns True only once ExecuteNonQuery finishes; no path returns False, so a failed lookup
    ''' or insert raises an exception to the caller instead.
    ''' </summary>
    Private Function InsertaSolicitud(Correo As String, TipoAumento As String, idEmpresa As String, IdSucursal As String,
                                      idLimite As String,
                                      Asunto As String, Concepto As String, Cantidad As Double, Pedido As String, Fecha As String) As Boolean
        Dim Sql As String
        Dim SqlCommand As SqlClient.SqlCommand
        Dim Solicitante As String
        Dim idsolicita As String
        Dim Estatus As String
        Dim idResponsable As String

        ' The requester comes from the combo box text, not from a parameter, so the combo box must
        ' be filled in before this call.
        Solicitante = UCase(Trim(cmbNombreSolicita.Text))
        ' Every new request starts as PENDIENTE.
        Estatus = "PENDIENTE"
        idResponsable = DameIdUsuario(Trim(UCase(Correo)))
        idsolicita = DameIdUsuario(Trim(UCase(cmbNombreSolicita.Text)))

        Sql = ""
        Sql = Sql & " Insert Into               "
        Sql = Sql & " TareasAumentosLimites (   "
        Sql = Sql & " FechaSol,     "
        Sql = Sql & " FechaAum,     "
        Sql = Sql & " idSolicita,   "
        Sql = Sql & " idResponsable,"
        Sql = Sql & " idEmpresa,    "
        Sql = Sql & " idSucursal,   "
        Sql = Sql & " idLimite,     "
        Sql = Sql & " Solicitante,  "
        Sql = Sql & " Cantidad,     "
        Sql = Sql & " Concepto,     "
        Sql = Sql & " TipoAumento,  "
        Sql = Sql & " Asunto,       "
        Sql = Sql & " Orden,        "
        Sql = Sql & " Estatus  )    "
        Sql = Sql & " Values  (     "
        Sql = Sql & " @FechaSol,                "
        Sql = Sql & " @FechaAum,                "
        Sql = Sql & " @idSolicita,           "
        Sql = Sql & " @idResponsable,        "
        Sql = Sql & " @idEmpresa,     "
        Sql = Sql & " @idSucursal,    "
        Sql = Sql & " @idLimite,      "
        Sql = Sql & " @Solicitante,          "
        Sql = Sql & " @Cantidad,             "
        Sql = Sql & " @Concepto,      "
        Sql = Sql & " @TipoAumento,   "
        Sql = Sql & " @Asunto,        "
        Sql = Sql & " @Orden,               "
        Sql = Sql & " @Estatus)              "
        SqlCommand = New SqlClient.SqlCommand(Sql, Glb_cnnServer)
        ' The one Fecha value fills both FechaSol and FechaAum.
        SqlCommand.Parameters.AddWithValue("@FechaSol", Trim(Fecha))
        SqlCommand.Parameters.AddWithValue("@FechaAum", Trim(Fecha))
        SqlCommand.Parameters.AddWithValue("@idSolicita", Trim(idsolicita))
        SqlCommand.Parameters.AddWithValue("@idResponsable", Trim(idResponsable))
        SqlCommand.Parameters.AddWithValue("@idEmpresa", Trim(UCase(idEmpresa)))
        SqlCommand.Parameters.AddWithValue("@idSucursal", Trim(UCase(IdSucursal)))
        SqlCommand.Parameters.AddWithValue("@idLimite", Trim(UCase(idLimite)))
        SqlCommand.Parameters.AddWithValue("@Solicitante", Trim(Solicitante))
        ' Cantidad goes in as text, and CStr formats it with the current culture, so 1500.5 may
        ' arrive as "1500.5" or as "1500,5".
        SqlCommand.Parameters.AddWithValue("@Cantidad", CStr(Cantidad))
        SqlCommand.Parameters.AddWithValue("@Concepto", Trim(UCase(Concepto)))
        SqlCommand.Parameters.AddWithValue("@TipoAumento", Trim(UCase(TipoAumento)))
        SqlCommand.Parameters.AddWithValue("@Asunto", Trim(UCase(Asunto)))
        ' The Pedido argument fills the Orden column.
        SqlCommand.Parameters.AddWithValue("@Orden", Trim(Pedido))
        SqlCommand.Parameters.AddWithValue("@Estatus", Trim(Estatus))
        SqlCommand.ExecuteNonQuery()

        InsertaSolicitud = True
    End Function

    ''' <summary>
    ''' Returns 26 minus Letras spaces, because the loop runs from 0 to 25 minus Letras inclusive.
    ''' For example, Letras 20 gives 6 spaces, and Letras 26 or more gives an empty string.
    ''' </summary>
    Private Function Espacios(Letras As Integer) As String
        Dim msSolicita As String
        Dim i As Integer
        msSolicita = ""
        For i = 0 To 25 - Letras
            msSolicita = msSolicita & " "
        Next i
        Espacios = msSolicita
    End Function

End Class
