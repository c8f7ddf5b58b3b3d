' Drives the main window of a folder-copy scheduler: a grid of tasks, each with a source and
' destination folder, interval or day-and-time scheduling, and force-copy, force-sync and active
' flags, plus a detail panel that edits the current row. Selecting a row copies its cells into the
' detail controls and into mTypTarea. Saving writes the panel either back into that row or into a
' new row, depending on mIntRuntimeAccion. Tasks run manually (the current row or all selected
' rows) or from a timer that hands the grid to the copy service as a DataTable. Each run opens the
' shared log, writes start and finish lines and closes it. License and customer checks gate
' import, export, adding rows and running more than one task.
Imports clsIntellisyncKeyMaker
Imports modIntelliSyncKeymaker


Public Class frmMenuPrincipal
	
	''' <summary>
	''' Decides what fnIntGrabaInformacion does with the panel: Alta appends a new row, Cambio
	''' overwrites the current row. btnAgregar sets Alta, but every selection change sets Cambio,
	''' including the direct call at the end of fnBolInicializaGrid. So a new task is only added if
	''' Save is pressed before the grid selection moves.
	''' </summary>
	Private mIntRuntimeAccion As enumRuntimeAccion = enumRuntimeAccion.Alta
	''' <summary>
	''' Snapshot of the task shown in the panel, filled by fnBolCargaInformacionDetalle from the
	''' current row. Its ID decides which row a Cambio save may overwrite. After an Alta save it
	''' holds the task returned by fnTypAgregoRegistro, so the grid can reselect the new row.
	''' </summary>
	Private mTypTarea As typTarea = New typTarea
	
	''' <summary>
	''' While True, dgvTareas_SelectionChanged skips reloading the panel, so selection changes
	''' raised during a bulk insert (import or Alta save) leave the panel and mTypTarea alone.
	''' </summary>
	Private mBolCargandoGrid As Boolean = False
	
#Region "-- Carga del Formulario --"
	
	Private Sub frmMenuPrincipal_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
		Me.Dispose()
	End Sub
	
	''' <summary>
	''' Startup reads the license, copies the customer URL and check flag from settings into the
	''' globals used by every run, and shows the stopped status. It then fills the day list, shows
	''' the last run time, and ends with the task areas locked, leaving only Add and Import
	''' available among the grid buttons.
	''' </summary>
	Private Sub frmMenuPrincipal_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		
		Call fnBolCargaLicencia()

		gStrClientURL = My.Settings.CustomerURL
		gBolClientCheck = My.Settings.CustomerCheck
		
		imgEstatus.Image = My.Resources.Stopped
		lblEstatus.Text = typMensajeEstatus.Stopped
		
		' The eight entries are typDiasSemana values with Everyday first. Index 0 is the default
		' that the reset routines also return to, and the selected item is what gets stored in the
		' ProgramacionDia column.
		cbProgramacionDia.Items.Add(typDiasSemana.Everyday)
		cbProgramacionDia.Items.Add(typDiasSemana.Monday)
		cbProgramacionDia.Items.Add(typDiasSemana.Tuesday)
		cbProgramacionDia.Items.Add(typDiasSemana.Wednesday)
		cbProgramacionDia.Items.Add(typDiasSemana.Thursday)
		cbProgramacionDia.Items.Add(typDiasSemana.Friday)
		cbProgramacionDia.Items.Add(typDiasSemana.Saturday)
		cbProgramacionDia.Items.Add(typDiasSemana.Sunday)
		cbProgramacionDia.SelectedIndex = 0
		
		' The last run time is loaded here so the first timer cycle has a reference time even when
		' none was ever saved.
		Call fnBolDespliegaUltimaEjecucion()
		Call fnBolDesabilitoControles()
		
	End Sub
	
	Private Sub btnSalir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalir.Click
		Me.Close()
	End Sub
	
	''' <summary>
	''' Reselects a task after the grid changes, then refreshes the panel. pStrSearch is compared
	''' with the text of each row's pStrColumna cell, and callers pass an Integer ID that converts
	''' to text. Example: with TareaID rows 4, 7 and 9, a search for 7 selects the second row and
	''' returns True. A search for 0 matches nothing, so it selects the first row and returns False.
	''' An empty search changes no selection.
	''' </summary>
	Private Function fnBolInicializaGrid(ByVal pStrColumnaFill As String, ByVal pStrColumna As String, ByVal pStrSearch As String) As Boolean
		
		Dim bolFind As Boolean = False
		
		' Processes pending window messages first, so events queued by the caller's grid changes
		' are handled before the rows are searched.
		Application.DoEvents()
		
		' With rows present, Origen and Destino drop the Fill sizing. With none, they fill the
		' grid width, and the panel is cleared and locked because there is no task to edit.
		If dgvTareas.RowCount > 0 Then
			If pStrSearch <> "" Then
				For Each tmpRow As DataGridViewRow In dgvTareas.Rows
					If dgvTareas.Rows(tmpRow.Index).Cells(pStrColumna).Value.ToString = pStrSearch Then
						dgvTareas.CurrentCell = dgvTareas.Item(pStrColumna, tmpRow.Index)
						dgvTareas.Rows(tmpRow.Index).Selected = True
						bolFind = True
						Exit For
					End If
				Next
				' No match falls back to the first row, so any non-empty search leaves some row
				' current while rows exist.
				If bolFind = False Then
					dgvTareas.CurrentCell = dgvTareas.Item(pStrColumna, 0)
					dgvTareas.Rows(0).Selected = True
				End If
			End If
			dgvTareas.Columns.Item("Origen").AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
			dgvTareas.Columns.Item("Destino").AutoSizeMode = DataGridViewAutoSizeColumnMode.NotSet
		Else
			Call fnBolLimpiaInformacionDetalle()
			Call fnBolDesabilitoControles()
			
			dgvTareas.Columns.Item("Origen").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
			dgvTareas.Columns.Item("Destino").AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
		End If
		
		' Called directly so the panel is reloaded for the current row whether or not the
		' selection actually changed. As a side effect it sets mIntRuntimeAccion to Cambio.
		Call dgvTareas_SelectionChanged(Me, EventArgs.Empty)
		
		Return bolFind
		
	End Function
	
#End Region
	
