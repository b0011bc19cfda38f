<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPass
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
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPass))
        Me.GrpPelravel = New DevExpress.XtraEditors.GroupControl()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Gr1 = New DevExpress.XtraEditors.GroupControl()
        Me.Gr2 = New DevExpress.XtraEditors.GroupControl()
        Me.XtraScrollableControl1 = New DevExpress.XtraEditors.XtraScrollableControl()
        Me.Gr4 = New DevExpress.XtraEditors.GroupControl()
        Me.BtOk = New DevExpress.XtraEditors.CheckButton()
        Me.TxValidacion = New DevExpress.XtraEditors.TextEdit()
        Me.TxtVersion = New DevExpress.XtraEditors.LabelControl()
        Me.Gr3 = New DevExpress.XtraEditors.GroupControl()
        Me.TxPuesto = New DevExpress.XtraEditors.TextEdit()
        Me.P1 = New System.Windows.Forms.PictureBox()
        Me.DefaultLookAndFeel1 = New DevExpress.LookAndFeel.DefaultLookAndFeel(Me.components)
        CType(Me.GrpPelravel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GrpPelravel.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gr1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gr1.SuspendLayout()
        CType(Me.Gr2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.XtraScrollableControl1.SuspendLayout()
        CType(Me.Gr4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gr4.SuspendLayout()
        CType(Me.TxValidacion.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Gr3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Gr3.SuspendLayout()
        CType(Me.TxPuesto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GrpPelravel
        '
        Me.GrpPelravel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GrpPelravel.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GrpPelravel.AppearanceCaption.Options.UseFont = True
        Me.GrpPelravel.Controls.Add(Me.PictureBox4)
        Me.GrpPelravel.Controls.Add(Me.TextBox2)
        Me.GrpPelravel.Location = New System.Drawing.Point(0, 176)
        Me.GrpPelravel.Name = "GrpPelravel"
        Me.GrpPelravel.Size = New System.Drawing.Size(233, 91)
        Me.GrpPelravel.TabIndex = 72
        Me.GrpPelravel.Text = "PELRAVEL Visualizer inside"
        '
        'PictureBox4
        '
        Me.PictureBox4.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(128, 42)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(100, 44)
        Me.PictureBox4.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox4.TabIndex = 70
        Me.PictureBox4.TabStop = False
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(227, Byte), Integer), CType(CType(241, Byte), Integer), CType(CType(254, Byte), Integer))
        Me.TextBox2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBox2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.TextBox2.Location = New System.Drawing.Point(5, 25)
        Me.TextBox2.Multiline = True
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(180, 61)
        Me.TextBox2.TabIndex = 69
        Me.TextBox2.TabStop = False
        Me.TextBox2.Text = "© PELRAVEL Data Services, S.A." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     All rights reserv" & _
            "ed" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "     Copyright © 2008"
        '
        'Gr1
        '
        Me.Gr1.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gr1.AppearanceCaption.Options.UseFont = True
        Me.Gr1.ContentImage = CType(resources.GetObject("Gr1.ContentImage"), System.Drawing.Image)
        Me.Gr1.Controls.Add(Me.GrpPelravel)
        Me.Gr1.Location = New System.Drawing.Point(3, 3)
        Me.Gr1.Name = "Gr1"
        Me.Gr1.Size = New System.Drawing.Size(215, 170)
        Me.Gr1.TabIndex = 73
        Me.Gr1.Text = "ZalriDor"
        '
        'Gr2
        '
        Me.Gr2.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gr2.AppearanceCaption.Options.UseFont = True
        Me.Gr2.ContentImage = CType(resources.GetObject("Gr2.ContentImage"), System.Drawing.Image)
        Me.Gr2.Location = New System.Drawing.Point(224, 3)
        Me.Gr2.Name = "Gr2"
        Me.Gr2.Size = New System.Drawing.Size(169, 170)
        Me.Gr2.TabIndex = 74
        Me.Gr2.Text = "Helpline: +34 900 000 000"
        '
        'XtraScrollableControl1
        '
        Me.XtraScrollableControl1.Controls.Add(Me.Gr4)
        Me.XtraScrollableControl1.Controls.Add(Me.Gr2)
        Me.XtraScrollableControl1.Controls.Add(Me.Gr3)
        Me.XtraScrollableControl1.Controls.Add(Me.Gr1)
        Me.XtraScrollableControl1.Controls.Add(Me.P1)
        Me.XtraScrollableControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XtraScrollableControl1.Location = New System.Drawing.Point(0, 0)
        Me.XtraScrollableControl1.Name = "XtraScrollableControl1"
        Me.XtraScrollableControl1.Size = New System.Drawing.Size(798, 711)
        Me.XtraScrollableControl1.TabIndex = 75
        '
        'Gr4
        '
        Me.Gr4.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gr4.AppearanceCaption.Options.UseFont = True
        Me.Gr4.ContentImageAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.Gr4.Controls.Add(Me.BtOk)
        Me.Gr4.Controls.Add(Me.TxValidacion)
        Me.Gr4.Controls.Add(Me.TxtVersion)
        Me.Gr4.Location = New System.Drawing.Point(3, 174)
        Me.Gr4.Name = "Gr4"
        Me.Gr4.Size = New System.Drawing.Size(215, 44)
        Me.Gr4.TabIndex = 80
        Me.Gr4.Text = "Work station key"
        '
        'BtOk
        '
        Me.BtOk.Location = New System.Drawing.Point(88, 22)
        Me.BtOk.Name = "BtOk"
        Me.BtOk.Size = New System.Drawing.Size(30, 20)
        Me.BtOk.TabIndex = 79
        Me.BtOk.Text = "Ok."
        Me.BtOk.Visible = False
        '
        'TxValidacion
        '
        Me.TxValidacion.Dock = System.Windows.Forms.DockStyle.Left
        Me.TxValidacion.Location = New System.Drawing.Point(2, 22)
        Me.TxValidacion.Name = "TxValidacion"
        Me.TxValidacion.Properties.Appearance.Options.UseTextOptions = True
        Me.TxValidacion.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TxValidacion.Size = New System.Drawing.Size(85, 20)
        Me.TxValidacion.TabIndex = 0
        '
        'TxtVersion
        '
        Me.TxtVersion.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.TxtVersion.Appearance.BackColor2 = System.Drawing.Color.Transparent
        Me.TxtVersion.Appearance.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtVersion.Appearance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(14, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(121, Byte), Integer))
        Me.TxtVersion.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TxtVersion.Appearance.TextOptions.VAlignment = DevExpress.Utils.VertAlignment.Center
        Me.TxtVersion.AutoSizeMode = DevExpress.XtraEditors.LabelAutoSizeMode.None
        Me.TxtVersion.Location = New System.Drawing.Point(104, 24)
        Me.TxtVersion.Name = "TxtVersion"
        Me.TxtVersion.Size = New System.Drawing.Size(106, 16)
        Me.TxtVersion.TabIndex = 78
        '
        'Gr3
        '
        Me.Gr3.AppearanceCaption.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Gr3.AppearanceCaption.Options.UseFont = True
        Me.Gr3.ContentImageAlignment = System.Drawing.ContentAlignment.TopLeft
        Me.Gr3.Controls.Add(Me.TxPuesto)
        Me.Gr3.Location = New System.Drawing.Point(224, 174)
        Me.Gr3.Name = "Gr3"
        Me.Gr3.Size = New System.Drawing.Size(169, 44)
        Me.Gr3.TabIndex = 79
        Me.Gr3.Text = "Work station code"
        '
        'TxPuesto
        '
        Me.TxPuesto.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxPuesto.Enabled = False
        Me.TxPuesto.Location = New System.Drawing.Point(2, 22)
        Me.TxPuesto.Name = "TxPuesto"
        Me.TxPuesto.Properties.Appearance.Options.UseTextOptions = True
        Me.TxPuesto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Center
        Me.TxPuesto.Size = New System.Drawing.Size(165, 20)
        Me.TxPuesto.TabIndex = 0
        '
        'P1
        '
        Me.P1.Image = CType(resources.GetObject("P1.Image"), System.Drawing.Image)
        Me.P1.Location = New System.Drawing.Point(3, 3)
        Me.P1.Name = "P1"
        Me.P1.Size = New System.Drawing.Size(776, 1212)
        Me.P1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.P1.TabIndex = 75
        Me.P1.TabStop = False
        Me.P1.Visible = False
        '
        'DefaultLookAndFeel1
        '
        Me.DefaultLookAndFeel1.LookAndFeel.SkinName = "Money Twins"
        '
        'frmPass
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 711)
        Me.Controls.Add(Me.XtraScrollableControl1)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(100, 100)
        Me.Name = "frmPass"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZalriDor"
        CType(Me.GrpPelravel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GrpPelravel.ResumeLayout(False)
        Me.GrpPelravel.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gr1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gr1.ResumeLayout(False)
        CType(Me.Gr2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.XtraScrollableControl1.ResumeLayout(False)
        Me.XtraScrollableControl1.PerformLayout()
        CType(Me.Gr4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gr4.ResumeLayout(False)
        CType(Me.TxValidacion.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Gr3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Gr3.ResumeLayout(False)
        CType(Me.TxPuesto.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.P1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GrpPelravel As DevExpress.XtraEditors.GroupControl
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Gr1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents Gr2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents XtraScrollableControl1 As DevExpress.XtraEditors.XtraScrollableControl
    Friend WithEvents P1 As System.Windows.Forms.PictureBox
    Friend WithEvents Gr4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents BtOk As DevExpress.XtraEditors.CheckButton
    Friend WithEvents TxValidacion As DevExpress.XtraEditors.TextEdit
    Friend WithEvents TxtVersion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents Gr3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TxPuesto As DevExpress.XtraEditors.TextEdit
    Friend WithEvents DefaultLookAndFeel1 As DevExpress.LookAndFeel.DefaultLookAndFeel

End Class
