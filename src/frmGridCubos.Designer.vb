<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGridCubos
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmGridCubos))
        Me.PbLogon = New System.Windows.Forms.PictureBox()
        Me.ListView = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupControl1 = New DevExpress.XtraEditors.GroupControl()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.TstripLbExecute = New System.Windows.Forms.ToolStripStatusLabel()
        Me.GroupControl2 = New DevExpress.XtraEditors.GroupControl()
        Me.TxtUser = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControl3 = New DevExpress.XtraEditors.GroupControl()
        Me.txtPassword = New DevExpress.XtraEditors.TextEdit()
        Me.GroupControl4 = New DevExpress.XtraEditors.GroupControl()
        Me.GroupControl5 = New DevExpress.XtraEditors.GroupControl()
        Me.BtnAbrir = New DevExpress.XtraEditors.CheckButton()
        Me.BtnAceptar = New DevExpress.XtraEditors.CheckButton()
        CType(Me.PbLogon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl2.SuspendLayout()
        CType(Me.TxtUser.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl3.SuspendLayout()
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl4.SuspendLayout()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupControl5.SuspendLayout()
        Me.SuspendLayout()
        '
        'PbLogon
        '
        Me.PbLogon.Image = CType(resources.GetObject("PbLogon.Image"), System.Drawing.Image)
        Me.PbLogon.Location = New System.Drawing.Point(29, 23)
        Me.PbLogon.Name = "PbLogon"
        Me.PbLogon.Size = New System.Drawing.Size(128, 128)
        Me.PbLogon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PbLogon.TabIndex = 41
        Me.PbLogon.TabStop = False
        '
        'ListView
        '
        Me.ListView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ListView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ListView.LargeImageList = Me.ImageList1
        Me.ListView.Location = New System.Drawing.Point(2, 22)
        Me.ListView.Name = "ListView"
        Me.ListView.Size = New System.Drawing.Size(547, 303)
        Me.ListView.SmallImageList = Me.ImageList1
        Me.ListView.StateImageList = Me.ImageList1
        Me.ListView.TabIndex = 40
        Me.ListView.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "300px-Rubik's_cube_svg48x48.png")
        Me.ImageList1.Images.SetKeyName(1, "database-48x48.png")
        Me.ImageList1.Images.SetKeyName(2, "data-server-48x48.png")
        Me.ImageList1.Images.SetKeyName(3, "data-server-32x32.png")
        '
        'GroupControl1
        '
        Me.GroupControl1.Controls.Add(Me.StatusStrip1)
        Me.GroupControl1.Controls.Add(Me.ListView)
        Me.GroupControl1.Location = New System.Drawing.Point(199, 10)
        Me.GroupControl1.Name = "GroupControl1"
        Me.GroupControl1.Size = New System.Drawing.Size(551, 327)
        Me.GroupControl1.TabIndex = 53
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TstripLbExecute})
        Me.StatusStrip1.Location = New System.Drawing.Point(2, 303)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(547, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 57
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'TstripLbExecute
        '
        Me.TstripLbExecute.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.TstripLbExecute.Font = New System.Drawing.Font("Calibri", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TstripLbExecute.ForeColor = System.Drawing.Color.Maroon
        Me.TstripLbExecute.Image = CType(resources.GetObject("TstripLbExecute.Image"), System.Drawing.Image)
        Me.TstripLbExecute.Name = "TstripLbExecute"
        Me.TstripLbExecute.Size = New System.Drawing.Size(103, 20)
        Me.TstripLbExecute.Text = "Fetching data..."
        Me.TstripLbExecute.Visible = False
        '
        'GroupControl2
        '
        Me.GroupControl2.Controls.Add(Me.TxtUser)
        Me.GroupControl2.Location = New System.Drawing.Point(5, 150)
        Me.GroupControl2.Name = "GroupControl2"
        Me.GroupControl2.Size = New System.Drawing.Size(173, 43)
        Me.GroupControl2.TabIndex = 54
        Me.GroupControl2.Text = "User"
        '
        'TxtUser
        '
        Me.TxtUser.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TxtUser.Location = New System.Drawing.Point(2, 22)
        Me.TxtUser.Name = "TxtUser"
        Me.TxtUser.Size = New System.Drawing.Size(169, 20)
        Me.TxtUser.TabIndex = 0
        '
        'GroupControl3
        '
        Me.GroupControl3.Controls.Add(Me.txtPassword)
        Me.GroupControl3.Location = New System.Drawing.Point(5, 198)
        Me.GroupControl3.Name = "GroupControl3"
        Me.GroupControl3.Size = New System.Drawing.Size(173, 43)
        Me.GroupControl3.TabIndex = 55
        Me.GroupControl3.Text = "Password"
        '
        'txtPassword
        '
        Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPassword.Location = New System.Drawing.Point(2, 22)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Properties.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(169, 20)
        Me.txtPassword.TabIndex = 0
        '
        'GroupControl4
        '
        Me.GroupControl4.Controls.Add(Me.GroupControl3)
        Me.GroupControl4.Controls.Add(Me.GroupControl5)
        Me.GroupControl4.Controls.Add(Me.GroupControl2)
        Me.GroupControl4.Controls.Add(Me.PbLogon)
        Me.GroupControl4.Location = New System.Drawing.Point(9, 10)
        Me.GroupControl4.Name = "GroupControl4"
        Me.GroupControl4.Size = New System.Drawing.Size(183, 327)
        Me.GroupControl4.TabIndex = 56
        '
        'GroupControl5
        '
        Me.GroupControl5.Controls.Add(Me.BtnAbrir)
        Me.GroupControl5.Controls.Add(Me.BtnAceptar)
        Me.GroupControl5.Location = New System.Drawing.Point(71, 246)
        Me.GroupControl5.Name = "GroupControl5"
        Me.GroupControl5.ShowCaption = False
        Me.GroupControl5.Size = New System.Drawing.Size(107, 77)
        Me.GroupControl5.TabIndex = 57
        '
        'BtnAbrir
        '
        Me.BtnAbrir.Image = CType(resources.GetObject("BtnAbrir.Image"), System.Drawing.Image)
        Me.BtnAbrir.Location = New System.Drawing.Point(5, 41)
        Me.BtnAbrir.Name = "BtnAbrir"
        Me.BtnAbrir.Size = New System.Drawing.Size(96, 30)
        Me.BtnAbrir.TabIndex = 59
        Me.BtnAbrir.Text = "Open cube"
        '
        'BtnAceptar
        '
        Me.BtnAceptar.Image = CType(resources.GetObject("BtnAceptar.Image"), System.Drawing.Image)
        Me.BtnAceptar.Location = New System.Drawing.Point(5, 6)
        Me.BtnAceptar.Name = "BtnAceptar"
        Me.BtnAceptar.Size = New System.Drawing.Size(96, 30)
        Me.BtnAceptar.TabIndex = 58
        Me.BtnAceptar.Text = "Enter"
        '
        'frmGridCubos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(755, 341)
        Me.Controls.Add(Me.GroupControl4)
        Me.Controls.Add(Me.GroupControl1)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(771, 379)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(771, 379)
        Me.Name = "frmGridCubos"
        Me.ShowInTaskbar = False
        Me.Text = "On Line Files"
        CType(Me.PbLogon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl1.ResumeLayout(False)
        Me.GroupControl1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.GroupControl2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl2.ResumeLayout(False)
        CType(Me.TxtUser.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl3.ResumeLayout(False)
        CType(Me.txtPassword.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.GroupControl4, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl4.ResumeLayout(False)
        Me.GroupControl4.PerformLayout()
        CType(Me.GroupControl5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupControl5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PbLogon As System.Windows.Forms.PictureBox
    Friend WithEvents ListView As System.Windows.Forms.ListView
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupControl1 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl2 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents TxtUser As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControl3 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents txtPassword As DevExpress.XtraEditors.TextEdit
    Friend WithEvents GroupControl4 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents GroupControl5 As DevExpress.XtraEditors.GroupControl
    Friend WithEvents BtnAceptar As DevExpress.XtraEditors.CheckButton
    Friend WithEvents BtnAbrir As DevExpress.XtraEditors.CheckButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents TstripLbExecute As System.Windows.Forms.ToolStripStatusLabel
End Class
