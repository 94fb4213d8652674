' Plain data record of one CFDI document's identifiers, issuer, receiver, totals and its Concepto
' items, holding values without computing or checking any of them.
Imports System.Collections.Generic
Public Class DatosCFDI
    Public Property NombreArchivo As String
    Public Property TipoDeComprobante As String
    Public Property Serie As String
    Public Property Folio As String
    Public Property UUID As String
    Public Property UUID_Relacionado As String
    Public Property EmisorNombre As String
    Public Property EmisorRFC As String
    Public Property ReceptorNombre As String
    Public Property ReceptorRFC As String
    Public Property UsoCFDI As String
    Public Property SubTotal As Decimal
    Public Property TotalImpuestosTrasladados As Decimal
    Public Property Total As Decimal

    Public Property Conceptos As List(Of Concepto)

    ''' <summary>
    ''' Creates an empty Conceptos list so callers can add items right after construction, though
    ''' the settable property can still be replaced or set to Nothing.
    ''' </summary>
    Public Sub New()
        Conceptos = New List(Of Concepto)
    End Sub
End Class
