' Lista de tareas y ejecuciones manuales (agregar, editar, eliminar, limpiar, seleccionar
' todo, ejecutar una y todas), por los botones de la ventana principal.
Public Class pruebasTareas
    Inherits clsPruebaConVentana

    ''' <summary>
    ''' xUnit builds a new instance of the class for each test, so every test gets its own main form
    ''' and starts with an empty task list.
    ''' </summary>
    Private ReadOnly mFrm As frmMenuPrincipal = fnFrmAbrePrincipal()

    ''' <summary>
    ''' The Yes answer goes to the confirmation prompt that precedes a manual run. The returned list
    ''' includes that prompt, which is why the run tests expect it as the single message.
    ''' </summary>
    Private Function fnLstEjecutaTarea() As List(Of String)
        Return fnLstContestar(Sub() mFrm.btnEjecutarTarea.PerformClick(), MsgBoxResult.Yes)
    End Function

    <Fact>
    Public Sub Agregar_ConDialogoDeCarpetasYProgramacion()
        Dim lStrOrigen = fnStrCarpetaTemporal(), lStrDestino = fnStrCarpetaTemporal()

        ' The two folder answers are given in the order the origin and destination folder dialogs
        ' open inside the action.
        Dim lLstMensajes = fnLstContestar(Sub()
                                              mFrm.btnAgregar.PerformClick()
                                              mFrm.btnDirectorioOrigen.PerformClick()
                                              mFrm.btnDirectorioDestino.PerformClick()
                                              mFrm.spinProgramacionIntervaloHoras.Value = 6
                                              mFrm.chkForzarCopia.Checked = True
                                              mFrm.btnGrabar.PerformClick()
                                          End Sub, fnFuncEligeCarpeta(lStrOrigen), fnFuncEligeCarpeta(lStrDestino))

        ' No message box at all means the save went through without any warning.
        Assert.Empty(lLstMensajes)
        Assert.Equal(1, mFrm.dgvTareas.RowCount)
        Dim lRenglon = mFrm.dgvTareas.Rows(0)
        Assert.Equal(lStrOrigen, lRenglon.Cells("Origen").Value)
        Assert.Equal(lStrDestino, lRenglon.Cells("Destino").Value)
        ' The test never picks a scheduling option explicitly, yet the saved row has interval
        ' scheduling with the 6 hours set above.
        Assert.Equal(True, lRenglon.Cells("ProgramacionIntervalo").Value)
        Assert.Equal(6, lRenglon.Cells("ProgramacionIntervaloHoras").Value)
        Assert.Equal(True, lRenglon.Cells("ForzarCopia").Value)
        ' The first task added to an empty list gets ID 1.
        Assert.Equal(1, lRenglon.Cells("TareaID").Value)
    End Sub

    <Fact>
    Public Sub Agregar_CarpetaVaciaSeRechaza_YLaVersionPublicaSoloAceptaUnaTarea()
        ' Single() throws on zero or several messages, so this also proves an empty origin raises
        ' exactly one warning.
        Dim lLstMensajes = fnLstAgregaTarea("", "/tmp")
        Assert.Contains("must not be empty", lLstMensajes.Single())
        Assert.Equal(0, mFrm.dgvTareas.RowCount)

        fnLstAgregaTarea("/tmp", "/tmp")
        ' With one task already present, Add is refused and the row count stays at 1.
        lLstMensajes = fnLstContestar(Sub() mFrm.btnAgregar.PerformClick())
        Assert.Contains("supports only one task", lLstMensajes.Single())
        Assert.Equal(1, mFrm.dgvTareas.RowCount)
    End Sub

    <Fact>
    Public Sub Editar_ElPanelMuestraElRenglonYGrabarLoActualiza()
        ' The callback sets date-and-time scheduling on the form before saving, so these values
        ' can later be seen reloaded from row 0.
        fnLstAgregaTarea("/tmp/origen", "/tmp/destino", Sub(f)
                                                            f.rbnProgramacionFechaHora.Checked = True
                                                            f.cbProgramacionDia.SelectedItem = "Monday"
                                                            f.dtpProgramacionHora.Value = Today.AddHours(14).AddMinutes(5)
                                                            f.chkForzarSincronizacion.Checked = True
                                                        End Sub)
        ' Un segundo renglón, como lo deja una importación, para cambiar de selección.
        AgregaRenglonComoImportacion(fnTypTareaDeIntervalo("/tmp/o2", "/tmp/d2", 3))
        ' Moving the current cell to row 1 changes the selection, which refills the edit panel
        ' from that row.
        mFrm.dgvTareas.CurrentCell = mFrm.dgvTareas.Item("Origen", 1)
        Assert.Equal("/tmp/o2", mFrm.txtDirectorioOrigen.Text)
        ' The D suffix makes the expected value Decimal, so Assert.Equal compares the same type as
        ' the spinner's value.
        Assert.Equal(3D, mFrm.spinProgramacionIntervaloHoras.Value)

        ' Switching back to row 0 proves the panel reloads that row instead of keeping row 1's
        ' values.
        mFrm.dgvTareas.CurrentCell = mFrm.dgvTareas.Item("Origen", 0)

        Assert.Equal("/tmp/origen", mFrm.txtDirectorioOrigen.Text)
        Assert.True(mFrm.rbnProgramacionFechaHora.Checked)
        Assert.Equal("Monday", mFrm.cbProgramacionDia.SelectedItem)
        ' Comparing as H:mm text ignores the date and seconds. Today plus 14 hours and 5 minutes
        ' gives 14:05.
        Assert.Equal("14:05", mFrm.dtpProgramacionHora.Value.ToString("H:mm"))
        Assert.True(mFrm.chkForzarSincronizacion.Checked)

        mFrm.txtDirectorioDestino.Text = "/tmp/otro"
        ' Save while row 0 is current updates that row rather than adding one, so the count stays
        ' 2 and row 1 keeps /tmp/d2.
        fnLstContestar(Sub() mFrm.btnGrabar.PerformClick())

        Assert.Equal(2, mFrm.dgvTareas.RowCount)
        Assert.Equal("/tmp/otro", mFrm.dgvTareas.Item("Destino", 0).Value)
        Assert.Equal("Monday", mFrm.dgvTareas.Item("ProgramacionDia", 0).Value)
        Assert.Equal("14:05", mFrm.dgvTareas.Item("ProgramacionHora", 0).Value)
        Assert.Equal("/tmp/d2", mFrm.dgvTareas.Item("Destino", 1).Value)
    End Sub

    <Fact>
    Public Sub EliminarYLimpiar_VacianLaLista()
        fnLstAgregaTarea("/tmp/a", "/tmp/b")
        ' Delete removes the current row, and once the list is empty the Delete button is
        ' disabled.
        mFrm.btnEliminar.PerformClick()
        Assert.Equal(0, mFrm.dgvTareas.RowCount)
        Assert.False(mFrm.btnEliminar.Enabled)

        fnLstAgregaTarea("/tmp/a", "/tmp/b")
        AgregaRenglonComoImportacion(fnTypTareaDeIntervalo("/tmp/c", "/tmp/d", 1))
        ' Clear drops both rows in one click.
        mFrm.btnLimpiar.PerformClick()
        Assert.Equal(0, mFrm.dgvTareas.RowCount)
    End Sub

    <Fact>
    Public Sub SeleccionarTodo_MarcaCadaTarea()
        fnLstAgregaTarea("/tmp/a", "/tmp/b")
        AgregaRenglonComoImportacion(fnTypTareaDeIntervalo("/tmp/c", "/tmp/d", 1))
        ' Newly added rows start unticked in the selection column.
        Assert.Equal(False, mFrm.dgvTareas.Item("Seleccion", 0).Value)

        mFrm.btnSeleccionarTodo.PerformClick()

        Assert.All(mFrm.dgvTareas.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.Equal(True, r.Cells("Seleccion").Value))
    End Sub

    <Fact>
    Public Sub EjecutarTarea_CopiaArchivosYSubcarpetasConSuLog()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        ' Both strings come back filled by reference. The later asserts rely on the origin holding
        ' a.txt with "A" and sub/b.txt with "B".
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        ' The log length is taken before the run so fnStrLogDesde returns only what this run
        ' appended.
        Dim lLngLog = fnLngLargoLog()

        Dim lLstMensajes = fnLstEjecutaTarea()

        Assert.Contains("run the selected task", lLstMensajes.Single())
        Assert.Equal("A", File.ReadAllText(Path.Combine(lStrDestino, "a.txt")))
        Assert.Equal("B", File.ReadAllText(Path.Combine(lStrDestino, "sub", "b.txt")))
        ' A progress bar at its Maximum shows the run reached its end.
        Assert.Equal(mFrm.pBarProgressBar.Maximum, mFrm.pBarProgressBar.Value)
        Dim lStrLog = fnStrLogDesde(lLngLog)
        ' The logged paths use backslashes, as the expected text joins them with "\".
        Assert.Contains("Copying: " & lStrOrigen & "\a.txt ==> " & lStrDestino & "\a.txt", lStrLog)
        Assert.Contains("Copying: " & lStrOrigen & "\sub\b.txt ==> " & lStrDestino & "\sub\b.txt", lStrLog)
        ' The count here is 4. In the locked-file test it drops to 3, the difference being the
        ' failed a.txt.
        Assert.Contains("Files Processed: 4", lStrLog)
    End Sub

    <Fact>
    Public Sub EjecutarTarea_SoloCopiaLoNuevo_ForzarCopiaCopiaTodo_SincronizacionVaciaElDestino()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        Dim lStrDestinoA = Path.Combine(lStrDestino, "a.txt")
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        ' The first run puts "A" and "B" in the destination.
        fnLstEjecutaTarea()
        ' El destino queda más reciente que el origen: una copia normal no lo toca.
        File.WriteAllText(lStrDestinoA, "cambiado")
        ' Moving the write time an hour ahead makes the destination newer than the origin.
        File.SetLastWriteTime(lStrDestinoA, Now.AddHours(1))
        ' extra.txt has no counterpart in the origin, so it shows which mode removes
        ' destination-only files.
        File.WriteAllText(Path.Combine(lStrDestino, "extra.txt"), "X")

        fnLstEjecutaTarea()
        Assert.Equal("cambiado", File.ReadAllText(lStrDestinoA))

        ' The force option is saved into the task through Save before the next run uses it.
        mFrm.chkForzarCopia.Checked = True
        fnLstContestar(Sub() mFrm.btnGrabar.PerformClick())
        fnLstEjecutaTarea()
        Assert.Equal("A", File.ReadAllText(lStrDestinoA))
        ' A forced copy overwrites newer files but leaves destination-only files in place.
        Assert.True(File.Exists(Path.Combine(lStrDestino, "extra.txt")))

        mFrm.chkForzarSincronizacion.Checked = True
        fnLstContestar(Sub() mFrm.btnGrabar.PerformClick())
        fnLstEjecutaTarea()
        ' Synchronization deletes files missing from the origin while still copying those present
        ' there.
        Assert.False(File.Exists(Path.Combine(lStrDestino, "extra.txt")))
        Assert.Equal("B", File.ReadAllText(Path.Combine(lStrDestino, "sub", "b.txt")))
    End Sub

    <Fact>
    Public Sub EjecutarTarea_UnArchivoBloqueadoNoDetieneLosDemas()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        Dim lLngLog = fnLngLargoLog()

        ' a.txt abierto sin compartir por otro programa (Mono lo respeta dentro del proceso).
        Using New FileStream(Path.Combine(lStrOrigen, "a.txt"), FileMode.Open, FileAccess.Read, FileShare.None)
            ' The run happens while the stream holds a.txt with FileShare.None, so reading it for
            ' the copy fails.
            fnLstEjecutaTarea()
        End Using

        ' The failed file is skipped, and the run goes on to copy sub/b.txt.
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))
        Assert.Equal("B", File.ReadAllText(Path.Combine(lStrDestino, "sub", "b.txt")))
        Dim lStrLog = fnStrLogDesde(lLngLog)
        Assert.Contains("*** Error Copying File: " & lStrOrigen & "\a.txt ==> " & lStrDestino & "\a.txt", lStrLog)
        Assert.Contains("Files Processed: 3", lStrLog)
    End Sub

    <Fact>
    Public Sub EjecutarTarea_DestinoInexistenteQuedaEnElLog_OrigenInexistenteSeMuestra()
        Dim lStrExiste = fnStrCarpetaTemporal()
        ' A missing destination is only reported in the log. The run still shows just the
        ' confirmation.
        fnLstAgregaTarea(lStrExiste, "/tmp/no_existe_destino_bravavia")
        Dim lLngLog = fnLngLargoLog()
        fnLstEjecutaTarea()
        Assert.Contains("*** Error the target directory does not exists", fnStrLogDesde(lLngLog))

        mFrm.txtDirectorioOrigen.Text = "/tmp/no_existe_origen_bravavia"
        mFrm.txtDirectorioDestino.Text = lStrExiste
        fnLstContestar(Sub() mFrm.btnGrabar.PerformClick())
        ' Un origen inexistente falla ya al contar sus archivos: la ejecución manual lo muestra.
        Dim lLstMensajes = fnLstEjecutaTarea()
        ' Last() is used because the confirmation comes first and the origin error follows it.
        Assert.Contains("no_existe_origen_bravavia", lLstMensajes.Last())
        ' Nothing reaches the existing destination when the origin is missing.
        Assert.Empty(Directory.GetFileSystemEntries(lStrExiste))
    End Sub

    <Fact>
    Public Sub Ejecutar_LaVersionPublicaRechazaMasDeUnaTarea()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        ' The second row is added as an import would add it, bypassing Add's one-task check.
        AgregaRenglonComoImportacion(fnTypTareaDeIntervalo(lStrOrigen, lStrDestino, 1))

        Dim lLstMensajes = fnLstContestar(Sub()
                                              mFrm.btnEjecutarTarea.PerformClick()
                                              mFrm.btnEjecutarTodas.PerformClick()
                                          End Sub)

        ' Each button gives exactly one refusal, with no confirmation prompt before it.
        Assert.Equal(2, lLstMensajes.Count)
        Assert.All(lLstMensajes, Sub(m) Assert.Contains("public version can only have one task", m))
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))
    End Sub

    <Fact>
    Public Sub EjecutarTodas_CopiaLaTareaSeleccionada()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)
        ' Run all only processes ticked rows, so the single task is ticked first.
        mFrm.btnSeleccionarTodo.PerformClick()

        Dim lLstMensajes = fnLstContestar(Sub() mFrm.btnEjecutarTodas.PerformClick(), MsgBoxResult.Yes)

        Assert.Contains("run all the selected tasks", lLstMensajes.Single())
        Assert.Equal("B", File.ReadAllText(Path.Combine(lStrDestino, "sub", "b.txt")))
        ' Add is enabled again after the run finishes.
        Assert.True(mFrm.btnAgregar.Enabled)
    End Sub

    <Fact>
    Public Sub EjecutarTodas_NoCopiaLaTareaSinSeleccionNiLaInactiva()
        Dim lStrOrigen As String = "", lStrDestino As String = ""
        CreaCarpetasDeCopia(lStrOrigen, lStrDestino)
        fnLstAgregaTarea(lStrOrigen, lStrDestino)

        ' With no row ticked, Run all copies nothing even after answering Yes.
        fnLstContestar(Sub() mFrm.btnEjecutarTodas.PerformClick(), MsgBoxResult.Yes)
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))

        ' An inactive task is skipped even when it is ticked.
        mFrm.chkActivo.Checked = False
        fnLstContestar(Sub() mFrm.btnGrabar.PerformClick())
        mFrm.btnSeleccionarTodo.PerformClick()
        fnLstContestar(Sub() mFrm.btnEjecutarTodas.PerformClick(), MsgBoxResult.Yes)
        Assert.False(File.Exists(Path.Combine(lStrDestino, "a.txt")))
    End Sub

End Class
