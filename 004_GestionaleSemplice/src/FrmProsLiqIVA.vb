' Designer half of a partial form based on the DotNetBar Office2007Form, declaring its menu item,
' plugin and decimal fields and releasing the designer's component container on disposal.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmProsLiqIVA
    Inherits DevComponents.DotNetBar.Office2007Form

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents ExportFattureToolStripMenuItem As ToolStripMenuItem

    Private ptrPlugin As PluginIterfaceExportFatture.IPluginExport
    Private PercMaggiorazione As Decimal
    Private PercProRata As Decimal
    Private IvaTotale As Decimal
    Private SaldoPrecedente As Decimal

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, never from the finalizer
            ' path.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form is disposed even if releasing components throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
