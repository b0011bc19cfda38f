<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChartFx
    Inherits DevExpress.XtraEditors.XtraForm

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChartFx))
        Me.FatTabCnt = New FarsiLibrary.Win.FATabStrip()
        CType(Me.FatTabCnt, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'FatTabCnt
        '
        Me.FatTabCnt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FatTabCnt.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.FatTabCnt.Location = New System.Drawing.Point(0, 0)
        Me.FatTabCnt.Name = "FatTabCnt"
        Me.FatTabCnt.Size = New System.Drawing.Size(884, 561)
        Me.FatTabCnt.TabIndex = 0
        '
        'frmChartFx
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.FatTabCnt)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(400, 300)
        Me.Name = "frmChartFx"
        Me.Text = "ZalriDor Graphics"
        CType(Me.FatTabCnt, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents FatTabCnt As FarsiLibrary.Win.FATabStrip
End Class
