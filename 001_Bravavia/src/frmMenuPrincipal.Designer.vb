<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMenuPrincipal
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
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMenuPrincipal))
        Me.dgvTareas = New System.Windows.Forms.DataGridView()
        Me.Seleccion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.TareaID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Origen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Destino = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProgramacionIntervalo = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ProgramacionIntervaloHoras = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProgramacionFechaHora = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ProgramacionDia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ProgramacionHora = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ForzarCopia = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ForzarSincronizacion = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Activo = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.tabTareas = New System.Windows.Forms.TabControl()
        Me.pageTareas = New System.Windows.Forms.TabPage()
        Me.btnSeleccionarTodo = New System.Windows.Forms.Button()
        Me.btnEjecutarTarea = New System.Windows.Forms.Button()
        Me.btnEjecutarTodas = New System.Windows.Forms.Button()
        Me.tabDatosTarea = New System.Windows.Forms.TabControl()
        Me.pageDatosTarea = New System.Windows.Forms.TabPage()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtpProgramacionHora = New System.Windows.Forms.DateTimePicker()
        Me.cbProgramacionDia = New System.Windows.Forms.ComboBox()
        Me.rbnProgramacionFechaHora = New System.Windows.Forms.RadioButton()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.spinProgramacionIntervaloHoras = New System.Windows.Forms.NumericUpDown()
        Me.rbnProgramacionIntervalo = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkForzarSincronizacion = New System.Windows.Forms.CheckBox()
        Me.chkForzarCopia = New System.Windows.Forms.CheckBox()
        Me.chkActivo = New System.Windows.Forms.CheckBox()
        Me.btnDirectorioDestino = New System.Windows.Forms.Button()
        Me.txtDirectorioDestino = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnDirectorioOrigen = New System.Windows.Forms.Button()
        Me.txtDirectorioOrigen = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.btnAgregar = New System.Windows.Forms.Button()
        Me.btnEliminar = New System.Windows.Forms.Button()
        Me.btnImportar = New System.Windows.Forms.Button()
        Me.btnExportar = New System.Windows.Forms.Button()
        Me.btnGrabar = New System.Windows.Forms.Button()
        Me.btnSalir = New System.Windows.Forms.Button()
        Me.fbDirectorio = New System.Windows.Forms.FolderBrowserDialog()
        Me.dlgOpenFile = New System.Windows.Forms.OpenFileDialog()
        Me.dlgSaveFile = New System.Windows.Forms.SaveFileDialog()
        Me.btnLimpiar = New System.Windows.Forms.Button()
        Me.tabEstatus = New System.Windows.Forms.TabControl()
        Me.pageEstatus = New System.Windows.Forms.TabPage()
        Me.lblPorcentajeAvanceCopia = New System.Windows.Forms.Label()
        Me.lblAvanceCopia = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.pBarProgressBar = New System.Windows.Forms.ProgressBar()
        Me.lblStatusProgressDestino = New System.Windows.Forms.Label()
        Me.lblStatusProgressOrigen = New System.Windows.Forms.Label()
        Me.grpSetupInterval = New System.Windows.Forms.GroupBox()
        Me.lblUltimaEjecucion = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.spinIntervaloSercicio = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblEstatus = New System.Windows.Forms.Label()
        Me.imgEstatus = New System.Windows.Forms.PictureBox()
        Me.btnIniciarServicio = New System.Windows.Forms.Button()
        Me.btnDetenerServicio = New System.Windows.Forms.Button()
        Me.tmrIntellisyncGUI = New System.Windows.Forms.Timer(Me.components)
        Me.nicIntellisync = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.btnLog = New System.Windows.Forms.Button()
        Me.mnuMenuPrincipal = New System.Windows.Forms.MenuStrip()
        Me.mnuInformacion = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuLicencia = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInformacionCliente = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAboutBox = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabTareas.SuspendLayout()
        Me.pageTareas.SuspendLayout()
        Me.tabDatosTarea.SuspendLayout()
        Me.pageDatosTarea.SuspendLayout()
        CType(Me.spinProgramacionIntervaloHoras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabEstatus.SuspendLayout()
        Me.pageEstatus.SuspendLayout()
        Me.grpSetupInterval.SuspendLayout()
        CType(Me.spinIntervaloSercicio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgEstatus, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuMenuPrincipal.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvTareas
        '
        Me.dgvTareas.AllowUserToAddRows = False
        Me.dgvTareas.AllowUserToDeleteRows = False
        Me.dgvTareas.AllowUserToResizeRows = False
        Me.dgvTareas.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dgvTareas.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvTareas.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTareas.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgvTareas.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTareas.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Seleccion, Me.TareaID, Me.Origen, Me.Destino, Me.ProgramacionIntervalo, Me.ProgramacionIntervaloHoras, Me.ProgramacionFechaHora, Me.ProgramacionDia, Me.ProgramacionHora, Me.ForzarCopia, Me.ForzarSincronizacion, Me.Activo})
        Me.dgvTareas.Location = New System.Drawing.Point(6, 6)
        Me.dgvTareas.MultiSelect = False
        Me.dgvTareas.Name = "dgvTareas"
        Me.dgvTareas.RowHeadersVisible = False
        Me.dgvTareas.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTareas.Size = New System.Drawing.Size(829, 267)
        Me.dgvTareas.TabIndex = 2
        '
        'Seleccion
        '
        Me.Seleccion.HeaderText = "Selected"
        Me.Seleccion.Name = "Seleccion"
        Me.Seleccion.Width = 55
        '
        'TareaID
        '
        Me.TareaID.HeaderText = "Task ID"
        Me.TareaID.Name = "TareaID"
        Me.TareaID.ReadOnly = True
        Me.TareaID.Width = 65
        '
        'Origen
        '
        Me.Origen.HeaderText = "Source Directory"
        Me.Origen.Name = "Origen"
        Me.Origen.ReadOnly = True
        Me.Origen.Width = 102
        '
        'Destino
        '
        Me.Destino.HeaderText = "Target Directory"
        Me.Destino.Name = "Destino"
        Me.Destino.ReadOnly = True
        Me.Destino.Width = 99
        '
        'ProgramacionIntervalo
        '
        Me.ProgramacionIntervalo.HeaderText = "Interval Schedule"
        Me.ProgramacionIntervalo.Name = "ProgramacionIntervalo"
        Me.ProgramacionIntervalo.ReadOnly = True
        Me.ProgramacionIntervalo.Width = 86
        '
        'ProgramacionIntervaloHoras
        '
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ProgramacionIntervaloHoras.DefaultCellStyle = DataGridViewCellStyle7
        Me.ProgramacionIntervaloHoras.HeaderText = "Interval (hours)"
        Me.ProgramacionIntervaloHoras.Name = "ProgramacionIntervaloHoras"
        Me.ProgramacionIntervaloHoras.ReadOnly = True
        Me.ProgramacionIntervaloHoras.Width = 94
        '
        'ProgramacionFechaHora
        '
        Me.ProgramacionFechaHora.HeaderText = "Date / Time Schedule"
        Me.ProgramacionFechaHora.Name = "ProgramacionFechaHora"
        Me.ProgramacionFechaHora.ReadOnly = True
        Me.ProgramacionFechaHora.Width = 106
        '
        'ProgramacionDia
        '
        Me.ProgramacionDia.HeaderText = "Day Scheduled"
        Me.ProgramacionDia.Name = "ProgramacionDia"
        Me.ProgramacionDia.ReadOnly = True
        Me.ProgramacionDia.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ProgramacionDia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.ProgramacionDia.Width = 77
        '
        'ProgramacionHora
        '
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.ProgramacionHora.DefaultCellStyle = DataGridViewCellStyle8
        Me.ProgramacionHora.HeaderText = "Hour Scheduled"
        Me.ProgramacionHora.Name = "ProgramacionHora"
        Me.ProgramacionHora.ReadOnly = True
        '
        'ForzarCopia
        '
        Me.ForzarCopia.HeaderText = "Force Copy"
        Me.ForzarCopia.Name = "ForzarCopia"
        Me.ForzarCopia.ReadOnly = True
        Me.ForzarCopia.Width = 60
        '
        'ForzarSincronizacion
        '
        Me.ForzarSincronizacion.HeaderText = "Force Full Sync"
        Me.ForzarSincronizacion.Name = "ForzarSincronizacion"
        Me.ForzarSincronizacion.ReadOnly = True
        Me.ForzarSincronizacion.Width = 56
        '
        'Activo
        '
        Me.Activo.HeaderText = "Active"
        Me.Activo.Name = "Activo"
        Me.Activo.ReadOnly = True
        Me.Activo.Width = 43
        '
        'tabTareas
        '
        Me.tabTareas.Controls.Add(Me.pageTareas)
        Me.tabTareas.Location = New System.Drawing.Point(12, 34)
        Me.tabTareas.Name = "tabTareas"
        Me.tabTareas.SelectedIndex = 0
        Me.tabTareas.Size = New System.Drawing.Size(849, 334)
        Me.tabTareas.TabIndex = 1
        '
        'pageTareas
        '
        Me.pageTareas.BackColor = System.Drawing.SystemColors.Control
        Me.pageTareas.Controls.Add(Me.btnSeleccionarTodo)
        Me.pageTareas.Controls.Add(Me.dgvTareas)
        Me.pageTareas.Controls.Add(Me.btnEjecutarTarea)
        Me.pageTareas.Controls.Add(Me.btnEjecutarTodas)
        Me.pageTareas.Location = New System.Drawing.Point(4, 22)
        Me.pageTareas.Name = "pageTareas"
        Me.pageTareas.Padding = New System.Windows.Forms.Padding(3)
        Me.pageTareas.Size = New System.Drawing.Size(841, 308)
        Me.pageTareas.TabIndex = 0
        Me.pageTareas.Text = "Tasks"
        '
        'btnSeleccionarTodo
        '
        Me.btnSeleccionarTodo.Location = New System.Drawing.Point(6, 279)
        Me.btnSeleccionarTodo.Name = "btnSeleccionarTodo"
        Me.btnSeleccionarTodo.Size = New System.Drawing.Size(75, 23)
        Me.btnSeleccionarTodo.TabIndex = 3
        Me.btnSeleccionarTodo.Text = "&Select All"
        Me.btnSeleccionarTodo.UseVisualStyleBackColor = True
        '
        'btnEjecutarTarea
        '
        Me.btnEjecutarTarea.Location = New System.Drawing.Point(679, 279)
        Me.btnEjecutarTarea.Name = "btnEjecutarTarea"
        Me.btnEjecutarTarea.Size = New System.Drawing.Size(75, 23)
        Me.btnEjecutarTarea.TabIndex = 4
        Me.btnEjecutarTarea.Text = "Run &Task"
        Me.btnEjecutarTarea.UseVisualStyleBackColor = True
        '
        'btnEjecutarTodas
        '
        Me.btnEjecutarTodas.Location = New System.Drawing.Point(760, 279)
        Me.btnEjecutarTodas.Name = "btnEjecutarTodas"
        Me.btnEjecutarTodas.Size = New System.Drawing.Size(75, 23)
        Me.btnEjecutarTodas.TabIndex = 5
        Me.btnEjecutarTodas.Text = "&Run All"
        Me.btnEjecutarTodas.UseVisualStyleBackColor = True
        '
        'tabDatosTarea
        '
        Me.tabDatosTarea.Controls.Add(Me.pageDatosTarea)
        Me.tabDatosTarea.Location = New System.Drawing.Point(12, 374)
        Me.tabDatosTarea.Name = "tabDatosTarea"
        Me.tabDatosTarea.SelectedIndex = 0
        Me.tabDatosTarea.Size = New System.Drawing.Size(849, 127)
        Me.tabDatosTarea.TabIndex = 30
        '
        'pageDatosTarea
        '
        Me.pageDatosTarea.BackColor = System.Drawing.SystemColors.Control
        Me.pageDatosTarea.Controls.Add(Me.Label10)
        Me.pageDatosTarea.Controls.Add(Me.Label8)
        Me.pageDatosTarea.Controls.Add(Me.dtpProgramacionHora)
        Me.pageDatosTarea.Controls.Add(Me.cbProgramacionDia)
        Me.pageDatosTarea.Controls.Add(Me.rbnProgramacionFechaHora)
        Me.pageDatosTarea.Controls.Add(Me.Label5)
        Me.pageDatosTarea.Controls.Add(Me.spinProgramacionIntervaloHoras)
        Me.pageDatosTarea.Controls.Add(Me.rbnProgramacionIntervalo)
        Me.pageDatosTarea.Controls.Add(Me.Label4)
        Me.pageDatosTarea.Controls.Add(Me.chkForzarSincronizacion)
        Me.pageDatosTarea.Controls.Add(Me.chkForzarCopia)
        Me.pageDatosTarea.Controls.Add(Me.chkActivo)
        Me.pageDatosTarea.Controls.Add(Me.btnDirectorioDestino)
        Me.pageDatosTarea.Controls.Add(Me.txtDirectorioDestino)
        Me.pageDatosTarea.Controls.Add(Me.Label1)
        Me.pageDatosTarea.Controls.Add(Me.btnDirectorioOrigen)
        Me.pageDatosTarea.Controls.Add(Me.txtDirectorioOrigen)
        Me.pageDatosTarea.Controls.Add(Me.Label9)
        Me.pageDatosTarea.Location = New System.Drawing.Point(4, 22)
        Me.pageDatosTarea.Name = "pageDatosTarea"
        Me.pageDatosTarea.Padding = New System.Windows.Forms.Padding(3)
        Me.pageDatosTarea.Size = New System.Drawing.Size(841, 101)
        Me.pageDatosTarea.TabIndex = 0
        Me.pageDatosTarea.Text = "Task Information"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label10.Location = New System.Drawing.Point(655, 76)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 84
        Me.Label10.Text = "Hours"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label8.Location = New System.Drawing.Point(565, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(16, 13)
        Me.Label8.TabIndex = 83
        Me.Label8.Text = "at"
        '
        'dtpProgramacionHora
        '
        Me.dtpProgramacionHora.CustomFormat = "H:mm"
        Me.dtpProgramacionHora.Enabled = False
        Me.dtpProgramacionHora.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtpProgramacionHora.Location = New System.Drawing.Point(587, 72)
        Me.dtpProgramacionHora.MinDate = New Date(1980, 1, 1, 0, 0, 0, 0)
        Me.dtpProgramacionHora.Name = "dtpProgramacionHora"
        Me.dtpProgramacionHora.ShowUpDown = True
        Me.dtpProgramacionHora.Size = New System.Drawing.Size(62, 20)
        Me.dtpProgramacionHora.TabIndex = 39
        '
        'cbProgramacionDia
        '
        Me.cbProgramacionDia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbProgramacionDia.Enabled = False
        Me.cbProgramacionDia.FormattingEnabled = True
        Me.cbProgramacionDia.Location = New System.Drawing.Point(438, 72)
        Me.cbProgramacionDia.Name = "cbProgramacionDia"
        Me.cbProgramacionDia.Size = New System.Drawing.Size(121, 21)
        Me.cbProgramacionDia.TabIndex = 38
        '
        'rbnProgramacionFechaHora
        '
        Me.rbnProgramacionFechaHora.AutoSize = True
        Me.rbnProgramacionFechaHora.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rbnProgramacionFechaHora.Location = New System.Drawing.Point(340, 73)
        Me.rbnProgramacionFechaHora.Name = "rbnProgramacionFechaHora"
        Me.rbnProgramacionFechaHora.Size = New System.Drawing.Size(92, 17)
        Me.rbnProgramacionFechaHora.TabIndex = 37
        Me.rbnProgramacionFechaHora.Text = "Run On Every"
        Me.rbnProgramacionFechaHora.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label5.Location = New System.Drawing.Point(265, 76)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 13)
        Me.Label5.TabIndex = 82
        Me.Label5.Text = "Hours"
        '
        'spinProgramacionIntervaloHoras
        '
        Me.spinProgramacionIntervaloHoras.Location = New System.Drawing.Point(214, 73)
        Me.spinProgramacionIntervaloHoras.Maximum = New Decimal(New Integer() {23, 0, 0, 0})
        Me.spinProgramacionIntervaloHoras.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spinProgramacionIntervaloHoras.Name = "spinProgramacionIntervaloHoras"
        Me.spinProgramacionIntervaloHoras.Size = New System.Drawing.Size(45, 20)
        Me.spinProgramacionIntervaloHoras.TabIndex = 36
        Me.spinProgramacionIntervaloHoras.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.spinProgramacionIntervaloHoras.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rbnProgramacionIntervalo
        '
        Me.rbnProgramacionIntervalo.AutoSize = True
        Me.rbnProgramacionIntervalo.Checked = True
        Me.rbnProgramacionIntervalo.Location = New System.Drawing.Point(106, 74)
        Me.rbnProgramacionIntervalo.Name = "rbnProgramacionIntervalo"
        Me.rbnProgramacionIntervalo.Size = New System.Drawing.Size(102, 17)
        Me.rbnProgramacionIntervalo.TabIndex = 35
        Me.rbnProgramacionIntervalo.TabStop = True
        Me.rbnProgramacionIntervalo.Text = "Run Task Every"
        Me.rbnProgramacionIntervalo.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label4.Location = New System.Drawing.Point(18, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(82, 13)
        Me.Label4.TabIndex = 79
        Me.Label4.Text = "Task Schedule:"
        '
        'chkForzarSincronizacion
        '
        Me.chkForzarSincronizacion.AutoSize = True
        Me.chkForzarSincronizacion.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkForzarSincronizacion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForzarSincronizacion.Location = New System.Drawing.Point(730, 47)
        Me.chkForzarSincronizacion.Name = "chkForzarSincronizacion"
        Me.chkForzarSincronizacion.Size = New System.Drawing.Size(99, 17)
        Me.chkForzarSincronizacion.TabIndex = 41
        Me.chkForzarSincronizacion.Text = "Force Full Sync"
        Me.chkForzarSincronizacion.UseVisualStyleBackColor = True
        '
        'chkForzarCopia
        '
        Me.chkForzarCopia.AutoSize = True
        Me.chkForzarCopia.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkForzarCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkForzarCopia.Location = New System.Drawing.Point(749, 18)
        Me.chkForzarCopia.Name = "chkForzarCopia"
        Me.chkForzarCopia.Size = New System.Drawing.Size(80, 17)
        Me.chkForzarCopia.TabIndex = 40
        Me.chkForzarCopia.Text = "Force Copy"
        Me.chkForzarCopia.UseVisualStyleBackColor = True
        '
        'chkActivo
        '
        Me.chkActivo.AutoSize = True
        Me.chkActivo.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkActivo.Checked = True
        Me.chkActivo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkActivo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.chkActivo.Location = New System.Drawing.Point(773, 74)
        Me.chkActivo.Name = "chkActivo"
        Me.chkActivo.Size = New System.Drawing.Size(56, 17)
        Me.chkActivo.TabIndex = 42
        Me.chkActivo.Text = "Active"
        Me.chkActivo.UseVisualStyleBackColor = True
        '
        'btnDirectorioDestino
        '
        Me.btnDirectorioDestino.Location = New System.Drawing.Point(655, 45)
        Me.btnDirectorioDestino.Name = "btnDirectorioDestino"
        Me.btnDirectorioDestino.Size = New System.Drawing.Size(26, 20)
        Me.btnDirectorioDestino.TabIndex = 34
        Me.btnDirectorioDestino.Text = "..."
        Me.btnDirectorioDestino.UseVisualStyleBackColor = True
        '
        'txtDirectorioDestino
        '
        Me.txtDirectorioDestino.Enabled = False
        Me.txtDirectorioDestino.Location = New System.Drawing.Point(106, 45)
        Me.txtDirectorioDestino.MaxLength = 255
        Me.txtDirectorioDestino.Name = "txtDirectorioDestino"
        Me.txtDirectorioDestino.Size = New System.Drawing.Size(543, 20)
        Me.txtDirectorioDestino.TabIndex = 33
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(14, 48)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(86, 13)
        Me.Label1.TabIndex = 78
        Me.Label1.Text = "Target Directory:"
        '
        'btnDirectorioOrigen
        '
        Me.btnDirectorioOrigen.Location = New System.Drawing.Point(655, 16)
        Me.btnDirectorioOrigen.Name = "btnDirectorioOrigen"
        Me.btnDirectorioOrigen.Size = New System.Drawing.Size(26, 20)
        Me.btnDirectorioOrigen.TabIndex = 32
        Me.btnDirectorioOrigen.Text = "..."
        Me.btnDirectorioOrigen.UseVisualStyleBackColor = True
        '
        'txtDirectorioOrigen
        '
        Me.txtDirectorioOrigen.Enabled = False
        Me.txtDirectorioOrigen.Location = New System.Drawing.Point(106, 16)
        Me.txtDirectorioOrigen.MaxLength = 255
        Me.txtDirectorioOrigen.Name = "txtDirectorioOrigen"
        Me.txtDirectorioOrigen.Size = New System.Drawing.Size(543, 20)
        Me.txtDirectorioOrigen.TabIndex = 31
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(11, 19)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 13)
        Me.Label9.TabIndex = 75
        Me.Label9.Text = "Source Directory:"
        '
        'btnAgregar
        '
        Me.btnAgregar.Location = New System.Drawing.Point(867, 56)
        Me.btnAgregar.Name = "btnAgregar"
        Me.btnAgregar.Size = New System.Drawing.Size(75, 23)
        Me.btnAgregar.TabIndex = 6
        Me.btnAgregar.Text = "A&dd Task"
        Me.btnAgregar.UseVisualStyleBackColor = True
        '
        'btnEliminar
        '
        Me.btnEliminar.Location = New System.Drawing.Point(867, 85)
        Me.btnEliminar.Name = "btnEliminar"
        Me.btnEliminar.Size = New System.Drawing.Size(75, 23)
        Me.btnEliminar.TabIndex = 7
        Me.btnEliminar.Text = "Re&move"
        Me.btnEliminar.UseVisualStyleBackColor = True
        '
        'btnImportar
        '
        Me.btnImportar.Location = New System.Drawing.Point(867, 316)
        Me.btnImportar.Name = "btnImportar"
        Me.btnImportar.Size = New System.Drawing.Size(75, 23)
        Me.btnImportar.TabIndex = 10
        Me.btnImportar.Text = "&Import"
        Me.btnImportar.UseVisualStyleBackColor = True
        '
        'btnExportar
        '
        Me.btnExportar.Location = New System.Drawing.Point(867, 345)
        Me.btnExportar.Name = "btnExportar"
        Me.btnExportar.Size = New System.Drawing.Size(75, 23)
        Me.btnExportar.TabIndex = 11
        Me.btnExportar.Text = "&Export"
        Me.btnExportar.UseVisualStyleBackColor = True
        '
        'btnGrabar
        '
        Me.btnGrabar.Location = New System.Drawing.Point(867, 396)
        Me.btnGrabar.Name = "btnGrabar"
        Me.btnGrabar.Size = New System.Drawing.Size(75, 23)
        Me.btnGrabar.TabIndex = 43
        Me.btnGrabar.Text = "Sa&ve"
        Me.btnGrabar.UseVisualStyleBackColor = True
        '
        'btnSalir
        '
        Me.btnSalir.Location = New System.Drawing.Point(867, 628)
        Me.btnSalir.Name = "btnSalir"
        Me.btnSalir.Size = New System.Drawing.Size(75, 23)
        Me.btnSalir.TabIndex = 100
        Me.btnSalir.Text = "E&xit"
        Me.btnSalir.UseVisualStyleBackColor = True
        '
        'dlgOpenFile
        '
        Me.dlgOpenFile.FileName = "OpenFileDialog1"
        '
        'btnLimpiar
        '
        Me.btnLimpiar.Location = New System.Drawing.Point(867, 114)
        Me.btnLimpiar.Name = "btnLimpiar"
        Me.btnLimpiar.Size = New System.Drawing.Size(75, 23)
        Me.btnLimpiar.TabIndex = 8
        Me.btnLimpiar.Text = "C&lear"
        Me.btnLimpiar.UseVisualStyleBackColor = True
        '
        'tabEstatus
        '
        Me.tabEstatus.Controls.Add(Me.pageEstatus)
        Me.tabEstatus.Location = New System.Drawing.Point(12, 507)
        Me.tabEstatus.Name = "tabEstatus"
        Me.tabEstatus.SelectedIndex = 0
        Me.tabEstatus.Size = New System.Drawing.Size(849, 144)
        Me.tabEstatus.TabIndex = 60
        '
        'pageEstatus
        '
        Me.pageEstatus.BackColor = System.Drawing.SystemColors.Control
        Me.pageEstatus.Controls.Add(Me.lblPorcentajeAvanceCopia)
        Me.pageEstatus.Controls.Add(Me.lblAvanceCopia)
        Me.pageEstatus.Controls.Add(Me.Label6)
        Me.pageEstatus.Controls.Add(Me.pBarProgressBar)
        Me.pageEstatus.Controls.Add(Me.lblStatusProgressDestino)
        Me.pageEstatus.Controls.Add(Me.lblStatusProgressOrigen)
        Me.pageEstatus.Controls.Add(Me.grpSetupInterval)
        Me.pageEstatus.Controls.Add(Me.lblEstatus)
        Me.pageEstatus.Controls.Add(Me.imgEstatus)
        Me.pageEstatus.Location = New System.Drawing.Point(4, 22)
        Me.pageEstatus.Name = "pageEstatus"
        Me.pageEstatus.Padding = New System.Windows.Forms.Padding(3)
        Me.pageEstatus.Size = New System.Drawing.Size(841, 118)
        Me.pageEstatus.TabIndex = 0
        Me.pageEstatus.Text = "Service Status"
        '
        'lblPorcentajeAvanceCopia
        '
        Me.lblPorcentajeAvanceCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblPorcentajeAvanceCopia.Location = New System.Drawing.Point(794, 93)
        Me.lblPorcentajeAvanceCopia.Name = "lblPorcentajeAvanceCopia"
        Me.lblPorcentajeAvanceCopia.Size = New System.Drawing.Size(41, 13)
        Me.lblPorcentajeAvanceCopia.TabIndex = 104
        Me.lblPorcentajeAvanceCopia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAvanceCopia
        '
        Me.lblAvanceCopia.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblAvanceCopia.Location = New System.Drawing.Point(590, 93)
        Me.lblAvanceCopia.Name = "lblAvanceCopia"
        Me.lblAvanceCopia.Size = New System.Drawing.Size(198, 13)
        Me.lblAvanceCopia.TabIndex = 103
        Me.lblAvanceCopia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label6.Location = New System.Drawing.Point(27, 93)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 13)
        Me.Label6.TabIndex = 102
        Me.Label6.Text = "Progress:"
        '
        'pBarProgressBar
        '
        Me.pBarProgressBar.Location = New System.Drawing.Point(84, 88)
        Me.pBarProgressBar.Name = "pBarProgressBar"
        Me.pBarProgressBar.Size = New System.Drawing.Size(500, 23)
        Me.pBarProgressBar.TabIndex = 101
        '
        'lblStatusProgressDestino
        '
        Me.lblStatusProgressDestino.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatusProgressDestino.Location = New System.Drawing.Point(84, 67)
        Me.lblStatusProgressDestino.Name = "lblStatusProgressDestino"
        Me.lblStatusProgressDestino.Size = New System.Drawing.Size(500, 15)
        Me.lblStatusProgressDestino.TabIndex = 82
        '
        'lblStatusProgressOrigen
        '
        Me.lblStatusProgressOrigen.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblStatusProgressOrigen.Location = New System.Drawing.Point(84, 46)
        Me.lblStatusProgressOrigen.Name = "lblStatusProgressOrigen"
        Me.lblStatusProgressOrigen.Size = New System.Drawing.Size(500, 15)
        Me.lblStatusProgressOrigen.TabIndex = 81
        '
        'grpSetupInterval
        '
        Me.grpSetupInterval.Controls.Add(Me.lblUltimaEjecucion)
        Me.grpSetupInterval.Controls.Add(Me.Label7)
        Me.grpSetupInterval.Controls.Add(Me.Label3)
        Me.grpSetupInterval.Controls.Add(Me.spinIntervaloSercicio)
        Me.grpSetupInterval.Controls.Add(Me.Label2)
        Me.grpSetupInterval.Location = New System.Drawing.Point(590, 10)
        Me.grpSetupInterval.Name = "grpSetupInterval"
        Me.grpSetupInterval.Size = New System.Drawing.Size(245, 72)
        Me.grpSetupInterval.TabIndex = 80
        Me.grpSetupInterval.TabStop = False
        Me.grpSetupInterval.Text = " Service Schedule Setup "
        '
        'lblUltimaEjecucion
        '
        Me.lblUltimaEjecucion.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblUltimaEjecucion.Location = New System.Drawing.Point(67, 49)
        Me.lblUltimaEjecucion.Name = "lblUltimaEjecucion"
        Me.lblUltimaEjecucion.Size = New System.Drawing.Size(172, 13)
        Me.lblUltimaEjecucion.TabIndex = 84
        Me.lblUltimaEjecucion.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label7.Location = New System.Drawing.Point(8, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 13)
        Me.Label7.TabIndex = 83
        Me.Label7.Text = "Last Run:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label3.Location = New System.Drawing.Point(164, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 13)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Minutes"
        '
        'spinIntervaloSercicio
        '
        Me.spinIntervaloSercicio.Location = New System.Drawing.Point(113, 21)
        Me.spinIntervaloSercicio.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.spinIntervaloSercicio.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.spinIntervaloSercicio.Name = "spinIntervaloSercicio"
        Me.spinIntervaloSercicio.Size = New System.Drawing.Size(45, 20)
        Me.spinIntervaloSercicio.TabIndex = 61
        Me.spinIntervaloSercicio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.spinIntervaloSercicio.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Location = New System.Drawing.Point(8, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 13)
        Me.Label2.TabIndex = 76
        Me.Label2.Text = "Run Service Every:"
        '
        'lblEstatus
        '
        Me.lblEstatus.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblEstatus.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lblEstatus.Location = New System.Drawing.Point(84, 10)
        Me.lblEstatus.Name = "lblEstatus"
        Me.lblEstatus.Size = New System.Drawing.Size(500, 29)
        Me.lblEstatus.TabIndex = 79
        Me.lblEstatus.Text = "Synchronize Service Stopped"
        Me.lblEstatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgEstatus
        '
        Me.imgEstatus.Location = New System.Drawing.Point(6, 10)
        Me.imgEstatus.Name = "imgEstatus"
        Me.imgEstatus.Size = New System.Drawing.Size(72, 72)
        Me.imgEstatus.TabIndex = 0
        Me.imgEstatus.TabStop = False
        '
        'btnIniciarServicio
        '
        Me.btnIniciarServicio.Location = New System.Drawing.Point(867, 529)
        Me.btnIniciarServicio.Name = "btnIniciarServicio"
        Me.btnIniciarServicio.Size = New System.Drawing.Size(75, 23)
        Me.btnIniciarServicio.TabIndex = 62
        Me.btnIniciarServicio.Text = "St&art"
        Me.btnIniciarServicio.UseVisualStyleBackColor = True
        '
        'btnDetenerServicio
        '
        Me.btnDetenerServicio.Location = New System.Drawing.Point(867, 558)
        Me.btnDetenerServicio.Name = "btnDetenerServicio"
        Me.btnDetenerServicio.Size = New System.Drawing.Size(75, 23)
        Me.btnDetenerServicio.TabIndex = 63
        Me.btnDetenerServicio.Text = "Sto&p"
        Me.btnDetenerServicio.UseVisualStyleBackColor = True
        '
        'tmrIntellisyncGUI
        '
        Me.tmrIntellisyncGUI.Interval = 1000
        '
        'nicIntellisync
        '
        Me.nicIntellisync.Icon = CType(resources.GetObject("nicIntellisync.Icon"), System.Drawing.Icon)
        Me.nicIntellisync.Text = "NotifyIcon1"
        Me.nicIntellisync.Visible = True
        '
        'btnLog
        '
        Me.btnLog.Location = New System.Drawing.Point(867, 143)
        Me.btnLog.Name = "btnLog"
        Me.btnLog.Size = New System.Drawing.Size(75, 23)
        Me.btnLog.TabIndex = 9
        Me.btnLog.Text = "Lo&g File"
        Me.btnLog.UseVisualStyleBackColor = True
        '
        'mnuMenuPrincipal
        '
        Me.mnuMenuPrincipal.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuInformacion})
        Me.mnuMenuPrincipal.Location = New System.Drawing.Point(0, 0)
        Me.mnuMenuPrincipal.Name = "mnuMenuPrincipal"
        Me.mnuMenuPrincipal.Size = New System.Drawing.Size(949, 24)
        Me.mnuMenuPrincipal.TabIndex = 0
        Me.mnuMenuPrincipal.Text = "MenuStrip1"
        '
        'mnuInformacion
        '
        Me.mnuInformacion.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.mnuInformacion.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLicencia, Me.mnuInformacionCliente, Me.ToolStripSeparator1, Me.mnuAboutBox})
        Me.mnuInformacion.Name = "mnuInformacion"
        Me.mnuInformacion.Size = New System.Drawing.Size(93, 20)
        Me.mnuInformacion.Text = "&Configuration"
        '
        'mnuLicencia
        '
        Me.mnuLicencia.Name = "mnuLicencia"
        Me.mnuLicencia.Size = New System.Drawing.Size(192, 22)
        Me.mnuLicencia.Text = "&License Information"
        '
        'mnuInformacionCliente
        '
        Me.mnuInformacionCliente.Name = "mnuInformacionCliente"
        Me.mnuInformacionCliente.Size = New System.Drawing.Size(192, 22)
        Me.mnuInformacionCliente.Text = "&Customer Information"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(189, 6)
        '
        'mnuAboutBox
        '
        Me.mnuAboutBox.Name = "mnuAboutBox"
        Me.mnuAboutBox.Size = New System.Drawing.Size(192, 22)
        Me.mnuAboutBox.Text = "&About Intellisync"
        '
        'frmMenuPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(949, 660)
        Me.Controls.Add(Me.btnLog)
        Me.Controls.Add(Me.btnDetenerServicio)
        Me.Controls.Add(Me.btnIniciarServicio)
        Me.Controls.Add(Me.tabEstatus)
        Me.Controls.Add(Me.btnLimpiar)
        Me.Controls.Add(Me.btnSalir)
        Me.Controls.Add(Me.btnGrabar)
        Me.Controls.Add(Me.btnExportar)
        Me.Controls.Add(Me.btnImportar)
        Me.Controls.Add(Me.btnEliminar)
        Me.Controls.Add(Me.btnAgregar)
        Me.Controls.Add(Me.tabDatosTarea)
        Me.Controls.Add(Me.tabTareas)
        Me.Controls.Add(Me.mnuMenuPrincipal)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMenuPrincipal
        Me.MaximizeBox = False
        Me.Name = "frmMenuPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Intellisync"
        CType(Me.dgvTareas, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabTareas.ResumeLayout(False)
        Me.pageTareas.ResumeLayout(False)
        Me.tabDatosTarea.ResumeLayout(False)
        Me.pageDatosTarea.ResumeLayout(False)
        Me.pageDatosTarea.PerformLayout()
        CType(Me.spinProgramacionIntervaloHoras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabEstatus.ResumeLayout(False)
        Me.pageEstatus.ResumeLayout(False)
        Me.pageEstatus.PerformLayout()
        Me.grpSetupInterval.ResumeLayout(False)
        Me.grpSetupInterval.PerformLayout()
        CType(Me.spinIntervaloSercicio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgEstatus, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuMenuPrincipal.ResumeLayout(False)
        Me.mnuMenuPrincipal.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents dgvTareas As System.Windows.Forms.DataGridView
    Friend WithEvents tabTareas As System.Windows.Forms.TabControl
    Friend WithEvents pageTareas As System.Windows.Forms.TabPage
    Friend WithEvents tabDatosTarea As System.Windows.Forms.TabControl
    Friend WithEvents pageDatosTarea As System.Windows.Forms.TabPage
    Friend WithEvents btnAgregar As System.Windows.Forms.Button
    Friend WithEvents btnEliminar As System.Windows.Forms.Button
    Friend WithEvents btnEjecutarTarea As System.Windows.Forms.Button
    Friend WithEvents btnEjecutarTodas As System.Windows.Forms.Button
    Friend WithEvents btnImportar As System.Windows.Forms.Button
    Friend WithEvents btnExportar As System.Windows.Forms.Button
    Friend WithEvents btnGrabar As System.Windows.Forms.Button
    Friend WithEvents btnSalir As System.Windows.Forms.Button
    Friend WithEvents btnSeleccionarTodo As System.Windows.Forms.Button
    Friend WithEvents chkActivo As System.Windows.Forms.CheckBox
    Friend WithEvents btnDirectorioDestino As System.Windows.Forms.Button
    Friend WithEvents txtDirectorioDestino As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnDirectorioOrigen As System.Windows.Forms.Button
    Friend WithEvents txtDirectorioOrigen As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents fbDirectorio As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents dlgOpenFile As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dlgSaveFile As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnLimpiar As System.Windows.Forms.Button
    Friend WithEvents chkForzarSincronizacion As System.Windows.Forms.CheckBox
    Friend WithEvents chkForzarCopia As System.Windows.Forms.CheckBox
    Friend WithEvents tabEstatus As System.Windows.Forms.TabControl
    Friend WithEvents pageEstatus As System.Windows.Forms.TabPage
    Friend WithEvents imgEstatus As System.Windows.Forms.PictureBox
    Friend WithEvents btnIniciarServicio As System.Windows.Forms.Button
    Friend WithEvents btnDetenerServicio As System.Windows.Forms.Button
    Friend WithEvents tmrIntellisyncGUI As System.Windows.Forms.Timer
    Friend WithEvents grpSetupInterval As System.Windows.Forms.GroupBox
    Friend WithEvents lblEstatus As System.Windows.Forms.Label
    Friend WithEvents lblStatusProgressOrigen As System.Windows.Forms.Label
    Friend WithEvents spinIntervaloSercicio As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpProgramacionHora As System.Windows.Forms.DateTimePicker
    Friend WithEvents cbProgramacionDia As System.Windows.Forms.ComboBox
    Friend WithEvents rbnProgramacionFechaHora As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents spinProgramacionIntervaloHoras As System.Windows.Forms.NumericUpDown
    Friend WithEvents rbnProgramacionIntervalo As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblUltimaEjecucion As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblStatusProgressDestino As System.Windows.Forms.Label
    Friend WithEvents nicIntellisync As System.Windows.Forms.NotifyIcon
    Friend WithEvents btnLog As System.Windows.Forms.Button
    Friend WithEvents pBarProgressBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblPorcentajeAvanceCopia As System.Windows.Forms.Label
    Friend WithEvents lblAvanceCopia As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mnuMenuPrincipal As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuInformacion As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuLicencia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuAboutBox As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuInformacionCliente As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Seleccion As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents TareaID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Origen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Destino As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgramacionIntervalo As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProgramacionIntervaloHoras As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgramacionFechaHora As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProgramacionDia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProgramacionHora As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ForzarCopia As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ForzarSincronizacion As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Activo As System.Windows.Forms.DataGridViewCheckBoxColumn

End Class