#Region "--Botones--"
	
	''' <summary>
	''' Reset empties SelectedPath, so cancelling the dialog puts an empty string in the text box
	''' instead of keeping an earlier folder.
	''' </summary>
	Private Sub btnDirectorioOrigen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectorioOrigen.Click
		fbDirectorio.Reset()
		fbDirectorio.ShowNewFolderButton = True
		fbDirectorio.ShowDialog()
		txtDirectorioOrigen.Text = Trim(fbDirectorio.SelectedPath)
	End Sub
	
	''' <summary>
	''' Same browse behaviour as the source folder button, writing into the destination box.
	''' </summary>
	Private Sub btnDirectorioDestino_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDirectorioDestino.Click
		fbDirectorio.Reset()
		fbDirectorio.ShowNewFolderButton = True
		fbDirectorio.ShowDialog()
		txtDirectorioDestino.Text = Trim(fbDirectorio.SelectedPath)
	End Sub
	
	''' <summary>
	''' Import is offered only when gTypDatoRegistro.RegistroValido is True. An empty file name from
	''' fnStrAbreArchivo leaves the grid untouched.
	''' </summary>
	Private Sub btnImportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportar.Click
		Dim strArchivoAImportar As String = ""
		Dim bolImportoConfiguracion As Boolean = False
		Dim typAnalisisDatoRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		typAnalisisDatoRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
		
		If gTypDatoRegistro.RegistroValido = True Then
			strArchivoAImportar = fnStrAbreArchivo(True, "xlsx", "MS Office Excel (*.xlsx)|*.xlsx", "Import Configuration File")
			If strArchivoAImportar <> "" Then
				' The grid is cleared before importing. After a failure it holds only what
				' fnBolImportarConfiguracion added, which may be nothing, and
				' gStrArchivoConfiguracion is emptied to match.
				dgvTareas.Rows.Clear()
				mBolCargandoGrid = True
				bolImportoConfiguracion = fnBolImportarConfiguracion(dgvTareas, strArchivoAImportar)
				mBolCargandoGrid = False
				If bolImportoConfiguracion = True Then
					MsgBox("The configuration file was loaded correctly.", MsgBoxStyle.Information, "Import Configuration File")
					gStrArchivoConfiguracion = strArchivoAImportar
					Call fnBolInicializaGrid("", "TareaID", 0)
				Else
					MsgBox("The configuration file could not be loaded correctly.", MsgBoxStyle.Critical, "Import Configuration File")
					gStrArchivoConfiguracion = ""
					Call fnBolInicializaGrid("", "TareaID", 0)
				End If
			End If
		Else
			MsgBox("A valid license was not found. This option is available only for registered users. To register your copy of Intellisync, please visit http://www.vendor.example.", MsgBoxStyle.Information, "Import Configuration File")
		End If
	End Sub
	
	''' <summary>
	''' Fires for user clicks and programmatic changes alike. Panel loading is skipped while
	''' mBolCargandoGrid is set, or when no row is current, for example right after Rows.Clear.
	''' </summary>
	Private Sub dgvTareas_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvTareas.SelectionChanged
		mIntRuntimeAccion = enumRuntimeAccion.Cambio
		If mBolCargandoGrid = False And IsNothing(dgvTareas.CurrentRow) = False Then
			Call fnBolCargaInformacionDetalle(dgvTareas.CurrentRow.Index)
		End If
	End Sub
	
	''' <summary>
	''' Unregistered copies may add a task only while the grid is empty, which holds them to one
	''' task. The panel is unlocked, cleared and switched to Alta. The row itself is created only
	''' when Save is clicked.
	''' </summary>
	Private Sub btnAgregar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAgregar.Click
		Dim typAnalisisDatoRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		typAnalisisDatoRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
		
		If gTypDatoRegistro.RegistroValido = True Or (gTypDatoRegistro.RegistroValido = False And dgvTareas.RowCount < 1) Then
			mIntRuntimeAccion = enumRuntimeAccion.Alta
			Call fnBolHabilitoGUIDetalleTarea()
			Call fnBolLimpiaInformacionDetalle()
			txtDirectorioOrigen.Focus()
		Else
			MsgBox("A valid license was not found. The free version supports only one task at a time. To register your copy of Intellisync, please visit http://www.vendor.example.", MsgBoxStyle.Information, "Import Configuration File")
		End If
	End Sub
	
	''' <summary>
	''' Resets the panel to new-task defaults: empty folders, interval scheduling every 1 hour, the
	''' first day entry, the current time, both force options off, Active on, and the progress
	''' display cleared. Always returns True.
	''' </summary>
	Private Function fnBolLimpiaInformacionDetalle() As Boolean
		
		Dim bolResultado As Boolean = True
		
		txtDirectorioOrigen.Text = ""
		txtDirectorioDestino.Text = ""

		rbnProgramacionIntervalo.Checked = True
		spinProgramacionIntervaloHoras.Value = 1
		
		rbnProgramacionFechaHora.Checked = False
		cbProgramacionDia.SelectedIndex = 0
		dtpProgramacionHora.Value = Now()

		chkForzarCopia.Checked = False
		chkForzarSincronizacion.Checked = False

		chkActivo.Checked = True
		
		pBarProgressBar.Value = pBarProgressBar.Minimum
		lblStatusProgressOrigen.Text = ""
		lblStatusProgressDestino.Text = ""
		lblAvanceCopia.Text = ""
		lblPorcentajeAvanceCopia.Text = ""
		
		Return bolResultado
		
	End Function
	
	''' <summary>
	''' Nothing is stored unless both folder fields are filled.
	''' </summary>
	Private Sub btnGrabar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGrabar.Click
		If Me.fnBolValidoInformacion = True Then
			Call Me.fnIntGrabaInformacion()
		End If
	End Sub
	
	''' <summary>
	''' Checks only that the two folder boxes are non-empty, not that the folders exist. If either
	''' is empty it shows one message and returns False.
	''' </summary>
	Private Function fnBolValidoInformacion() As Boolean
		Dim bolResultado As Boolean = True
		
		If txtDirectorioOrigen.Text = "" Or txtDirectorioDestino.Text = "" Then
			MsgBox("The fields maked in red must not be empty.", MsgBoxStyle.Critical, "Data Validation")
			bolResultado = False
		End If
		
		Return bolResultado
	End Function
	
	''' <summary>
	''' Builds a task from the panel and stores it in the grid. In Cambio mode the edits are laid
	''' over mTypTarea, so its ID carries over, and fnBolActualizoRegistro writes them into the
	''' current row. In Alta mode a fresh task goes to fnTypAgregoRegistro, and mTypTarea becomes
	''' the returned task. Either way, the grid is then searched for mTypTarea.ID to reselect the
	''' saved row and reload the panel.
	''' </summary>
	Private Function fnIntGrabaInformacion() As Integer
		Dim intResultado As Integer = 0
		
		If mIntRuntimeAccion = enumRuntimeAccion.Cambio Then
			Dim typTareaActualizada As typTarea = New typTarea
			
			' Starting from the loaded snapshot keeps fields the panel does not show, such as ID
			' and Seleccion.
			typTareaActualizada = mTypTarea
			typTareaActualizada.DirectorioOrigen = txtDirectorioOrigen.Text
			typTareaActualizada.DirectorioDestino = txtDirectorioDestino.Text
			typTareaActualizada.ProgramacionIntervalo = rbnProgramacionIntervalo.Checked
			typTareaActualizada.ProgramacionIntervaloHoras = Convert.ToInt32(spinProgramacionIntervaloHoras.Value)
			typTareaActualizada.ProgramacionFechaHora = rbnProgramacionFechaHora.Checked
			typTareaActualizada.ProgramacionDia = cbProgramacionDia.SelectedItem
			typTareaActualizada.ProgramacionHora = dtpProgramacionHora.Value
			typTareaActualizada.ForzarCopia = chkForzarCopia.Checked
			typTareaActualizada.ForzarSincronizacion = chkForzarSincronizacion.Checked
			typTareaActualizada.Activo = chkActivo.Checked
			
			Call fnBolActualizoRegistro(mTypTarea, typTareaActualizada)
			
		ElseIf mIntRuntimeAccion = enumRuntimeAccion.Alta Then
			Dim tmpNuevaTarea As typTarea = New typTarea
			
			tmpNuevaTarea.DirectorioOrigen = txtDirectorioOrigen.Text
			tmpNuevaTarea.DirectorioDestino = txtDirectorioDestino.Text
			tmpNuevaTarea.ProgramacionIntervalo = rbnProgramacionIntervalo.Checked
			tmpNuevaTarea.ProgramacionIntervaloHoras = Convert.ToInt32(spinProgramacionIntervaloHoras.Value)
			tmpNuevaTarea.ProgramacionFechaHora = rbnProgramacionFechaHora.Checked
			tmpNuevaTarea.ProgramacionDia = cbProgramacionDia.SelectedItem
			tmpNuevaTarea.ProgramacionHora = dtpProgramacionHora.Value
			tmpNuevaTarea.ForzarCopia = chkForzarCopia.Checked
			tmpNuevaTarea.ForzarSincronizacion = chkForzarSincronizacion.Checked
			tmpNuevaTarea.Activo = chkActivo.Checked
			' The flag surrounds the insert so SelectionChanged events raised while the row is
			' added do not reload the panel or rewrite mTypTarea.
			mBolCargandoGrid = True
			mTypTarea = fnTypAgregoRegistro(dgvTareas, mTypTarea, tmpNuevaTarea)
			mBolCargandoGrid = False
		End If
		
		' For a new task this is the ID returned by fnTypAgregoRegistro. A match selects that row;
		' otherwise the first row is selected.
		Call fnBolInicializaGrid("", "TareaID", mTypTarea.ID)
		
		Return intResultado
		
	End Function
	
	''' <summary>
	''' Writes the updated task into the current row only if that row's TareaID equals the ID of the
	''' task being replaced; otherwise nothing changes and False is returned. Seleccion is cleared
	''' on every successful update. ProgramacionHora is stored as H:mm text, so 7:05 PM becomes
	''' "19:05" and seconds are dropped. Any exception is shown and yields False.
	''' </summary>
	Private Function fnBolActualizoRegistro(ByVal pTypTarea As typTarea, ByVal pTypTareaActualizada As typTarea) As Boolean
		Dim bolResultado As Boolean = False
		Try
			If pTypTarea.ID = Me.dgvTareas.Item("TareaID", Me.dgvTareas.CurrentRow.Index).Value Then
				Me.dgvTareas.Item("Seleccion", Me.dgvTareas.CurrentRow.Index).Value = False
				Me.dgvTareas.Item("Origen", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.DirectorioOrigen
				Me.dgvTareas.Item("Destino", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.DirectorioDestino
				Me.dgvTareas.Item("ProgramacionIntervalo", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ProgramacionIntervalo
				Me.dgvTareas.Item("ProgramacionIntervaloHoras", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ProgramacionIntervaloHoras
				Me.dgvTareas.Item("ProgramacionFechaHora", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ProgramacionFechaHora
				Me.dgvTareas.Item("ProgramacionDia", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ProgramacionDia
				Me.dgvTareas.Item("ProgramacionHora", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ProgramacionHora.ToString("H:mm")
				Me.dgvTareas.Item("ForzarCopia", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ForzarCopia
				Me.dgvTareas.Item("ForzarSincronizacion", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.ForzarSincronizacion
				Me.dgvTareas.Item("Activo", Me.dgvTareas.CurrentRow.Index).Value = pTypTareaActualizada.Activo
				bolResultado = True
			End If
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Task Updating")
			bolResultado = False
		End Try
		Return bolResultado
	End Function
	
	''' <summary>
	''' Copies one row into both the panel and mTypTarea, then unlocks all three control areas.
	''' Expects pIntRow to be the current row: folder and flag cells are read from pIntRow, while
	''' scheduling cells are read from CurrentRow. Errors are shown in a message box titled Task
	''' Details.
	''' </summary>
	Public Function fnBolCargaInformacionDetalle(ByVal pIntRow As Integer) As Boolean
		Dim bolResultado As Boolean = True
		Try
			
			fnBolLimpiaInformacionDetalle()
			
			txtDirectorioOrigen.Text = dgvTareas.Item("Origen", pIntRow).Value
			txtDirectorioDestino.Text = dgvTareas.Item("Destino", pIntRow).Value
			' Order matters here. Each radio button is set before the values it governs, because
			' its CheckedChanged handler resets the interval to 1, the day to the first entry and
			' the time to now. Setting the values first would lose them.
			rbnProgramacionIntervalo.Checked = dgvTareas.Item("ProgramacionIntervalo", Me.dgvTareas.CurrentRow.Index).Value
			' Val turns the cell into a number whether it holds a number or text, so a cell
			' holding "6" gives 6.
			spinProgramacionIntervaloHoras.Value = Val(dgvTareas.Item("ProgramacionIntervaloHoras", Me.dgvTareas.CurrentRow.Index).Value)
			rbnProgramacionFechaHora.Checked = dgvTareas.Item("ProgramacionFechaHora", Me.dgvTareas.CurrentRow.Index).Value
			cbProgramacionDia.SelectedItem = dgvTareas.Item("ProgramacionDia", Me.dgvTareas.CurrentRow.Index).Value
			' The grid keeps only a time string. The date is rebuilt from today's date-only text
			' followed by the cell's time-only text and parsed with fnDateTextoToDate, so only the
			' time of day carries meaning.
			dtpProgramacionHora.Value = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(dgvTareas.Item("ProgramacionHora", Me.dgvTareas.CurrentRow.Index).Value, enumFechaFormateada.SoloHora))
			chkForzarCopia.Checked = dgvTareas.Item("ForzarCopia", pIntRow).Value
			chkForzarSincronizacion.Checked = dgvTareas.Item("ForzarSincronizacion", pIntRow).Value
			' If this row has ForzarSincronizacion checked, setting it above fires its handler,
			' which clears and disables ForzarCopia.
			chkActivo.Checked = dgvTareas.Item("Activo", pIntRow).Value
			
			' mTypTarea is filled from the same cells so a later Cambio save knows which row it
			' may overwrite.
			mTypTarea.Seleccion = dgvTareas.Item("Seleccion", pIntRow).Value
			mTypTarea.ID = dgvTareas.Item("TareaID", pIntRow).Value
			mTypTarea.DirectorioOrigen = dgvTareas.Item("Origen", pIntRow).Value
			mTypTarea.DirectorioDestino = dgvTareas.Item("Destino", pIntRow).Value
			mTypTarea.ProgramacionIntervalo = dgvTareas.Item("ProgramacionIntervalo", Me.dgvTareas.CurrentRow.Index).Value
			mTypTarea.ProgramacionIntervaloHoras = Val(dgvTareas.Item("ProgramacionIntervaloHoras", Me.dgvTareas.CurrentRow.Index).Value)
			mTypTarea.ProgramacionFechaHora = dgvTareas.Item("ProgramacionFechaHora", Me.dgvTareas.CurrentRow.Index).Value
			mTypTarea.ProgramacionDia = dgvTareas.Item("ProgramacionDia", Me.dgvTareas.CurrentRow.Index).Value
			mTypTarea.ProgramacionHora = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(dgvTareas.Item("ProgramacionHora", Me.dgvTareas.CurrentRow.Index).Value, enumFechaFormateada.SoloHora))
			mTypTarea.ForzarCopia = dgvTareas.Item("ForzarCopia", pIntRow).Value
			mTypTarea.ForzarSincronizacion = dgvTareas.Item("ForzarSincronizacion", pIntRow).Value
			mTypTarea.Activo = dgvTareas.Item("Activo", pIntRow).Value
			
			Call fnBolHabilitoControles()
			
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Task Details")
		End Try
		Return bolResultado
	End Function
	
	''' <summary>
	''' Export also requires a valid registration. After a successful export, the current task is
	''' reselected by ID so the panel is reloaded.
	''' </summary>
	Private Sub btnExportar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExportar.Click
		Dim strArchivoAExportar As String = ""
		Dim typAnalisisDatoRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		typAnalisisDatoRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
		
		If gTypDatoRegistro.RegistroValido = True Then
			strArchivoAExportar = fnStrGuardaArchivo(True, "xlsx", "MS Office Excel (*.xlsx)|*.xlsx", "Export Configuration File")
			If strArchivoAExportar <> "" Then
				If fnBolExportarConfiguracion(strArchivoAExportar, dgvTareas) Then
					MsgBox("The configuration fiel was exported correctly.", MsgBoxStyle.Information, "Export Configuration File")
					Call fnBolInicializaGrid("", "TareaID", mTypTarea.ID)
				Else
					MsgBox("Error: The configuration file was not exported correctly.", MsgBoxStyle.Critical, "Export Configuration File")
				End If
			End If
		Else
			MsgBox("A valid license was not found. The free version supports only one task at a time. To register your copy of Intellisync, please visit http://www.vendor.example.", MsgBoxStyle.Information, "Export Configuration File")
		End If
	End Sub
	
	''' <summary>
	''' Locks the grid, detail and service areas, which also stops the timer, and resets the folder
	''' and scheduling fields. Unlike fnBolLimpiaInformacionDetalle, it leaves the force, active and
	''' progress controls as they are. Add and Import stay enabled so a first task can still be
	''' created.
	''' </summary>
	Private Function fnBolDesabilitoControles() As Boolean
		Dim bolResultado As Boolean = True
		
		Call fnBolDeshabilitoGUIGrid()
		Call fnBolDeshabilitoGUIDetalleTarea()
		Call fnBolDeshabilitoGUIServicio()
		
		txtDirectorioOrigen.Text = ""
		txtDirectorioDestino.Text = ""

		rbnProgramacionIntervalo.Checked = True
		spinProgramacionIntervaloHoras.Value = 1
		
		rbnProgramacionFechaHora.Checked = False
		cbProgramacionDia.SelectedIndex = 0
		dtpProgramacionHora.Value = Now()
		
		Return bolResultado
	End Function
	
	''' <summary>
	''' Unlocks the grid, detail and service areas. The service area comes up with Start enabled,
	''' Stop disabled and the timer untouched.
	''' </summary>
	Private Function fnBolHabilitoControles() As Boolean
		Dim bolResultado As Boolean = True
		
		Call fnBolHabilitoGUIGrid()
		Call fnBolHabilitoGUIDetalleTarea()
		Call fnBolHabilitoGUIServicio()
		
		Return bolResultado
	End Function
			
	''' <summary>
	''' Checks Seleccion on every row, which is one of the two conditions btnEjecutarTodas needs
	''' before running a row.
	''' </summary>
	Private Sub btnSeleccionarTodo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSeleccionarTodo.Click
		For Each Row As Object In Me.dgvTareas.Rows
			Row.Cells("Seleccion").Value = True
		Next
	End Sub
	
	''' <summary>
	''' Removes the current row, then searches for "0", which normally reselects the first remaining
	''' row. If no rows remain, the panel is cleared and locked.
	''' </summary>
	Private Sub btnEliminar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEliminar.Click
		Me.dgvTareas.Rows.RemoveAt(dgvTareas.CurrentRow.Index)
		Call fnBolInicializaGrid("", "TareaID", 0)
	End Sub
	
	''' <summary>
	''' Empties the grid and forgets the configuration file path. With no rows left,
	''' fnBolInicializaGrid clears and locks the panel.
	''' </summary>
	Private Sub btnLimpiar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLimpiar.Click
		Me.dgvTareas.Rows.Clear()
		gStrArchivoConfiguracion = ""
		Call fnBolInicializaGrid("", "TareaID", 0)
	End Sub
	
	''' <summary>
	''' Keeps the two force options exclusive: turning sync on unchecks and locks ForzarCopia.
	''' Turning it off also unchecks ForzarCopia, so an earlier copy choice must be set again.
	''' </summary>
	Private Sub chkForzarSincronizacion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkForzarSincronizacion.CheckedChanged
		If chkForzarSincronizacion.Checked = True Then
			chkForzarCopia.Checked = False
			chkForzarCopia.Enabled = False
		Else
			chkForzarCopia.Checked = False
			chkForzarCopia.Enabled = True
		End If
	End Sub
	
	''' <summary>
	''' Any toggle resets the hour interval to 1. The spin box is editable only while interval
	''' scheduling is chosen.
	''' </summary>
	Private Sub rbnProgramacionIntervalo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnProgramacionIntervalo.CheckedChanged
		If rbnProgramacionIntervalo.Checked = True Then
			spinProgramacionIntervaloHoras.Value = 1
			spinProgramacionIntervaloHoras.Enabled = True
		Else
			spinProgramacionIntervaloHoras.Value = 1
			spinProgramacionIntervaloHoras.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Same pattern for day-and-time scheduling: any toggle resets the day to the first entry and
	''' the time to now. Both are editable only while this option is checked.
	''' </summary>
	Private Sub rbnProgramacionFechaHora_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbnProgramacionFechaHora.CheckedChanged
		If rbnProgramacionFechaHora.Checked = True Then
			cbProgramacionDia.SelectedIndex = 0
			cbProgramacionDia.Enabled = True
			dtpProgramacionHora.Value = Now()
			dtpProgramacionHora.Enabled = True
		Else
			cbProgramacionDia.SelectedIndex = 0
			cbProgramacionDia.Enabled = False
			dtpProgramacionHora.Value = Now()
			dtpProgramacionHora.Enabled = False
		End If
	End Sub
	
	''' <summary>
	''' Starts the automatic service. Unregistered copies with more than one row are refused, and
	''' the refusal is logged. Otherwise the UI is locked, the status shows running and the timer is
	''' armed, so the first automatic run happens one full interval after the click, not
	''' immediately.
	''' </summary>
	Private Sub btnIniciar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIniciarServicio.Click
		Dim typAnalisisDatoRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		typAnalisisDatoRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
		
		If gTypDatoRegistro.RegistroValido = False And dgvTareas.RowCount > 1 Then
			MsgBox("The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example.", MsgBoxStyle.Critical, Me.Text)
			Call fnBolAbreLog()
			gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example."))
			Call fnBolCierraLog()
		Else
			' fnBolDeshabilitoGUIGrid leaves Add and Import enabled, so they are switched off
			' explicitly after it.
			btnIniciarServicio.Enabled = False
			Call fnBolDeshabilitoGUIGrid()
			Call fnBolDeshabilitoGUIDetalleTarea()
			btnAgregar.Enabled = False
			btnImportar.Enabled = False
			spinIntervaloSercicio.Enabled = False
			imgEstatus.Image = My.Resources.Running
			lblEstatus.Text = typMensajeEstatus.Running
			' The spin value is in minutes; for example, 15 becomes 15 * 60 * 1000 = 900000
			' milliseconds.
			tmrIntellisyncGUI.Interval = Convert.ToInt32(spinIntervaloSercicio.Value * 60 * 1000)
			tmrIntellisyncGUI.Enabled = True
			btnDetenerServicio.Enabled = True
			Call fnBolAbreLog()
			gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** The service started with an interval of {0:0} minutes.", spinIntervaloSercicio.Value))
			Call fnBolCierraLog()
		End If
	End Sub
	
	''' <summary>
	''' One automatic cycle. The timer is stopped for the whole cycle so no other tick can start
	''' while copying, and it is restarted at the end, which begins a new full interval. The cycle
	''' opens the log, checks the customer ID, hands the grid and the previous run time to
	''' fnBolIniciaServicioAutomatico, saves the new run time, and writes the finish line.
	''' </summary>
	Private Sub tmrIntellisyncGUI_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrIntellisyncGUI.Tick
		Dim dateInicio As Date = Now()
		Dim dateFin As Date = Now()
		Dim timeDuracion As TimeSpan = Now.TimeOfDay

		Dim intCopiasExitosas As Integer = 0
		Dim dtTareas As DataTable = Nothing

		pBarProgressBar.Value = 0
		lblAvanceCopia.Text = ""
		lblPorcentajeAvanceCopia.Text = ""
		Application.DoEvents()
		tmrIntellisyncGUI.Enabled = False
		
		Call fnBolAbreLog()
		
		Call fnBolEscribeInicioProceso(enumTipoEjecucion.Multiple, enumModoEjecucion.Automatico)
		
		Try
			' VB And evaluates both sides, so fnBolValidoClienteID is called even when
			' gBolClientCheck is False. Its result blocks the run only when the check is enabled.
			If Not fnBolValidoClienteID(gStrClientURL, enumDisplayGUIMode.Silent) And gBolClientCheck = True Then
				MsgBox("The customer ID is not valid. Please verify it and try again.", MsgBoxStyle.Critical, Me.Text)
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The customer ID is not valid. Please verify it and try again."))
			Else
				' The grid is converted to a DataTable named tblTareas for
				' fnBolIniciaServicioAutomatico, which also receives gDateUltimaEjecucion and the
				' progress bar.
				dtTareas = fnDtConvertDataGridViewToDataTable(dgvTareas, "tblTareas")
				intCopiasExitosas = fnBolIniciaServicioAutomatico(dtTareas, gDateUltimaEjecucion, pBarProgressBar)
				' The new run time is saved to settings right away, so the next program start
				' reads it in fnBolDespliegaUltimaEjecucion.
				gDateUltimaEjecucion = Now()
				My.Settings.LastRun = gDateUltimaEjecucion
				My.Settings.Save()
				Call fnBolDespliegaUltimaEjecucion()
			End If
		Catch ex As Exception
			gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & "*** Error while tring to start the service. Extended Message: " & ex.Message)
		End Try
		
		dateFin = Now()
		
		' Elapsed time covers the checks and the copy. A refused cycle still writes a finish line
		' with 0 files.
		timeDuracion = dateFin - dateInicio
		
		Call fnBolEscribeFinProceso(enumTipoEjecucion.Multiple, enumModoEjecucion.Automatico, timeDuracion, intCopiasExitosas)
		
		Call fnBolCierraLog()
		
		tmrIntellisyncGUI.Enabled = True
		
	End Sub
	
	''' <summary>
	''' Returns the form to its idle state: timer off, Start enabled, grid and detail editable
	''' again, and the stop written to the log.
	''' </summary>
	Private Sub btnDetenerServicio_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDetenerServicio.Click
		btnDetenerServicio.Enabled = False
		Call fnBolHabilitoGUIGrid()
		Call fnBolHabilitoGUIDetalleTarea()
		btnAgregar.Enabled = True
		btnImportar.Enabled = True
		spinIntervaloSercicio.Enabled = True
		imgEstatus.Image = My.Resources.Stopped
		lblEstatus.Text = typMensajeEstatus.Stopped
		tmrIntellisyncGUI.Interval = Convert.ToInt32(spinIntervaloSercicio.Value * 60 * 1000)
		tmrIntellisyncGUI.Enabled = False
		btnIniciarServicio.Enabled = True
		Call fnBolAbreLog()
		gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** The service shas been stopped correctly."))
		Call fnBolCierraLog()
	End Sub
	
	''' <summary>
	''' Runs the current row once. Checks run in order: more than one row on an unregistered copy,
	''' then the customer ID, then a Yes/No confirmation. Any refusal or No still writes start and
	''' finish lines. Unlike btnEjecutarTodas, this does not require Seleccion or Activo. The UI is
	''' locked while copying and unlocked afterwards or on any exception.
	''' </summary>
	Private Sub btnEjecutarTarea_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEjecutarTarea.Click
		
		Dim dateInicio As Date = Now()
		Dim dateFin As Date = Now()
		Dim timeDuracion As TimeSpan = Now.TimeOfDay
		
		Dim typAnalizaInformacionRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		Dim tmpTypTarea As typTarea = New typTarea
		Dim intCopiasExitosas As Integer = 0
		
		Call fnBolAbreLog()
		
		Call fnBolEscribeInicioProceso(enumTipoEjecucion.Individual, enumModoEjecucion.Manual)
		
		Try
			
			typAnalizaInformacionRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
			
			If gTypDatoRegistro.RegistroValido = False And dgvTareas.RowCount > 1 Then
				MsgBox("The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example.", MsgBoxStyle.Critical, Me.Text)
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example."))
			ElseIf Not fnBolValidoClienteID(gStrClientURL, enumDisplayGUIMode.Silent) And gBolClientCheck = True Then
				MsgBox("The customer ID is not valid. Please verify it and try again.", MsgBoxStyle.Critical, Me.Text)
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The customer ID is not valid. Please verify it and try again."))
			ElseIf MsgBox("Do you really want to run the selected task?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Task Run") = MsgBoxResult.Yes Then
				Call fnBolDeshabilitoGUIGrid()
				Call fnBolDeshabilitoGUIDetalleTarea()
				Call fnBolDeshabilitoGUIServicio()
				btnAgregar.Enabled = False
				btnLog.Enabled = False
				btnImportar.Enabled = False
				tmpTypTarea.Seleccion = dgvTareas.Item("Seleccion", dgvTareas.CurrentRow.Index).Value
				' A trailing backslash is appended to both folder paths before they are used for
				' the delete and the copy below.
				tmpTypTarea.DirectorioOrigen = dgvTareas.Item("Origen", dgvTareas.CurrentRow.Index).Value & "\"
				tmpTypTarea.DirectorioDestino = dgvTareas.Item("Destino", dgvTareas.CurrentRow.Index).Value & "\"
				tmpTypTarea.ProgramacionIntervalo = dgvTareas.Item("ProgramacionIntervalo", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.ProgramacionIntervaloHoras = dgvTareas.Item("ProgramacionIntervaloHoras", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.ProgramacionFechaHora = dgvTareas.Item("ProgramacionFechaHora", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.ProgramacionDia = dgvTareas.Item("ProgramacionDia", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.ProgramacionHora = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(dgvTareas.Item("ProgramacionHora", dgvTareas.CurrentRow.Index).Value, enumFechaFormateada.SoloHora))
				tmpTypTarea.ForzarCopia = dgvTareas.Item("ForzarCopia", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.ForzarSincronizacion = dgvTareas.Item("ForzarSincronizacion", dgvTareas.CurrentRow.Index).Value
				tmpTypTarea.Activo = dgvTareas.Item("Activo", dgvTareas.CurrentRow.Index).Value
				Call fnBolEscribeEncabezadoTareaEnLog(tmpTypTarea, enumTipoEjecucion.Individual, enumModoEjecucion.Manual)
				' Force sync deletes the destination with all its contents and recreates it empty
				' before copying. If the destination does not exist, nothing is deleted or created
				' here.
				If tmpTypTarea.ForzarSincronizacion = True Then
					If IO.Directory.Exists(tmpTypTarea.DirectorioDestino) Then
						IO.Directory.Delete(tmpTypTarea.DirectorioDestino, True)
						IO.Directory.CreateDirectory(tmpTypTarea.DirectorioDestino)
					End If
				End If
				' The bar's maximum is the count fnIntGetDirectoryCount returns for the source
				' folder. fnBolCopiaArchivos returns the count that the finish line reports as
				' files processed.
				pBarProgressBar.Minimum = 0
				pBarProgressBar.Maximum = fnIntGetDirectoryCount(tmpTypTarea.DirectorioOrigen)
				pBarProgressBar.Value = 0
				intCopiasExitosas = fnBolCopiaArchivos(tmpTypTarea)
				Call fnBolHabilitoGUIGrid()
				Call fnBolHabilitoGUIDetalleTarea()
				Call fnBolHabilitoGUIServicio()
				btnAgregar.Enabled = True
				btnLog.Enabled = True
				btnImportar.Enabled = True
			End If
			
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Task Run")
			Call fnBolHabilitoGUIGrid()
			Call fnBolHabilitoGUIDetalleTarea()
			Call fnBolHabilitoGUIServicio()
			btnAgregar.Enabled = True
			btnLog.Enabled = True
			btnImportar.Enabled = True
		End Try
		
		dateFin = Now()
		
		timeDuracion = dateFin - dateInicio
		
		Call fnBolEscribeFinProceso(enumTipoEjecucion.Individual, enumModoEjecucion.Manual, timeDuracion, intCopiasExitosas)
		
		Call fnBolCierraLog()
		
	End Sub
	
	''' <summary>
	''' Locks the task list and its edit buttons but leaves Add and Import enabled. Callers that
	''' must block those as well disable them afterwards.
	''' </summary>
	Public Function fnBolDeshabilitoGUIGrid() As Boolean
		tabTareas.Enabled = False
		btnAgregar.Enabled = True
		btnEliminar.Enabled = False
		btnLimpiar.Enabled = False
		btnImportar.Enabled = True
		btnExportar.Enabled = False
		Return True
	End Function
	
	''' <summary>
	''' Reverse of fnBolDeshabilitoGUIGrid, enabling every grid button.
	''' </summary>
	Public Function fnBolHabilitoGUIGrid() As Boolean
		tabTareas.Enabled = True
		btnAgregar.Enabled = True
		btnEliminar.Enabled = True
		btnLimpiar.Enabled = True
		btnExportar.Enabled = True
		btnImportar.Enabled = True
		Return True
	End Function
	
	''' <summary>
	''' The detail tab and Save are locked and unlocked together by this pair of functions.
	''' </summary>
	Public Function fnBolDeshabilitoGUIDetalleTarea() As Boolean
		tabDatosTarea.Enabled = False
		btnGrabar.Enabled = False
		Return True
	End Function
	
	Public Function fnBolHabilitoGUIDetalleTarea() As Boolean
		tabDatosTarea.Enabled = True
		btnGrabar.Enabled = True
		Return True
	End Function
	
	''' <summary>
	''' Locks the service area and also stops the timer, so every caller that uses it halts
	''' automatic runs.
	''' </summary>
	Public Function fnBolDeshabilitoGUIServicio() As Boolean
		tabEstatus.Enabled = False
		btnIniciarServicio.Enabled = False
		btnDetenerServicio.Enabled = False
		tmrIntellisyncGUI.Enabled = False
		Return True
	End Function
	
	''' <summary>
	''' Unlocks the service area in the stopped state. It does not start the timer.
	''' </summary>
	Public Function fnBolHabilitoGUIServicio() As Boolean
		tabEstatus.Enabled = True
		spinIntervaloSercicio.Enabled = True
		btnIniciarServicio.Enabled = True
		btnDetenerServicio.Enabled = False
		Return True
	End Function
	
	''' <summary>
	''' Runs every row whose Seleccion and Activo are both checked, one after another. It uses the
	''' same refusal order, confirmation, force-sync handling and UI locking as btnEjecutarTarea. An
	''' exception in any row ends the loop, so later rows are not run in that click.
	''' </summary>
	Private Sub btnEjecutarTodas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEjecutarTodas.Click
		
		Dim dateInicio As Date = Now()
		Dim dateFin As Date = Now()
		Dim timeDuracion As TimeSpan = Now.TimeOfDay
		
		Dim typAnalizaInformacionRegistro As clsLicencia.typAnalizaInformacionRegistroResultado = New clsLicencia.typAnalizaInformacionRegistroResultado
		
		Dim tmpTypTarea As typTarea = New typTarea
		Dim intCopiasExitosas As Integer = 0
		
		Call fnBolAbreLog()
		
		Call fnBolEscribeInicioProceso(enumTipoEjecucion.Multiple, enumModoEjecucion.Manual)
		
		Try
			
			typAnalizaInformacionRegistro = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)
			
			If gTypDatoRegistro.RegistroValido = False And dgvTareas.RowCount > 1 Then
				MsgBox("The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example.", MsgBoxStyle.Critical, Me.Text)
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The public version can only have one task ata a time. Please, remove the exciding task from the table to continua or register your copy at http://www.vendor.example."))
			ElseIf Not fnBolValidoClienteID(gStrClientURL, enumDisplayGUIMode.Silent) And gBolClientCheck = True Then
				MsgBox("The customer ID is not valid. Please verify it and try again.", MsgBoxStyle.Critical, Me.Text)
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": " & String.Format("*** Error: The customer ID is not valid. Please verify it and try again."))
			Else
				If MsgBox("Do you wanto to run all the selected tasks?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, "Run All Tasks") = MsgBoxResult.Yes Then
					Call fnBolDeshabilitoGUIGrid()
					Call fnBolDeshabilitoGUIDetalleTarea()
					Call fnBolDeshabilitoGUIServicio()
					btnAgregar.Enabled = False
					btnLog.Enabled = False
					btnImportar.Enabled = False

					' Only rows with both Seleccion and Activo checked are run. tmpTypTarea is reused
					' with every field reassigned per row.
					For Each Row As Object In Me.dgvTareas.Rows
						tmpTypTarea.Seleccion = Row.Cells("Seleccion").Value
						tmpTypTarea.DirectorioOrigen = Row.Cells("Origen").Value & "\"
						tmpTypTarea.DirectorioDestino = Row.Cells("Destino").Value & "\"
						tmpTypTarea.ProgramacionIntervalo = Row.Cells("ProgramacionIntervalo").Value
						tmpTypTarea.ProgramacionIntervaloHoras = Row.Cells("ProgramacionIntervaloHoras").Value
						tmpTypTarea.ProgramacionFechaHora = Row.Cells("ProgramacionFechaHora").Value
						tmpTypTarea.ProgramacionDia = Row.Cells("ProgramacionDia").Value
						tmpTypTarea.ProgramacionHora = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(Row.Cells("ProgramacionHora").Value, enumFechaFormateada.SoloHora))
						tmpTypTarea.ForzarCopia = Row.Cells("ForzarCopia").Value
						tmpTypTarea.ForzarSincronizacion = Row.Cells("ForzarSincronizacion").Value
						tmpTypTarea.Activo = Row.Cells("Activo").Value
						If tmpTypTarea.Seleccion = True And tmpTypTarea.Activo = True Then
							Call fnBolEscribeEncabezadoTareaEnLog(tmpTypTarea, enumTipoEjecucion.Multiple, enumModoEjecucion.Manual)
							If tmpTypTarea.ForzarSincronizacion = True Then
								If IO.Directory.Exists(tmpTypTarea.DirectorioDestino) Then
									IO.Directory.Delete(tmpTypTarea.DirectorioDestino, True)
									IO.Directory.CreateDirectory(tmpTypTarea.DirectorioDestino)
								End If
							End If
							pBarProgressBar.Minimum = 0
							pBarProgressBar.Maximum = fnIntGetDirectoryCount(tmpTypTarea.DirectorioOrigen)
							pBarProgressBar.Value = 0
							' Copied-file counts are summed over the rows run for the closing log
							' line.
							intCopiasExitosas = intCopiasExitosas + fnBolCopiaArchivos(tmpTypTarea)
						End If
					Next
					Call fnBolHabilitoGUIGrid()
					Call fnBolHabilitoGUIDetalleTarea()
					Call fnBolHabilitoGUIServicio()
					btnAgregar.Enabled = True
					btnLog.Enabled = True
					btnImportar.Enabled = True
				End If
			End If

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "Run All Tasks")
			Call fnBolHabilitoGUIGrid()
			Call fnBolHabilitoGUIDetalleTarea()
			Call fnBolHabilitoGUIServicio()
			btnAgregar.Enabled = True
			btnLog.Enabled = True
			btnImportar.Enabled = True
		End Try
		
		dateFin = Now()
		
		timeDuracion = dateFin - dateInicio
		
		Call fnBolEscribeFinProceso(enumTipoEjecucion.Multiple, enumModoEjecucion.Manual, timeDuracion, intCopiasExitosas)
		
		Call fnBolCierraLog()
		
	End Sub
	
	''' <summary>
	''' Reads the saved last run time. A setting that was never saved holds the default Date value.
	''' In that case gDateUltimaEjecucion is replaced with a fixed early date, so the automatic
	''' service still gets a past reference, and the label shows Nunca.
	''' </summary>
	Private Function fnBolDespliegaUltimaEjecucion() As Boolean
		gDateUltimaEjecucion = My.Settings.LastRun
		If gDateUltimaEjecucion.ToString("MM/dd/yyyy") = "01/01/0001" Then
			gDateUltimaEjecucion = "1/1/1980 01:00"
			lblUltimaEjecucion.Text = "Nunca"
		Else
			lblUltimaEjecucion.Text = gDateUltimaEjecucion.ToString("MM/dd/yyyy h:mm tt")
		End If
		Return True
	End Function
	
	''' <summary>
	''' Minimizing hides the window and shows the tray icon with a balloon tip. The timer keeps
	''' running while the window is hidden.
	''' </summary>
	Private Sub frmMenuPrincipal_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
		If Me.WindowState = FormWindowState.Minimized Then
			nicIntellisync.Visible = True
			Me.Hide()
			nicIntellisync.BalloonTipText = "Intellisync is Still Running..."
			nicIntellisync.ShowBalloonTip(1000)
		End If
	End Sub
	
	''' <summary>
	''' Double-clicking the tray icon restores the window and hides the icon again.
	''' </summary>
	Private Sub nicIntellisync_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles nicIntellisync.DoubleClick
		Me.Show()
		Me.WindowState = FormWindowState.Normal
		nicIntellisync.Visible = False
	End Sub
	
	''' <summary>
	''' Opens today's log with its associated program. The name is the application folder plus a
	''' fixed prefix and the date in yyyyMMdd form, so only the current day's log can be opened
	''' here.
	''' </summary>
	Private Sub btnLog_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLog.Click
		Dim nombreArchivoLog As String = ""
		
		nombreArchivoLog = String.Format(AppDomain.CurrentDomain.BaseDirectory & "Bravavia_{0}.txt", Now.ToString("yyyyMMdd"))
		
		If IO.File.Exists(nombreArchivoLog) Then
			System.Diagnostics.Process.Start(nombreArchivoLog)
		Else
			MsgBox("There is not log file for today.", MsgBoxStyle.Critical, "Open Log File")
		End If
	End Sub
	
	''' <summary>
	''' Writes the opening line of a run: manual single, manual all, or automatic for any non-manual
	''' mode regardless of type. Flush pushes the line to the file at once, so the start is recorded
	''' even if the run then fails.
	''' </summary>
	Private Function fnBolEscribeInicioProceso(ByVal pEnumTipoEjecucion As enumTipoEjecucion, ByVal pEnumModoEjecucion As enumModoEjecucion) As Boolean
		If pEnumModoEjecucion = enumModoEjecucion.Manual Then
			If pEnumTipoEjecucion = enumTipoEjecucion.Individual Then
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Manual Process for One Task Stared.")
			ElseIf pEnumTipoEjecucion = enumTipoEjecucion.Multiple Then
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Manual Process for All Tasks Started.")
			End If
		Else
			gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Automatic Copy Service Started.")
		End If
		gFileLog.Flush()
		Return True
	End Function
	
	''' <summary>
	''' Writes the closing line with elapsed time split into whole hours, remaining minutes and
	''' remaining seconds, plus the file count. Example: 3725 seconds gives TotalHours 1.03, so 1;
	''' TotalMinutes 62.08 minus 60, so 2; TotalSeconds 3725 minus 62 * 60, so 5. That prints "1
	''' Hours, 2 Minutes, 5 Seconds". With comma grouping, 1234 files print as "1,234".
	''' </summary>
	Private Function fnBolEscribeFinProceso(ByVal pEnumTipoEjecucion As enumTipoEjecucion, ByVal pEnumModoEjecucion As enumModoEjecucion, ByVal pTimeDuracionProceso As TimeSpan, ByVal pIntArchivosProcesados As Integer) As Boolean
		If pEnumModoEjecucion = enumModoEjecucion.Manual Then
			If pEnumTipoEjecucion = enumTipoEjecucion.Individual Then
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Manual Process for One Task Finished. Process Time: " & Int(pTimeDuracionProceso.TotalHours) & " Hours, " & Int(pTimeDuracionProceso.TotalMinutes - Int(pTimeDuracionProceso.TotalHours) * 60) & " Minutes, " & Int(pTimeDuracionProceso.TotalSeconds - Int(pTimeDuracionProceso.TotalMinutes) * 60) & " Seconds - Files Processed: " & pIntArchivosProcesados.ToString("#,##0"))
			ElseIf pEnumTipoEjecucion = enumTipoEjecucion.Multiple Then
				gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Manual Process for All Tasks Finished. Process Time: " & Int(pTimeDuracionProceso.TotalHours) & " Hours, " & Int(pTimeDuracionProceso.TotalMinutes - Int(pTimeDuracionProceso.TotalHours) * 60) & " Minutes, " & Int(pTimeDuracionProceso.TotalSeconds - Int(pTimeDuracionProceso.TotalMinutes) * 60) & " Seconds - Files Processed: " & pIntArchivosProcesados.ToString("#,##0"))
			End If
		Else
			gFileLog.WriteLine("[Intellisync] " & Now().ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Automatic Copy Process Finished. Process Time: " & Int(pTimeDuracionProceso.TotalHours) & " Hours, " & Int(pTimeDuracionProceso.TotalMinutes - Int(pTimeDuracionProceso.TotalHours) * 60) & " Minutes, " & Int(pTimeDuracionProceso.TotalSeconds - Int(pTimeDuracionProceso.TotalMinutes) * 60) & " Seconds - Files Processed: " & pIntArchivosProcesados.ToString("#,##0"))
		End If
		gFileLog.Flush()
		Return True
	End Function
	
	''' <summary>
	''' Each menu item opens its dialog modally, so the main window waits until it is closed.
	''' </summary>
	Private Sub mnuLicencia_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuLicencia.Click
		frmInformacionRegistro.ShowDialog()
	End Sub
	
	Private Sub mnuAboutBox_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAboutBox.Click
		frmAboutBox.ShowDialog(enumFormShow.Modal, 1)
	End Sub
	
	Private Sub mnuInformacionCliente_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInformacionCliente.Click
		frmInformacionCliente.ShowDialog()
	End Sub
	
#End Region
	
End Class
