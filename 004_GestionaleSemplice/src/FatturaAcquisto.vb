' Designer half of a form class implementing ICalledFormSelProdotto; it declares a checkbox and
' private state fields, and releases designer components when disposed.
Imports System.Data.Entity
Imports System.Data.OleDb
Imports SupportUtility
Imports GestionaleSempliceDataModels
Imports GestionaleSemplice.DataService

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FatturaAcquisto
    Inherits DevComponents.DotNetBar.Office2007Form
    Implements ICalledFormSelProdotto

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chk_testolibero As System.Windows.Forms.CheckBox

    Dim ColumnIndexEditing As Integer
    Dim stringcercaprodotto As String

    Dim IdFattura As Long
    Dim Idtipologia As Integer

    Dim TotaleSaldato As Decimal

    Dim PrgFattura As Integer

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally ensures the base form is still disposed if releasing the components throws.
        Try
            ' Components are released only on an explicit Dispose (disposing True), and only when
            ' the designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
