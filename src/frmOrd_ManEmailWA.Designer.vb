Namespace SelraRix
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOrd_ManEmailWA
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOrd_ManEmailWA))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnCli = New System.Windows.Forms.Button()
        Me.txtCopia = New ControlTextBoxString.clase_TextBoxString()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtPara = New ControlTextBoxString.clase_TextBoxString()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMensaje = New ControlTextBoxString.clase_TextBoxString()
        Me.txtAsunto = New ControlTextBoxString.clase_TextBoxString()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblPdf = New System.Windows.Forms.Label()
        Me.btnEnviar = New System.Windows.Forms.Button()
        Me.btnPdf = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ErrorProv = New System.Windows.Forms.ErrorProvider(Me.components)
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.NuevoToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.PicLogo = New System.Windows.Forms.PictureBox()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.btnCli)
        Me.GroupBox3.Controls.Add(Me.txtCopia)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtPara)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.txtMensaje)
        Me.GroupBox3.Controls.Add(Me.txtAsunto)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 56)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(582, 226)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Receptor"
        '
        'btnCli
        '
        Me.btnCli.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCli.Image = CType(resources.GetObject("btnCli.Image"), System.Drawing.Image)
        Me.btnCli.Location = New System.Drawing.Point(8, 41)
        Me.btnCli.Name = "btnCli"
        Me.btnCli.Size = New System.Drawing.Size(31, 26)
        Me.btnCli.TabIndex = 21
        Me.ToolTip1.SetToolTip(Me.btnCli, "Consultar Proveedores")
        Me.btnCli.UseVisualStyleBackColor = True
        '
        'txtCopia
        '
        Me.txtCopia.Location = New System.Drawing.Point(147, 44)
        Me.txtCopia.MaxLength = 80
        Me.txtCopia.Name = "txtCopia"
        Me.txtCopia.Size = New System.Drawing.Size(100, 20)
        Me.txtCopia.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.txtCopia, "Copia Para:  Correo Electrónico")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(147, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 15)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "Copia Teléfono"
        Me.ToolTip1.SetToolTip(Me.Label1, "Copia Para:  Teléfono")
        '
        'txtPara
        '
        Me.txtPara.Location = New System.Drawing.Point(45, 44)
        Me.txtPara.MaxLength = 80
        Me.txtPara.Name = "txtPara"
        Me.txtPara.Size = New System.Drawing.Size(100, 20)
        Me.txtPara.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.txtPara, "Para:  Correo Electrónico")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(45, 26)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 15)
        Me.Label4.TabIndex = 18
        Me.Label4.Text = "Para Teléfono"
        Me.ToolTip1.SetToolTip(Me.Label4, "Para:  Teléfono")
        '
        'txtMensaje
        '
        Me.txtMensaje.Location = New System.Drawing.Point(6, 139)
        Me.txtMensaje.Multiline = True
        Me.txtMensaje.Name = "txtMensaje"
        Me.txtMensaje.Size = New System.Drawing.Size(570, 74)
        Me.txtMensaje.TabIndex = 3
        Me.ToolTip1.SetToolTip(Me.txtMensaje, "Descripción del mensaje")
        '
        'txtAsunto
        '
        Me.txtAsunto.Location = New System.Drawing.Point(6, 98)
        Me.txtAsunto.MaxLength = 80
        Me.txtAsunto.Name = "txtAsunto"
        Me.txtAsunto.Size = New System.Drawing.Size(570, 20)
        Me.txtAsunto.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.txtAsunto, "Descripción del asunto")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(6, 121)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(488, 15)
        Me.Label5.TabIndex = 16
        Me.Label5.Text = "Descripción del Mensaje"
        Me.ToolTip1.SetToolTip(Me.Label5, "Descripción del mensaje")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(6, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(348, 15)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Descripción del Asunto"
        Me.ToolTip1.SetToolTip(Me.Label3, "Descripción del asunto")
        '
        'lblPdf
        '
        Me.lblPdf.ForeColor = System.Drawing.Color.DimGray
        Me.lblPdf.Location = New System.Drawing.Point(43, 20)
        Me.lblPdf.Name = "lblPdf"
        Me.lblPdf.Size = New System.Drawing.Size(533, 35)
        Me.lblPdf.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.lblPdf, "Factura Pdf")
        '
        'btnEnviar
        '
        Me.btnEnviar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEnviar.Location = New System.Drawing.Point(517, 395)
        Me.btnEnviar.Name = "btnEnviar"
        Me.btnEnviar.Size = New System.Drawing.Size(71, 32)
        Me.btnEnviar.TabIndex = 69
        Me.btnEnviar.Text = "Enviar"
        Me.ToolTip1.SetToolTip(Me.btnEnviar, "Enviar correo")
        Me.btnEnviar.UseVisualStyleBackColor = True
        '
        'btnPdf
        '
        Me.btnPdf.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnPdf.Image = CType(resources.GetObject("btnPdf.Image"), System.Drawing.Image)
        Me.btnPdf.Location = New System.Drawing.Point(13, 19)
        Me.btnPdf.Name = "btnPdf"
        Me.btnPdf.Size = New System.Drawing.Size(26, 26)
        Me.btnPdf.TabIndex = 15
        Me.ToolTip1.SetToolTip(Me.btnPdf, "Consulta orden de compra Pdf")
        Me.btnPdf.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblPdf)
        Me.GroupBox1.Controls.Add(Me.btnPdf)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 288)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(582, 62)
        Me.GroupBox1.TabIndex = 68
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Archivo adjunto"
        '
        'ErrorProv
        '
        Me.ErrorProv.ContainerControl = Me
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(236, 398)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(130, 29)
        Me.PictureBox1.TabIndex = 71
        Me.PictureBox1.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BackgroundImage = CType(resources.GetObject("PictureBox2.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox2.Location = New System.Drawing.Point(487, 397)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(29, 29)
        Me.PictureBox2.TabIndex = 73
        Me.PictureBox2.TabStop = False
        '
        'ToolStrip1
        '
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(22, 22)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NuevoToolStripButton})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(606, 44)
        Me.ToolStrip1.TabIndex = 193
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'NuevoToolStripButton
        '
        Me.NuevoToolStripButton.Image = CType(resources.GetObject("NuevoToolStripButton.Image"), System.Drawing.Image)
        Me.NuevoToolStripButton.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.NuevoToolStripButton.Name = "NuevoToolStripButton"
        Me.NuevoToolStripButton.Size = New System.Drawing.Size(46, 41)
        Me.NuevoToolStripButton.Text = "&Nuevo"
        Me.NuevoToolStripButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        '
        'PicLogo
        '
        Me.PicLogo.Image = CType(resources.GetObject("PicLogo.Image"), System.Drawing.Image)
        Me.PicLogo.Location = New System.Drawing.Point(12, 405)
        Me.PicLogo.Name = "PicLogo"
        Me.PicLogo.Size = New System.Drawing.Size(52, 22)
        Me.PicLogo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PicLogo.TabIndex = 194
        Me.PicLogo.TabStop = False
        '
        'frmOrd_ManEmailWA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(606, 445)
        Me.Controls.Add(Me.PicLogo)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.btnEnviar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.Name = "frmOrd_ManEmailWA"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sistema Ordenes de Compra - ReEnviar Documentos a Proveedores por WhatsApp"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.ErrorProv, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.PicLogo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtMensaje As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents txtAsunto As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtCopia As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPara As ControlTextBoxString.clase_TextBoxString
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblPdf As System.Windows.Forms.Label
    Friend WithEvents btnPdf As System.Windows.Forms.Button
    Friend WithEvents btnEnviar As System.Windows.Forms.Button
    Friend WithEvents ErrorProv As System.Windows.Forms.ErrorProvider
    Friend WithEvents btnCli As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents NuevoToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents PicLogo As System.Windows.Forms.PictureBox
End Class
End Namespace
