<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ConsultaporUsuario
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ConsultaporUsuario))
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label_fec_emision = New System.Windows.Forms.Label
        Me.Label_factura = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label_usuario = New System.Windows.Forms.Label
        Me.Label_celular = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label_centro_costo = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.ComboBox1 = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.DataGridView1 = New System.Windows.Forms.DataGridView
        Me.GRUPO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ITEM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.CONCEPTO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.UNIDADES_UTILIZADAS = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.NETO = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.descuento = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.TOTAL = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Button1 = New System.Windows.Forms.Button
        Me.PreliminarToolStripButton = New System.Windows.Forms.Button
        Me.ConfigpageToolStripButton = New System.Windows.Forms.Button
        Me.ImprimirToolStripButton = New System.Windows.Forms.Button
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.PageSetupDialog1 = New System.Windows.Forms.PageSetupDialog
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.DetalleLlamadasToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DetalleDeConsumoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ResumenGeneralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImprimirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ConfigurarPáginaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.VistaPreliminarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImprimirResumenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ImprimirTodosToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExportarAXLSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SalirToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label_fec_emision)
        Me.GroupBox2.Controls.Add(Me.Label_factura)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label_usuario)
        Me.GroupBox2.Controls.Add(Me.Label_celular)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.Label_centro_costo)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(380, 27)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(387, 137)
        Me.GroupBox2.TabIndex = 16
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Datos Usuario"
        '
        'Label_fec_emision
        '
        Me.Label_fec_emision.AutoSize = True
        Me.Label_fec_emision.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_fec_emision.Location = New System.Drawing.Point(115, 110)
        Me.Label_fec_emision.Name = "Label_fec_emision"
        Me.Label_fec_emision.Size = New System.Drawing.Size(0, 13)
        Me.Label_fec_emision.TabIndex = 14
        '
        'Label_factura
        '
        Me.Label_factura.AutoSize = True
        Me.Label_factura.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_factura.Location = New System.Drawing.Point(115, 88)
        Me.Label_factura.Name = "Label_factura"
        Me.Label_factura.Size = New System.Drawing.Size(0, 13)
        Me.Label_factura.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label7.Location = New System.Drawing.Point(16, 110)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 13)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Fecha de Emisión :"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label5.Location = New System.Drawing.Point(16, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Factura N° :"
        '
        'Label_usuario
        '
        Me.Label_usuario.AutoSize = True
        Me.Label_usuario.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_usuario.Location = New System.Drawing.Point(115, 22)
        Me.Label_usuario.Name = "Label_usuario"
        Me.Label_usuario.Size = New System.Drawing.Size(0, 13)
        Me.Label_usuario.TabIndex = 10
        '
        'Label_celular
        '
        Me.Label_celular.AutoSize = True
        Me.Label_celular.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_celular.Location = New System.Drawing.Point(115, 44)
        Me.Label_celular.Name = "Label_celular"
        Me.Label_celular.Size = New System.Drawing.Size(0, 13)
        Me.Label_celular.TabIndex = 9
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label1.Location = New System.Drawing.Point(16, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = ""
        Me.Label1.Text = "Nombre Usuario :"
        '
        'Label_centro_costo
        '
        Me.Label_centro_costo.AutoSize = True
        Me.Label_centro_costo.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label_centro_costo.Location = New System.Drawing.Point(115, 66)
        Me.Label_centro_costo.Name = "Label_centro_costo"
        Me.Label_centro_costo.Size = New System.Drawing.Size(0, 13)
        Me.Label_centro_costo.TabIndex = 8
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label6.Location = New System.Drawing.Point(16, 66)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(89, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "Centro de Costo :"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(16, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Numero Celular :"
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.LightBlue
        Me.Button2.ForeColor = System.Drawing.Color.Navy
        Me.Button2.Location = New System.Drawing.Point(219, 57)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 30)
        Me.Button2.TabIndex = 11
        Me.Button2.Text = "Buscar"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.Location = New System.Drawing.Point(95, 63)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(103, 20)
        Me.TextBox1.TabIndex = 10
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Location = New System.Drawing.Point(95, 26)
        Me.ComboBox1.Name = "ComboBox1"
        Me.ComboBox1.Size = New System.Drawing.Size(199, 21)
        Me.ComboBox1.TabIndex = 9
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DataGridView1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 170)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(762, 248)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Resumen"
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.GRUPO, Me.ITEM, Me.CONCEPTO, Me.UNIDADES_UTILIZADAS, Me.NETO, Me.descuento, Me.TOTAL})
        Me.DataGridView1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.DataGridView1.Location = New System.Drawing.Point(3, 16)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        Me.DataGridView1.Size = New System.Drawing.Size(756, 229)
        Me.DataGridView1.TabIndex = 0
        '
        'GRUPO
        '
        Me.GRUPO.HeaderText = "GRUPO"
        Me.GRUPO.Name = "GRUPO"
        Me.GRUPO.ReadOnly = True
        '
        'ITEM
        '
        Me.ITEM.HeaderText = "ITEM"
        Me.ITEM.Name = "ITEM"
        Me.ITEM.ReadOnly = True
        '
        'CONCEPTO
        '
        Me.CONCEPTO.HeaderText = "CONCEPTO"
        Me.CONCEPTO.Name = "CONCEPTO"
        Me.CONCEPTO.ReadOnly = True
        '
        'UNIDADES_UTILIZADAS
        '
        Me.UNIDADES_UTILIZADAS.HeaderText = "UNIDADES UTILIZADAS"
        Me.UNIDADES_UTILIZADAS.Name = "UNIDADES_UTILIZADAS"
        Me.UNIDADES_UTILIZADAS.ReadOnly = True
        '
        'NETO
        '
        Me.NETO.HeaderText = "SUBTOTAL ($)"
        Me.NETO.Name = "NETO"
        Me.NETO.ReadOnly = True
        '
        'descuento
        '
        Me.descuento.HeaderText = "DESCTO ($)"
        Me.descuento.Name = "descuento"
        Me.descuento.ReadOnly = True
        '
        'TOTAL
        '
        Me.TOTAL.HeaderText = "TOTAL ($)"
        Me.TOTAL.Name = "TOTAL"
        Me.TOTAL.ReadOnly = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(111, 451)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(107, 38)
        Me.Button1.TabIndex = 18
        Me.Button1.Text = "Detalle de Llamadas"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PreliminarToolStripButton
        '
        Me.PreliminarToolStripButton.Location = New System.Drawing.Point(337, 454)
        Me.PreliminarToolStripButton.Name = "PreliminarToolStripButton"
        Me.PreliminarToolStripButton.Size = New System.Drawing.Size(107, 38)
        Me.PreliminarToolStripButton.TabIndex = 22
        Me.PreliminarToolStripButton.Text = "Vista Preliminar de Impresión"
        Me.PreliminarToolStripButton.UseVisualStyleBackColor = True
        '
        'ConfigpageToolStripButton
        '
        Me.ConfigpageToolStripButton.Location = New System.Drawing.Point(224, 451)
        Me.ConfigpageToolStripButton.Name = "ConfigpageToolStripButton"
        Me.ConfigpageToolStripButton.Size = New System.Drawing.Size(107, 38)
        Me.ConfigpageToolStripButton.TabIndex = 21
        Me.ConfigpageToolStripButton.Text = "Configurar Pagina de Impresión"
        Me.ConfigpageToolStripButton.UseVisualStyleBackColor = True
        '
        'ImprimirToolStripButton
        '
        Me.ImprimirToolStripButton.Location = New System.Drawing.Point(450, 454)
        Me.ImprimirToolStripButton.Name = "ImprimirToolStripButton"
        Me.ImprimirToolStripButton.Size = New System.Drawing.Size(107, 38)
        Me.ImprimirToolStripButton.TabIndex = 20
        Me.ImprimirToolStripButton.Text = "Imprimir Resumen"
        Me.ImprimirToolStripButton.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        Me.PrintPreviewDialog1.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.PrintPreviewDialog1.ClientSize = New System.Drawing.Size(400, 300)
        Me.PrintPreviewDialog1.Enabled = True
        Me.PrintPreviewDialog1.Icon = CType(resources.GetObject("PrintPreviewDialog1.Icon"), System.Drawing.Icon)
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        Me.PrintPreviewDialog1.Visible = False
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'PrintDocument1
        '
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Button2)
        Me.GroupBox3.Controls.Add(Me.ComboBox1)
        Me.GroupBox3.Controls.Add(Me.TextBox1)
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(8, 27)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(366, 137)
        Me.GroupBox3.TabIndex = 23
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Metodos de Busqueda"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(6, 66)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Numero Celular :"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(6, 29)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Nombre Usuario :"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetalleLlamadasToolStripMenuItem, Me.ImprimirToolStripMenuItem, Me.SalirToolStripMenuItem, Me.SalirToolStripMenuItem1})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(782, 24)
        Me.MenuStrip1.TabIndex = 24
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'DetalleLlamadasToolStripMenuItem
        '
        Me.DetalleLlamadasToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DetalleDeConsumoToolStripMenuItem, Me.ResumenGeneralToolStripMenuItem})
        Me.DetalleLlamadasToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.DetalleLlamadasToolStripMenuItem.Name = "DetalleLlamadasToolStripMenuItem"
        Me.DetalleLlamadasToolStripMenuItem.Size = New System.Drawing.Size(63, 20)
        Me.DetalleLlamadasToolStripMenuItem.Text = "Reportes"
        '
        'DetalleDeConsumoToolStripMenuItem
        '
        Me.DetalleDeConsumoToolStripMenuItem.Name = "DetalleDeConsumoToolStripMenuItem"
        Me.DetalleDeConsumoToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DetalleDeConsumoToolStripMenuItem.Text = "Detalle de Consumo"
        '
        'ResumenGeneralToolStripMenuItem
        '
        Me.ResumenGeneralToolStripMenuItem.Name = "ResumenGeneralToolStripMenuItem"
        Me.ResumenGeneralToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.ResumenGeneralToolStripMenuItem.Text = "Resumen General"
        '
        'ImprimirToolStripMenuItem
        '
        Me.ImprimirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConfigurarPáginaToolStripMenuItem, Me.VistaPreliminarToolStripMenuItem, Me.ImprimirResumenToolStripMenuItem, Me.ImprimirTodosToolStripMenuItem})
        Me.ImprimirToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.ImprimirToolStripMenuItem.Name = "ImprimirToolStripMenuItem"
        Me.ImprimirToolStripMenuItem.Size = New System.Drawing.Size(57, 20)
        Me.ImprimirToolStripMenuItem.Text = "Imprimir"
        '
        'ConfigurarPáginaToolStripMenuItem
        '
        Me.ConfigurarPáginaToolStripMenuItem.Name = "ConfigurarPáginaToolStripMenuItem"
        Me.ConfigurarPáginaToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ConfigurarPáginaToolStripMenuItem.Text = "Configurar Página"
        '
        'VistaPreliminarToolStripMenuItem
        '
        Me.VistaPreliminarToolStripMenuItem.Name = "VistaPreliminarToolStripMenuItem"
        Me.VistaPreliminarToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.VistaPreliminarToolStripMenuItem.Text = "Vista Preliminar"
        '
        'ImprimirResumenToolStripMenuItem
        '
        Me.ImprimirResumenToolStripMenuItem.Name = "ImprimirResumenToolStripMenuItem"
        Me.ImprimirResumenToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ImprimirResumenToolStripMenuItem.Text = "Imprimir Resumen"
        '
        'ImprimirTodosToolStripMenuItem
        '
        Me.ImprimirTodosToolStripMenuItem.Name = "ImprimirTodosToolStripMenuItem"
        Me.ImprimirTodosToolStripMenuItem.Size = New System.Drawing.Size(171, 22)
        Me.ImprimirTodosToolStripMenuItem.Text = "Imprimir Todos"
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportarAXLSToolStripMenuItem})
        Me.SalirToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(73, 20)
        Me.SalirToolStripMenuItem.Text = "Exportar..."
        '
        'ExportarAXLSToolStripMenuItem
        '
        Me.ExportarAXLSToolStripMenuItem.Name = "ExportarAXLSToolStripMenuItem"
        Me.ExportarAXLSToolStripMenuItem.Size = New System.Drawing.Size(156, 22)
        Me.ExportarAXLSToolStripMenuItem.Text = "Exportar a XLS"
        '
        'SalirToolStripMenuItem1
        '
        Me.SalirToolStripMenuItem1.ForeColor = System.Drawing.Color.Navy
        Me.SalirToolStripMenuItem1.Name = "SalirToolStripMenuItem1"
        Me.SalirToolStripMenuItem1.Size = New System.Drawing.Size(39, 20)
        Me.SalirToolStripMenuItem1.Text = "Salir"
        '
        'SaveFileDialog1
        '
        Me.SaveFileDialog1.AddExtension = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(5, 424)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(105, 13)
        Me.Label8.TabIndex = 25
        Me.Label8.Text = "Valores Incluyen IVA"
        '
        'ConsultaporUsuario
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(204, Byte), Integer), CType(CType(243, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(782, 446)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.PreliminarToolStripButton)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.ConfigpageToolStripButton)
        Me.Controls.Add(Me.ImprimirToolStripButton)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximumSize = New System.Drawing.Size(790, 480)
        Me.MinimumSize = New System.Drawing.Size(758, 464)
        Me.Name = "ConsultaporUsuario"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Consulta por Usuarios"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label_centro_costo As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents PreliminarToolStripButton As System.Windows.Forms.Button
    Friend WithEvents ConfigpageToolStripButton As System.Windows.Forms.Button
    Friend WithEvents ImprimirToolStripButton As System.Windows.Forms.Button
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PageSetupDialog1 As System.Windows.Forms.PageSetupDialog
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label_usuario As System.Windows.Forms.Label
    Friend WithEvents Label_celular As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents DetalleLlamadasToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ConfigurarPáginaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VistaPreliminarToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirResumenToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImprimirTodosToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportarAXLSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents DetalleDeConsumoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ResumenGeneralToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label_fec_emision As System.Windows.Forms.Label
    Friend WithEvents Label_factura As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GRUPO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ITEM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents CONCEPTO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UNIDADES_UTILIZADAS As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents NETO As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents descuento As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TOTAL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
