<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class GridViewStandard
    Inherits DataGridView

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.SuspendLayout()
        '
        'GridViewStandard
        '
        Me.AllowUserToAddRows = False
        Me.AllowUserToDeleteRows = False
        Me.AllowUserToResizeRows = False
        Me.Name = "GridViewStandard"
        Me.MultiSelect = False
        Me.StandardTab = True
        Me.ReadOnly = True
        Me.RowHeadersVisible = False
        Me.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        Me.RowTemplate.Height = 15
        Me.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.BackgroundColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ResumeLayout(False)
        Dim dgvCellStyle As New DataGridViewCellStyle With {
            .BackColor = System.Drawing.Color.Beige
        }
        Me.AlternatingRowsDefaultCellStyle = dgvCellStyle
        Me.DefaultCellStyle.ForeColor = System.Drawing.Color.Black

    End Sub

End Class
