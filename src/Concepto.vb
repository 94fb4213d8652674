''' <summary>
''' Mutable record of one item's description, quantity, unit key, prices and tax values.
''' </summary>
Public Class Concepto
    Public Property Descripcion As String
    Public Property Cantidad As Decimal
    Public Property ClaveUnidad As String
    Public Property ValorUnitario As Decimal
    Public Property Importe As Decimal
    Public Property TasaIVA As String
    Public Property ImporteIVA As Decimal
End Class
