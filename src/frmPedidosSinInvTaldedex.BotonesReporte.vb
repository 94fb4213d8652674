' Declares part of a Windows Forms form holding two report buttons, declared WithEvents so that
' methods with Handles clauses can bind to their events.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports cyleDor.ToolsExcel
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Net.Mime
Imports Azure
Imports Azure.Storage.Blobs
Imports Azure.Storage.Sas
Imports Azure.Storage
Imports System.Globalization.CultureInfo

Partial Public Class frmPedidosSinInvTaldedex

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' WithEvents handlers attach only once a Button is assigned to this field, so the field stays
    ''' Nothing until then and raises no events.
    ''' </summary>
    Private WithEvents BtnReporteDetallado As Button
    Private WithEvents BtnReporteResumido As Button
End Class
