<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.FechaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SistolicaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DiastolicaDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PulsacionesDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.SaturacionDataGridViewTextBoxColumn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ValoresBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.Tension_accessDataSet = New Tension.tension_accessDataSet()
        Me.sistolica_lbl = New System.Windows.Forms.Label()
        Me.diastolica_lbl = New System.Windows.Forms.Label()
        Me.pulso_lbl = New System.Windows.Forms.Label()
        Me.satura_lbl = New System.Windows.Forms.Label()
        Me.sistolica_tb = New System.Windows.Forms.TextBox()
        Me.diastolica_tb = New System.Windows.Forms.TextBox()
        Me.pulso_tb = New System.Windows.Forms.TextBox()
        Me.saturacion_tb = New System.Windows.Forms.TextBox()
        Me.guardar_btn = New System.Windows.Forms.Button()
        Me.modificar_btn = New System.Windows.Forms.Button()
        Me.borrar_btn = New System.Windows.Forms.Button()
        Me.salir_btn = New System.Windows.Forms.Button()
        Me.nuevo_btn = New System.Windows.Forms.Button()
        Me.fecha_tb = New System.Windows.Forms.TextBox()
        Me.fecha_lbl = New System.Windows.Forms.Label()
        Me.sistmax_lbl = New System.Windows.Forms.Label()
        Me.diast_lbl = New System.Windows.Forms.Label()
        Me.satur_lbl = New System.Windows.Forms.Label()
        Me.pulsa_lbl = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PASARAEXCELToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sistomin_lbl = New System.Windows.Forms.Label()
        Me.diastomin_lbl = New System.Windows.Forms.Label()
        Me.pulsomin_lbl = New System.Windows.Forms.Label()
        Me.satmin_lbl = New System.Windows.Forms.Label()
        Me.MedSisto_lbl = New System.Windows.Forms.Label()
        Me.medDia_lbl = New System.Windows.Forms.Label()
        Me.MedPuls_lbl = New System.Windows.Forms.Label()
        Me.Medsat_lbl = New System.Windows.Forms.Label()
        Me.captura_btn = New System.Windows.Forms.Button()
        Me.ImgPantalla = New System.Windows.Forms.PictureBox()
        Me.ValoresTableAdapter = New Tension.tension_accessDataSetTableAdapters.valoresTableAdapter()
        Me.whatsapp_cbox = New System.Windows.Forms.CheckBox()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ValoresBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Tension_accessDataSet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.ImgPantalla, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DataGridView1.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Sunken
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.SaddleBrown
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.FechaDataGridViewTextBoxColumn, Me.SistolicaDataGridViewTextBoxColumn, Me.DiastolicaDataGridViewTextBoxColumn, Me.PulsacionesDataGridViewTextBoxColumn, Me.SaturacionDataGridViewTextBoxColumn})
        Me.DataGridView1.DataSource = Me.ValoresBindingSource
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.PeachPuff
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Lucida Sans Unicode", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.SaddleBrown
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.MistyRose
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.Olive
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridView1.GridColor = System.Drawing.Color.SeaGreen
        Me.DataGridView1.Location = New System.Drawing.Point(23, 253)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.Sunken
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.DarkOrange
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView1.Size = New System.Drawing.Size(471, 398)
        Me.DataGridView1.TabIndex = 60
        '
        'FechaDataGridViewTextBoxColumn
        '
        Me.FechaDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.FechaDataGridViewTextBoxColumn.DataPropertyName = "fecha"
        Me.FechaDataGridViewTextBoxColumn.HeaderText = "fecha"
        Me.FechaDataGridViewTextBoxColumn.Name = "FechaDataGridViewTextBoxColumn"
        Me.FechaDataGridViewTextBoxColumn.Width = 64
        '
        'SistolicaDataGridViewTextBoxColumn
        '
        Me.SistolicaDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SistolicaDataGridViewTextBoxColumn.DataPropertyName = "sistolica"
        Me.SistolicaDataGridViewTextBoxColumn.HeaderText = "sistolica"
        Me.SistolicaDataGridViewTextBoxColumn.Name = "SistolicaDataGridViewTextBoxColumn"
        Me.SistolicaDataGridViewTextBoxColumn.Width = 78
        '
        'DiastolicaDataGridViewTextBoxColumn
        '
        Me.DiastolicaDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.DiastolicaDataGridViewTextBoxColumn.DataPropertyName = "diastolica"
        Me.DiastolicaDataGridViewTextBoxColumn.HeaderText = "diastolica"
        Me.DiastolicaDataGridViewTextBoxColumn.Name = "DiastolicaDataGridViewTextBoxColumn"
        Me.DiastolicaDataGridViewTextBoxColumn.Width = 86
        '
        'PulsacionesDataGridViewTextBoxColumn
        '
        Me.PulsacionesDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.PulsacionesDataGridViewTextBoxColumn.DataPropertyName = "pulsaciones"
        Me.PulsacionesDataGridViewTextBoxColumn.HeaderText = "pulsaciones"
        Me.PulsacionesDataGridViewTextBoxColumn.Name = "PulsacionesDataGridViewTextBoxColumn"
        Me.PulsacionesDataGridViewTextBoxColumn.Width = 99
        '
        'SaturacionDataGridViewTextBoxColumn
        '
        Me.SaturacionDataGridViewTextBoxColumn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        Me.SaturacionDataGridViewTextBoxColumn.DataPropertyName = "saturacion"
        Me.SaturacionDataGridViewTextBoxColumn.HeaderText = "saturacion"
        Me.SaturacionDataGridViewTextBoxColumn.Name = "SaturacionDataGridViewTextBoxColumn"
        Me.SaturacionDataGridViewTextBoxColumn.Width = 91
        '
        'ValoresBindingSource
        '
        Me.ValoresBindingSource.DataMember = "valores"
        Me.ValoresBindingSource.DataSource = Me.Tension_accessDataSet
        '
        'Tension_accessDataSet
        '
        Me.Tension_accessDataSet.DataSetName = "tension_accessDataSet"
        Me.Tension_accessDataSet.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'sistolica_lbl
        '
        Me.sistolica_lbl.AutoSize = True
        Me.sistolica_lbl.BackColor = System.Drawing.Color.Transparent
        Me.sistolica_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sistolica_lbl.ForeColor = System.Drawing.Color.Maroon
        Me.sistolica_lbl.Location = New System.Drawing.Point(23, 68)
        Me.sistolica_lbl.Name = "sistolica_lbl"
        Me.sistolica_lbl.Size = New System.Drawing.Size(72, 20)
        Me.sistolica_lbl.TabIndex = 1
        Me.sistolica_lbl.Text = "Sistólica"
        '
        'diastolica_lbl
        '
        Me.diastolica_lbl.AutoSize = True
        Me.diastolica_lbl.BackColor = System.Drawing.Color.Transparent
        Me.diastolica_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diastolica_lbl.ForeColor = System.Drawing.Color.Maroon
        Me.diastolica_lbl.Location = New System.Drawing.Point(23, 115)
        Me.diastolica_lbl.Name = "diastolica_lbl"
        Me.diastolica_lbl.Size = New System.Drawing.Size(84, 20)
        Me.diastolica_lbl.TabIndex = 2
        Me.diastolica_lbl.Text = "Diastólica"
        '
        'pulso_lbl
        '
        Me.pulso_lbl.AutoSize = True
        Me.pulso_lbl.BackColor = System.Drawing.Color.Transparent
        Me.pulso_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pulso_lbl.ForeColor = System.Drawing.Color.Maroon
        Me.pulso_lbl.Location = New System.Drawing.Point(23, 164)
        Me.pulso_lbl.Name = "pulso_lbl"
        Me.pulso_lbl.Size = New System.Drawing.Size(99, 20)
        Me.pulso_lbl.TabIndex = 3
        Me.pulso_lbl.Text = "Pulsaciones"
        '
        'satura_lbl
        '
        Me.satura_lbl.AutoSize = True
        Me.satura_lbl.BackColor = System.Drawing.Color.Transparent
        Me.satura_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.satura_lbl.ForeColor = System.Drawing.Color.Maroon
        Me.satura_lbl.Location = New System.Drawing.Point(23, 213)
        Me.satura_lbl.Name = "satura_lbl"
        Me.satura_lbl.Size = New System.Drawing.Size(91, 20)
        Me.satura_lbl.TabIndex = 4
        Me.satura_lbl.Text = "Saturación"
        '
        'sistolica_tb
        '
        Me.sistolica_tb.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.sistolica_tb.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.sistolica_tb.Location = New System.Drawing.Point(124, 59)
        Me.sistolica_tb.Name = "sistolica_tb"
        Me.sistolica_tb.Size = New System.Drawing.Size(93, 39)
        Me.sistolica_tb.TabIndex = 0
        Me.sistolica_tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.sistolica_tb.UseWaitCursor = True
        '
        'diastolica_tb
        '
        Me.diastolica_tb.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.diastolica_tb.Location = New System.Drawing.Point(124, 106)
        Me.diastolica_tb.Name = "diastolica_tb"
        Me.diastolica_tb.Size = New System.Drawing.Size(93, 39)
        Me.diastolica_tb.TabIndex = 1
        Me.diastolica_tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'pulso_tb
        '
        Me.pulso_tb.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.pulso_tb.Location = New System.Drawing.Point(124, 155)
        Me.pulso_tb.Name = "pulso_tb"
        Me.pulso_tb.Size = New System.Drawing.Size(93, 39)
        Me.pulso_tb.TabIndex = 2
        Me.pulso_tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'saturacion_tb
        '
        Me.saturacion_tb.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.saturacion_tb.Location = New System.Drawing.Point(124, 204)
        Me.saturacion_tb.Name = "saturacion_tb"
        Me.saturacion_tb.Size = New System.Drawing.Size(93, 39)
        Me.saturacion_tb.TabIndex = 3
        Me.saturacion_tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'guardar_btn
        '
        Me.guardar_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.guardar_btn.BackColor = System.Drawing.Color.SpringGreen
        Me.guardar_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.guardar_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.guardar_btn.ForeColor = System.Drawing.Color.SaddleBrown
        Me.guardar_btn.Location = New System.Drawing.Point(509, 252)
        Me.guardar_btn.Name = "guardar_btn"
        Me.guardar_btn.Size = New System.Drawing.Size(140, 36)
        Me.guardar_btn.TabIndex = 9
        Me.guardar_btn.Text = "GUARDAR"
        Me.guardar_btn.UseVisualStyleBackColor = False
        '
        'modificar_btn
        '
        Me.modificar_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.modificar_btn.BackColor = System.Drawing.Color.Bisque
        Me.modificar_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.modificar_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.modificar_btn.ForeColor = System.Drawing.Color.SaddleBrown
        Me.modificar_btn.Location = New System.Drawing.Point(662, 252)
        Me.modificar_btn.Name = "modificar_btn"
        Me.modificar_btn.Size = New System.Drawing.Size(140, 36)
        Me.modificar_btn.TabIndex = 10
        Me.modificar_btn.Text = "MODIFICAR"
        Me.modificar_btn.UseVisualStyleBackColor = False
        '
        'borrar_btn
        '
        Me.borrar_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.borrar_btn.BackColor = System.Drawing.Color.Red
        Me.borrar_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.borrar_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.borrar_btn.ForeColor = System.Drawing.Color.SeaShell
        Me.borrar_btn.Location = New System.Drawing.Point(815, 252)
        Me.borrar_btn.Name = "borrar_btn"
        Me.borrar_btn.Size = New System.Drawing.Size(140, 36)
        Me.borrar_btn.TabIndex = 11
        Me.borrar_btn.Text = "BORRAR"
        Me.borrar_btn.UseVisualStyleBackColor = False
        '
        'salir_btn
        '
        Me.salir_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.salir_btn.BackColor = System.Drawing.Color.Red
        Me.salir_btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.salir_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.salir_btn.ForeColor = System.Drawing.Color.FloralWhite
        Me.salir_btn.Location = New System.Drawing.Point(815, 617)
        Me.salir_btn.Name = "salir_btn"
        Me.salir_btn.Size = New System.Drawing.Size(140, 36)
        Me.salir_btn.TabIndex = 12
        Me.salir_btn.Text = "SALIR"
        Me.salir_btn.UseVisualStyleBackColor = False
        '
        'nuevo_btn
        '
        Me.nuevo_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nuevo_btn.BackColor = System.Drawing.Color.ForestGreen
        Me.nuevo_btn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.nuevo_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nuevo_btn.ForeColor = System.Drawing.Color.Chartreuse
        Me.nuevo_btn.Location = New System.Drawing.Point(662, 304)
        Me.nuevo_btn.Name = "nuevo_btn"
        Me.nuevo_btn.Size = New System.Drawing.Size(140, 36)
        Me.nuevo_btn.TabIndex = 13
        Me.nuevo_btn.Text = "NUEVO"
        Me.nuevo_btn.UseVisualStyleBackColor = False
        '
        'fecha_tb
        '
        Me.fecha_tb.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.fecha_tb.Location = New System.Drawing.Point(124, 12)
        Me.fecha_tb.Name = "fecha_tb"
        Me.fecha_tb.Size = New System.Drawing.Size(93, 39)
        Me.fecha_tb.TabIndex = 15
        Me.fecha_tb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fecha_lbl
        '
        Me.fecha_lbl.AutoSize = True
        Me.fecha_lbl.BackColor = System.Drawing.Color.Transparent
        Me.fecha_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fecha_lbl.ForeColor = System.Drawing.Color.Maroon
        Me.fecha_lbl.Location = New System.Drawing.Point(23, 21)
        Me.fecha_lbl.Name = "fecha_lbl"
        Me.fecha_lbl.Size = New System.Drawing.Size(54, 20)
        Me.fecha_lbl.TabIndex = 14
        Me.fecha_lbl.Text = "Fecha"
        '
        'sistmax_lbl
        '
        Me.sistmax_lbl.AutoSize = True
        Me.sistmax_lbl.BackColor = System.Drawing.Color.Transparent
        Me.sistmax_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sistmax_lbl.ForeColor = System.Drawing.Color.Red
        Me.sistmax_lbl.Location = New System.Drawing.Point(251, 68)
        Me.sistmax_lbl.Name = "sistmax_lbl"
        Me.sistmax_lbl.Size = New System.Drawing.Size(46, 20)
        Me.sistmax_lbl.TabIndex = 16
        Me.sistmax_lbl.Text = "Sisto"
        '
        'diast_lbl
        '
        Me.diast_lbl.AutoSize = True
        Me.diast_lbl.BackColor = System.Drawing.Color.Transparent
        Me.diast_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diast_lbl.ForeColor = System.Drawing.Color.Red
        Me.diast_lbl.Location = New System.Drawing.Point(251, 115)
        Me.diast_lbl.Name = "diast_lbl"
        Me.diast_lbl.Size = New System.Drawing.Size(58, 20)
        Me.diast_lbl.TabIndex = 17
        Me.diast_lbl.Text = "Diasto"
        '
        'satur_lbl
        '
        Me.satur_lbl.AutoSize = True
        Me.satur_lbl.BackColor = System.Drawing.Color.Transparent
        Me.satur_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.satur_lbl.ForeColor = System.Drawing.Color.Red
        Me.satur_lbl.Location = New System.Drawing.Point(251, 213)
        Me.satur_lbl.Name = "satur_lbl"
        Me.satur_lbl.Size = New System.Drawing.Size(49, 20)
        Me.satur_lbl.TabIndex = 18
        Me.satur_lbl.Text = "Satur"
        '
        'pulsa_lbl
        '
        Me.pulsa_lbl.AutoSize = True
        Me.pulsa_lbl.BackColor = System.Drawing.Color.Transparent
        Me.pulsa_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pulsa_lbl.ForeColor = System.Drawing.Color.Red
        Me.pulsa_lbl.Location = New System.Drawing.Point(251, 164)
        Me.pulsa_lbl.Name = "pulsa_lbl"
        Me.pulsa_lbl.Size = New System.Drawing.Size(49, 20)
        Me.pulsa_lbl.TabIndex = 19
        Me.pulsa_lbl.Text = "Pulsa"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.LightSalmon
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem, Me.PASARAEXCELToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 28)
        Me.MenuStrip1.TabIndex = 20
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'GRÁFICADEEVOLUCIÓNToolStripMenuItem
        '
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.BackColor = System.Drawing.Color.LightSalmon
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.Name = "GRÁFICADEEVOLUCIÓNToolStripMenuItem"
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.Size = New System.Drawing.Size(223, 24)
        Me.GRÁFICADEEVOLUCIÓNToolStripMenuItem.Text = "GRÁFICA DE EVOLUCIÓN"
        '
        'PASARAEXCELToolStripMenuItem
        '
        Me.PASARAEXCELToolStripMenuItem.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.PASARAEXCELToolStripMenuItem.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.PASARAEXCELToolStripMenuItem.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.PASARAEXCELToolStripMenuItem.ForeColor = System.Drawing.Color.Maroon
        Me.PASARAEXCELToolStripMenuItem.Name = "PASARAEXCELToolStripMenuItem"
        Me.PASARAEXCELToolStripMenuItem.Size = New System.Drawing.Size(149, 24)
        Me.PASARAEXCELToolStripMenuItem.Text = "PASAR A EXCEL"
        '
        'sistomin_lbl
        '
        Me.sistomin_lbl.AutoSize = True
        Me.sistomin_lbl.BackColor = System.Drawing.Color.Transparent
        Me.sistomin_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sistomin_lbl.ForeColor = System.Drawing.Color.Blue
        Me.sistomin_lbl.Location = New System.Drawing.Point(510, 68)
        Me.sistomin_lbl.Name = "sistomin_lbl"
        Me.sistomin_lbl.Size = New System.Drawing.Size(33, 20)
        Me.sistomin_lbl.TabIndex = 21
        Me.sistomin_lbl.Text = "Sm"
        '
        'diastomin_lbl
        '
        Me.diastomin_lbl.AutoSize = True
        Me.diastomin_lbl.BackColor = System.Drawing.Color.Transparent
        Me.diastomin_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.diastomin_lbl.ForeColor = System.Drawing.Color.Blue
        Me.diastomin_lbl.Location = New System.Drawing.Point(510, 115)
        Me.diastomin_lbl.Name = "diastomin_lbl"
        Me.diastomin_lbl.Size = New System.Drawing.Size(36, 20)
        Me.diastomin_lbl.TabIndex = 22
        Me.diastomin_lbl.Text = "Dm"
        '
        'pulsomin_lbl
        '
        Me.pulsomin_lbl.AutoSize = True
        Me.pulsomin_lbl.BackColor = System.Drawing.Color.Transparent
        Me.pulsomin_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pulsomin_lbl.ForeColor = System.Drawing.Color.Blue
        Me.pulsomin_lbl.Location = New System.Drawing.Point(510, 164)
        Me.pulsomin_lbl.Name = "pulsomin_lbl"
        Me.pulsomin_lbl.Size = New System.Drawing.Size(33, 20)
        Me.pulsomin_lbl.TabIndex = 23
        Me.pulsomin_lbl.Text = "Pm"
        '
        'satmin_lbl
        '
        Me.satmin_lbl.AutoSize = True
        Me.satmin_lbl.BackColor = System.Drawing.Color.Transparent
        Me.satmin_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.satmin_lbl.ForeColor = System.Drawing.Color.Blue
        Me.satmin_lbl.Location = New System.Drawing.Point(510, 213)
        Me.satmin_lbl.Name = "satmin_lbl"
        Me.satmin_lbl.Size = New System.Drawing.Size(39, 20)
        Me.satmin_lbl.TabIndex = 24
        Me.satmin_lbl.Text = "Stm"
        '
        'MedSisto_lbl
        '
        Me.MedSisto_lbl.AutoSize = True
        Me.MedSisto_lbl.BackColor = System.Drawing.Color.Transparent
        Me.MedSisto_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedSisto_lbl.ForeColor = System.Drawing.Color.Chartreuse
        Me.MedSisto_lbl.Location = New System.Drawing.Point(752, 68)
        Me.MedSisto_lbl.Name = "MedSisto_lbl"
        Me.MedSisto_lbl.Size = New System.Drawing.Size(53, 20)
        Me.MedSisto_lbl.TabIndex = 25
        Me.MedSisto_lbl.Text = "MedS"
        '
        'medDia_lbl
        '
        Me.medDia_lbl.AutoSize = True
        Me.medDia_lbl.BackColor = System.Drawing.Color.Transparent
        Me.medDia_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.medDia_lbl.ForeColor = System.Drawing.Color.Chartreuse
        Me.medDia_lbl.Location = New System.Drawing.Point(752, 115)
        Me.medDia_lbl.Name = "medDia_lbl"
        Me.medDia_lbl.Size = New System.Drawing.Size(56, 20)
        Me.medDia_lbl.TabIndex = 26
        Me.medDia_lbl.Text = "MedD"
        '
        'MedPuls_lbl
        '
        Me.MedPuls_lbl.AutoSize = True
        Me.MedPuls_lbl.BackColor = System.Drawing.Color.Transparent
        Me.MedPuls_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.MedPuls_lbl.ForeColor = System.Drawing.Color.Chartreuse
        Me.MedPuls_lbl.Location = New System.Drawing.Point(752, 164)
        Me.MedPuls_lbl.Name = "MedPuls_lbl"
        Me.MedPuls_lbl.Size = New System.Drawing.Size(53, 20)
        Me.MedPuls_lbl.TabIndex = 27
        Me.MedPuls_lbl.Text = "MedP"
        '
        'Medsat_lbl
        '
        Me.Medsat_lbl.AutoSize = True
        Me.Medsat_lbl.BackColor = System.Drawing.Color.Transparent
        Me.Medsat_lbl.Font = New System.Drawing.Font("Alliance", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Medsat_lbl.ForeColor = System.Drawing.Color.Chartreuse
        Me.Medsat_lbl.Location = New System.Drawing.Point(752, 213)
        Me.Medsat_lbl.Name = "Medsat_lbl"
        Me.Medsat_lbl.Size = New System.Drawing.Size(59, 20)
        Me.Medsat_lbl.TabIndex = 28
        Me.Medsat_lbl.Text = "MedSt"
        '
        'captura_btn
        '
        Me.captura_btn.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.captura_btn.BackColor = System.Drawing.Color.GreenYellow
        Me.captura_btn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.captura_btn.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.captura_btn.ForeColor = System.Drawing.Color.Gray
        Me.captura_btn.Location = New System.Drawing.Point(658, 356)
        Me.captura_btn.Name = "captura_btn"
        Me.captura_btn.Size = New System.Drawing.Size(149, 36)
        Me.captura_btn.TabIndex = 29
        Me.captura_btn.Text = "ENVIAR CAPTURA"
        Me.captura_btn.UseMnemonic = False
        Me.captura_btn.UseVisualStyleBackColor = False
        '
        'ImgPantalla
        '
        Me.ImgPantalla.Location = New System.Drawing.Point(510, 396)
        Me.ImgPantalla.Name = "ImgPantalla"
        Me.ImgPantalla.Size = New System.Drawing.Size(485, 215)
        Me.ImgPantalla.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ImgPantalla.TabIndex = 30
        Me.ImgPantalla.TabStop = False
        '
        'ValoresTableAdapter
        '
        Me.ValoresTableAdapter.ClearBeforeFill = True
        '
        'whatsapp_cbox
        '
        Me.whatsapp_cbox.AutoSize = True
        Me.whatsapp_cbox.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.whatsapp_cbox.Font = New System.Drawing.Font("Adobe Gothic Std B", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.whatsapp_cbox.ForeColor = System.Drawing.Color.Blue
        Me.whatsapp_cbox.Location = New System.Drawing.Point(858, 362)
        Me.whatsapp_cbox.Name = "whatsapp_cbox"
        Me.whatsapp_cbox.Size = New System.Drawing.Size(101, 24)
        Me.whatsapp_cbox.TabIndex = 61
        Me.whatsapp_cbox.Text = "Whatsapp"
        Me.whatsapp_cbox.UseVisualStyleBackColor = True
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 661)
        Me.Controls.Add(Me.whatsapp_cbox)
        Me.Controls.Add(Me.ImgPantalla)
        Me.Controls.Add(Me.captura_btn)
        Me.Controls.Add(Me.Medsat_lbl)
        Me.Controls.Add(Me.MedPuls_lbl)
        Me.Controls.Add(Me.medDia_lbl)
        Me.Controls.Add(Me.MedSisto_lbl)
        Me.Controls.Add(Me.satmin_lbl)
        Me.Controls.Add(Me.pulsomin_lbl)
        Me.Controls.Add(Me.diastomin_lbl)
        Me.Controls.Add(Me.sistomin_lbl)
        Me.Controls.Add(Me.pulsa_lbl)
        Me.Controls.Add(Me.satur_lbl)
        Me.Controls.Add(Me.diast_lbl)
        Me.Controls.Add(Me.sistmax_lbl)
        Me.Controls.Add(Me.fecha_tb)
        Me.Controls.Add(Me.fecha_lbl)
        Me.Controls.Add(Me.nuevo_btn)
        Me.Controls.Add(Me.salir_btn)
        Me.Controls.Add(Me.borrar_btn)
        Me.Controls.Add(Me.modificar_btn)
        Me.Controls.Add(Me.guardar_btn)
        Me.Controls.Add(Me.saturacion_tb)
        Me.Controls.Add(Me.pulso_tb)
        Me.Controls.Add(Me.diastolica_tb)
        Me.Controls.Add(Me.sistolica_tb)
        Me.Controls.Add(Me.satura_lbl)
        Me.Controls.Add(Me.pulso_lbl)
        Me.Controls.Add(Me.diastolica_lbl)
        Me.Controls.Add(Me.sistolica_lbl)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Cursor = System.Windows.Forms.Cursors.Hand
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CONTROL DE TENSIÓN ARTERIAL"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ValoresBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Tension_accessDataSet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.ImgPantalla, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Tension_accessDataSet As Tension.tension_accessDataSet
    Friend WithEvents ValoresBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents ValoresTableAdapter As Tension.tension_accessDataSetTableAdapters.valoresTableAdapter
    Friend WithEvents sistolica_lbl As System.Windows.Forms.Label
    Friend WithEvents diastolica_lbl As System.Windows.Forms.Label
    Friend WithEvents pulso_lbl As System.Windows.Forms.Label
    Friend WithEvents satura_lbl As System.Windows.Forms.Label
    Friend WithEvents sistolica_tb As System.Windows.Forms.TextBox
    Friend WithEvents diastolica_tb As System.Windows.Forms.TextBox
    Friend WithEvents pulso_tb As System.Windows.Forms.TextBox
    Friend WithEvents saturacion_tb As System.Windows.Forms.TextBox
    Friend WithEvents guardar_btn As System.Windows.Forms.Button
    Friend WithEvents modificar_btn As System.Windows.Forms.Button
    Friend WithEvents borrar_btn As System.Windows.Forms.Button
    Friend WithEvents salir_btn As System.Windows.Forms.Button
    Friend WithEvents nuevo_btn As System.Windows.Forms.Button
    Friend WithEvents fecha_tb As System.Windows.Forms.TextBox
    Friend WithEvents fecha_lbl As System.Windows.Forms.Label
    Friend WithEvents sistmax_lbl As System.Windows.Forms.Label
    Friend WithEvents diast_lbl As System.Windows.Forms.Label
    Friend WithEvents satur_lbl As System.Windows.Forms.Label
    Friend WithEvents pulsa_lbl As System.Windows.Forms.Label
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents GRÁFICADEEVOLUCIÓNToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents sistomin_lbl As System.Windows.Forms.Label
    Friend WithEvents diastomin_lbl As System.Windows.Forms.Label
    Friend WithEvents pulsomin_lbl As System.Windows.Forms.Label
    Friend WithEvents satmin_lbl As System.Windows.Forms.Label
    Friend WithEvents MedSisto_lbl As System.Windows.Forms.Label
    Friend WithEvents medDia_lbl As System.Windows.Forms.Label
    Friend WithEvents MedPuls_lbl As System.Windows.Forms.Label
    Friend WithEvents Medsat_lbl As System.Windows.Forms.Label
    Friend WithEvents captura_btn As System.Windows.Forms.Button
    Friend WithEvents ImgPantalla As System.Windows.Forms.PictureBox
    Friend WithEvents FechaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SistolicaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DiastolicaDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PulsacionesDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SaturacionDataGridViewTextBoxColumn As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents whatsapp_cbox As System.Windows.Forms.CheckBox
    Friend WithEvents IMPRIMIRBDToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents PASARAEXCELToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
