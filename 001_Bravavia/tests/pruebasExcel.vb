' Exportación e importación de la lista de tareas en archivos de Excel cifrados. En el
' programa sólo la versión con licencia llega aquí: las pruebas empiezan detrás de esa puerta.
Imports OfficeOpenXml

Public Class pruebasExcel
    Inherits clsPruebaConVentana

    ''' <summary>
    ''' Each test instance reopens the main window, with cleared settings and an empty task list.
    ''' </summary>
    Private ReadOnly mFrm As frmMenuPrincipal = fnFrmAbrePrincipal()
    ''' <summary>
    ''' A new temporary folder per test, so no test reads another's file.
    ''' </summary>
    Private ReadOnly mStrArchivo As String = Path.Combine(fnStrCarpetaTemporal(), "tareas.xlsx")

    ''' <summary>Importa como lo hace btnImportar: con la lista vacía y mBolCargandoGrid encendido.</summary>
    Private Function fnLstImporta(ByRef pBolResultado As Boolean) As List(Of String)
        Dim lBolResultado As Boolean
        Dim lLstMensajes As List(Of String) = Nothing
        ' The grid is emptied first, so the rows compared afterwards are only the imported ones.
        mFrm.dgvTareas.Rows.Clear()
        ' Visual Basic does not allow a ByRef parameter inside a lambda, so the result goes
        ' through a local and is copied out afterwards; the Ok answers any box the import shows.
        EnCargaDeGrid(Sub() lLstMensajes = fnLstContestar(Sub() lBolResultado = fnBolImportarConfiguracion(mFrm.dgvTareas, mStrArchivo), MsgBoxResult.Ok))
        pBolResultado = lBolResultado
        Return lLstMensajes
    End Function

    Private Function fnLstRenglones() As List(Of String)
        ' Each row becomes its cell values joined by "|", so whole rows compare as strings.
        Return mFrm.dgvTareas.Rows.Cast(Of DataGridViewRow).Select(Function(r) String.Join("|", r.Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))).ToList()
    End Function

    <Fact>
    Public Sub ExportarEImportar_DevuelveLasMismasTareas_YEscribeElResultadoEnElArchivo()
        fnLstAgregaTarea("/tmp/origen uno", "/tmp/destino uno", Sub(f)
                                                                    f.rbnProgramacionFechaHora.Checked = True
                                                                    f.cbProgramacionDia.SelectedItem = "Friday"
                                                                    f.dtpProgramacionHora.Value = Today.AddHours(9).AddMinutes(30)
                                                                    f.chkForzarSincronizacion.Checked = True
                                                                End Sub)
        ' The second task takes the import path with an interval schedule and inactive state,
        ' covering the fields the first task leaves at their defaults.
        Dim lTypTarea = fnTypTareaDeIntervalo("/tmp/origen dos", "/tmp/destino dos", 5)
        lTypTarea.Seleccion = True
        lTypTarea.ForzarCopia = True
        lTypTarea.Activo = False
        lTypTarea.ProgramacionHora = Today.AddHours(17)
        AgregaRenglonComoImportacion(lTypTarea)
        Dim lLstAntes = fnLstRenglones()

        Assert.True(fnBolExportarConfiguracion(mStrArchivo, mFrm.dgvTareas))
        Dim lBolImportado As Boolean
        Assert.Empty(fnLstImporta(lBolImportado))

        Assert.True(lBolImportado)
        Assert.Equal(lLstAntes, fnLstRenglones())
        ' This pins the exact exported form of the UI-added task, including the 9:30 Friday
        ' schedule.
        Assert.Equal("False|1|/tmp/origen uno|/tmp/destino uno|False|1|True|Friday|9:30|False|True|True", lLstAntes(0))
        ' gStrTip is the password; the same password must also open the file the import wrote to.
        Using lPaquete As New ExcelPackage(New FileInfo(mStrArchivo), gStrTip)
            Dim lHoja = lPaquete.Workbook.Worksheets.First()
            ' The import writes its result back into the file, in columns M and N headed in row 1.
            Assert.Equal("Import Result", lHoja.Cells("M1").Value)
            Assert.Equal("Ok", lHoja.Cells("M3").Value)
            Assert.Equal("Added: The record was added successfully.", lHoja.Cells("N3").Value)
            ' The exported customer-check flag is "False" because opening the window cleared that
            ' setting.
            Assert.Equal("False", lHoja.Cells(typExcelAtributo.ClientCheck).Value)
        End Using
    End Sub

    <Fact>
    Public Sub Exportar_ReemplazaElArchivoAnterior_YSoloAbreConLaContrasena()
        ' A file that is not an Excel package must be replaced, not read or appended to.
        File.WriteAllText(mStrArchivo, "un archivo anterior")
        fnLstAgregaTarea("/tmp/a", "/tmp/b")

        Assert.True(fnBolExportarConfiguracion(mStrArchivo, mFrm.dgvTareas))

        ' Un paquete cifrado es un documento compuesto de OLE, no un zip.
        Assert.Equal({&HD0, &HCF, &H11, &HE0}, File.ReadAllBytes(mStrArchivo).Take(4).Select(Function(b) CInt(b)).ToArray())
        ' Opening the file without the password must fail.
        Assert.ThrowsAny(Of Exception)(Sub() Call New ExcelPackage(New FileInfo(mStrArchivo)).Workbook.Worksheets.Count.ToString())
        Using lPaquete As New ExcelPackage(New FileInfo(mStrArchivo), gStrTip)
            Assert.Equal("/tmp/a", lPaquete.Workbook.Worksheets.First().Cells("C2").Value)
        End Using
    End Sub

    <Fact>
    Public Sub Importar_EncabezadoAjenoSeRechazaSinAgregarTareas()
        Using lPaquete As New ExcelPackage()
            lPaquete.Workbook.Worksheets.Add("Otra").Cells("A1").Value = "Otra cosa"
            lPaquete.Workbook.Worksheets.First().Cells("B2").Value = "1"
            ' The right password is set, so a rejection comes from the foreign header and not from
            ' decryption.
            lPaquete.Encryption.Password = gStrTip
            lPaquete.SaveAs(New FileInfo(mStrArchivo))
        End Using
        Dim lBolImportado As Boolean

        Dim lLstMensajes = fnLstImporta(lBolImportado)

        Assert.Contains("Invalid configuration file format", lLstMensajes.Single())
        Assert.False(lBolImportado)
        ' A rejected file leaves the grid empty.
        Assert.Equal(0, mFrm.dgvTareas.RowCount)
    End Sub

End Class
