Imports System.IO
Imports OfficeOpenXml


''' <summary>
''' Module holding the program's shared state and helpers. It exports and imports the task grid as
''' an encrypted workbook, copies directory trees, writes the copy log, decides when scheduled tasks
''' are due, checks for updates, loads the licence and drives the progress window. Many routines
''' share the globals declared below and the default form instances they update.
''' </summary>
Module modBravavia
#Region "Variables Globales del Programa"
    'Definición de Objetos
    Public gFileLog As StreamWriter
    ''' <summary>
    ''' Password constant passed when saving an exported workbook and again when opening one for
    ''' import. Both sides must use the same value, otherwise the import fails inside its Catch.
    ''' </summary>
    Public Const gStrTip As String = "EXCEL_FILE_PASSWORD_PLACEHOLDER"
    'Definición de Variables
    Public gStrLogFile As String = ""
    ''' <summary>
    ''' Only read when writing a task header to the log; an empty value is reported there as "No
    ''' Configuration File Loaded".
    ''' </summary>
    Public gStrArchivoConfiguracion As String = ""
    ''' <summary>
    ''' Starts at the moment the module is first used.
    ''' </summary>
    Public gDateUltimaEjecucion As Date = Now()
    ''' <summary>
    ''' Written to cell AA3 of every exported workbook.
    ''' </summary>
    Public gStrClientURL As String = ""
    ''' <summary>
    ''' Written to cell AA4 of every exported workbook, as the text "True" or "False".
    ''' </summary>
    Public gBolClientCheck As Boolean = False

#End Region

#Region "Tipo de Dato Tarea"
    ''' <summary>
    ''' One copy task. Its fields follow the same order as the grid columns and as spreadsheet
    ''' columns A to L, which the import and export routines rely on.
    ''' </summary>
    Public Structure typTarea
        Public Seleccion As Boolean
        Public ID As Integer
        Public DirectorioOrigen As String
        Public DirectorioDestino As String
        ''' <summary>
        ''' When both scheduling flags are set, fnBolIniciaServicioAutomatico checks this one first
        ''' and ignores the day/time schedule.
        ''' </summary>
        Public ProgramacionIntervalo As Boolean
        Public ProgramacionIntervaloHoras As Integer
        Public ProgramacionFechaHora As Boolean
        ''' <summary>
        ''' Day label compared against English or Spanish weekday names; any other text, "Every Day"
        ''' included, makes the task eligible on every day.
        ''' </summary>
        Public ProgramacionDia As String
        ''' <summary>
        ''' Only the time of day matters: on import and in the automatic service the date part is
        ''' replaced with the current date.
        ''' </summary>
        Public ProgramacionHora As Date
        ''' <summary>
        ''' When True, files are copied even if the destination copy is as new as the source.
        ''' </summary>
        Public ForzarCopia As Boolean
        ''' <summary>
        ''' When True, the automatic service deletes and recreates the destination directory before
        ''' copying.
        ''' </summary>
        Public ForzarSincronizacion As Boolean
        Public Activo As Boolean
    End Structure

#End Region

#Region "Enumeraciones del Programa"
    ''' <summary>
    ''' Action selector for fnBolPantallaProceso: open the window, update its message, or close it.
    ''' </summary>
    Public Enum enumPantallaProgreso As Integer
        Abrir = 1
        Mensaje = 2
        Cerrar = 3
    End Enum

    Public Enum enumRuntimeAccion As Integer
        Alta = 1
        Cambio = 2
    End Enum

    ''' <summary>
    ''' Only used to choose the wording of the execution-type line in the log header.
    ''' </summary>
    Public Enum enumTipoEjecucion As Integer
        Individual = 1
        Multiple = 2
    End Enum


    ''' <summary>
    ''' Only used to choose the wording of the execution-mode line in the log header.
    ''' </summary>
    Public Enum enumModoEjecucion As Integer
        Manual = 1
        Automatico = 2
    End Enum

    ''' <summary>
    ''' Read only when the update check runs outside Normal mode; it decides whether a newer
    ''' installer is downloaded or only reported.
    ''' </summary>
    Public Enum enumApplicationUpdateMode As Integer
        DownloadUpdate = 1
        CheckUpdateOnly = 2
    End Enum

    ''' <summary>
    ''' Normal shows dialogs, message boxes and the progress window. The update check and the client
    ''' validation treat every other value as a run without dialogs.
    ''' </summary>
    Public Enum enumDisplayGUIMode As Integer
        Normal = 1
        ViewOnly = 2
        Silent = 3
    End Enum
#End Region

#Region "Estructura de Datos de los Runtime Parameters"

    ''' <summary>
    ''' Fixed application identifiers. DirectorioAplicacion is a shared field, so it is evaluated
    ''' once, when the structure is first used.
    ''' </summary>
    Public Structure typRuntimeParameters
        Public Const ApplicationName As String = "Bravavia"
        Public Const Arquitectura32bits As String = "Platform 32-bit"
        Public Const Arquitectura64bits As String = "Platform 64-bit"
        Public Shared DirectorioAplicacion As String = System.AppDomain.CurrentDomain.BaseDirectory
    End Structure

#End Region

#Region "Estructura de Datos para la Actualización de la Aplicación"

    ''' <summary>
    ''' Remote addresses and local file names for the update check. Local paths are built by joining
    ''' UpdateDirectory directly with a file name.
    ''' </summary>
    Public Structure typApplicationUpdate
        Public Const CheckConnectionWebsite As String = "http://www.google.com/"
        Public Const Version As String = "version.txt"
        Public Const ReleaseNotes As String = "releasenotes.txt"
        Public Const Installator32 As String = "Bravavia Setup 32-bit.msi"
        Public Const Installator64 As String = "Bravavia Setup 64-bit.msi"
        Public Const UpdateLocation32 As String = "http://www.software-updates.example/portal/updates/Bravavia Setup 32-bit.msi"
        Public Const UpdateLocation64 As String = "http://www.software-updates.example/portal/updates/Bravavia Setup 64-bit.msi"
        Public Const UpdateVersion As String = "http://www.software-updates.example/portal/updates/version.txt"
        Public Const UpdateReleaseNotes As String = "http://www.software-updates.example/portal/updates/releasenotes.txt"
        ''' <summary>
        ''' Passed as the first argument of every frmDownloadFile.ShowDialog call made by the update
        ''' check.
        ''' </summary>
        Public Const UpdateFileBuffer As Integer = 50000000
        ''' <summary>
        ''' Ends with a backslash, so file names such as version.txt can be appended without adding
        ''' a separator.
        ''' </summary>
        Public Shared UpdateDirectory As String = System.AppDomain.CurrentDomain.BaseDirectory & "Update\"
    End Structure

#End Region

#Region "Estructura para Mensajes de estatus del GUI"

    ''' <summary>
    ''' Status captions for the synchronization service.
    ''' </summary>
    Public Structure typMensajeEstatus
        Public Const Running As String = "Syncronization Service Active"
        Public Const Stopped As String = "Syncronization Service Inactive"
    End Structure


#End Region

#Region "Estructura de Dias Válidos"
    ''' <summary>
    ''' English day labels. The non-"Every Day" labels match what fnStrDiaSemana returns and what
    ''' the scheduler compares. "Every Day" matches no weekday branch, so it falls to the branch
    ''' that runs on any day.
    ''' </summary>
    Public Structure typDiasSemana
        Public Const Everyday As String = "Every Day"
        Public Const Monday As String = "Monday"
        Public Const Tuesday As String = "Tuesday"
        Public Const Wednesday As String = "Wednesday"
        Public Const Thursday As String = "Thursday"
        Public Const Friday As String = "Friday"
        Public Const Saturday As String = "Saturday"
        Public Const Sunday As String = "Sunday"
    End Structure

#End Region

#Region "Estructura de Encabezados en Archivos de Excel"

    ''' <summary>
    ''' Cells in column AA that hold the licence key, the registration data, the client URL and the
    ''' client flag. Column AA is far to the right of the task columns A to N, so the grid data
    ''' loaded from A1 does not overwrite these cells.
    ''' </summary>
    Public Structure typExcelAtributo
        Public Const Key As String = "AA1"
        Public Const Registro As String = "AA2"
        Public Const ClientURL As String = "AA3"
        Public Const ClientCheck As String = "AA4"
    End Structure

#End Region

#Region "Estructura para Formatos de Fecha"
    ''' <summary>
    ''' Layouts produced by fnStrFechaReformateada: full timestamp, date only, or time only.
    ''' </summary>
    Public Enum enumFechaFormateada As Integer
        Completa = 1
        SoloFecha = 2
        SoloHora = 3
    End Enum

#End Region

#Region "Estructura de Metodos para mostrar Formas Mdeless / Modal"
    ''' <summary>
    ''' Passed to the form ShowDialog overloads to choose modal or modeless display.
    ''' </summary>
    Public Enum enumFormShow As Integer
        Modal = 1
        Modeless = 2
    End Enum

#End Region

#Region "Subrutinas y Funciones para Exportar e Importar Datos de Tareas en Excel"
    ''' <summary>
    ''' Builds one worksheet from the grid through fnDtConvertDataGridViewToDataTable, stamps the
    ''' licence and client values into column AA, encrypts the package with AES-256 and saves it.
    ''' Returns False, after showing the exception message, if any step throws.
    ''' </summary>
    Public Function fnBolExportarConfiguracion(ByVal pStrArchivoExcelExportar As String, ByVal pDgvGrid As DataGridView) As Boolean
        Dim lBolTareaExitosa As Boolean = True
        ' The package is built in memory and disposed after the Try block, on both the success and
        ' the failure path.
        Dim lOpenXmlExcelFile As New OfficeOpenXml.ExcelPackage() ' Objeto de libreria 
        Dim lDirInfoExcelFile = New IO.FileInfo(pStrArchivoExcelExportar)
        Try
            ' Removes any previous file at the target path so the saved workbook replaces it
            ' completely.
            If IO.File.Exists(pStrArchivoExcelExportar) Then
                IO.File.Delete(pStrArchivoExcelExportar)
            End If
            Dim lHojaExcelExportacion = lOpenXmlExcelFile.Workbook.Worksheets.Add("Bravavia Configuration Data")
            ' With the header flag set, row 1 receives the grid column names, such as Seleccion,
            ' TareaID and Origen. fnBolImportarConfiguracion checks those exact names in A1 to L1,
            ' so renaming a grid column breaks re-import.
            lHojaExcelExportacion.Cells("A1").LoadFromDataTable(fnDtConvertDataGridViewToDataTable(pDgvGrid, "Tabla"), True)
            ' The licence key and registration data come from the shared registration structure at
            ' the moment of export.
            lHojaExcelExportacion.Cells(typExcelAtributo.Key).Value = gTypDatoRegistro.Llave
            lHojaExcelExportacion.Cells(typExcelAtributo.Registro).Value = gTypDatoRegistro.Registro
            lHojaExcelExportacion.Cells(typExcelAtributo.ClientURL).Value = gStrClientURL
            ' Stored as text so it can later be compared as the string "True".
            lHojaExcelExportacion.Cells(typExcelAtributo.ClientCheck).Value = If(gBolClientCheck = True, "True", "False")
            ' The encryption settings must be in place before SaveAs, because they decide how the
            ' file is written. Import opens the package with the same gStrTip.
            lOpenXmlExcelFile.Encryption.Algorithm = EncryptionAlgorithm.AES256 ' Algoritmo de Encriptación por default
            lOpenXmlExcelFile.Encryption.Password = gStrTip ' Password de Encryptación
            lOpenXmlExcelFile.Encryption.IsEncrypted = True
            lOpenXmlExcelFile.SaveAs(lDirInfoExcelFile)
        Catch ex As Exception
            ' Failure is signalled only through the return value and the message box; a partly
            ' written file may remain on disk.
            lBolTareaExitosa = False
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Export Configuration File")
        End Try
        lOpenXmlExcelFile.Dispose() ' Libera el Objeto de libreria
        Return lBolTareaExitosa
    End Function

    ''' <summary>
    ''' Copies a DataGridView into a new DataTable. Columns are named after each grid column's Name,
    ''' not its header text, and every cell becomes a string through IfNullObj. Returns Nothing if
    ''' the copy fails.
    ''' </summary>
    Public Function fnDtConvertDataGridViewToDataTable(ByVal pDgvGrid As DataGridView, ByVal pDtNombreDataTable As String) As DataTable
        Dim lDtDataTable As New DataTable(pDtNombreDataTable)
        ' Result holder. It receives the built table only after every row has been copied, so a
        ' partly filled table is never returned.
        Dim lDtTable As New DataTable
        Dim lDtRow As DataRow
        Dim lObjDataGridViewColumn As DataGridViewColumn
        Dim lObjDataColumn As DataColumn
        Dim lObjDataGridViewRow As DataGridViewRow
        ' Index of the last column; a grid with 12 columns gives 11, so the inner loop covers
        ' indexes 0 to 11.
        Dim lIntCuentaColumnas As Integer = pDgvGrid.ColumnCount - 1

        Try
            ' Cleared so that an exception leaves Nothing as the result.
            lDtTable = Nothing
            'Obtiene los encabezados de columna del datagridview.
            For Each lObjDataGridViewColumn In pDgvGrid.Columns
                lObjDataColumn = New DataColumn()
                lObjDataColumn.ColumnName = lObjDataGridViewColumn.Name
                lDtDataTable.Columns.Add(lObjDataColumn)
            Next

            'Copia la información desde el datagridview al datatable.
            For Each lObjDataGridViewRow In pDgvGrid.Rows
                lDtRow = lDtDataTable.NewRow
                For i = 0 To lIntCuentaColumnas
                    ' Values are stored as text. For example, a checked cell becomes "True" and an
                    ' interval of 4 becomes "4", which is the form the import compares against.
                    lDtRow.Item(i) = IfNullObj(lObjDataGridViewRow.Cells(i).Value, "")
                Next
                lDtDataTable.Rows.Add(lDtRow)
            Next

            'Si todo se ejecuto exitosamente, copia la tabla de salida.
            lDtTable = lDtDataTable
        Catch ex As Exception
            ' Callers receive Nothing and must handle it; a message box has already been shown.
            lDtTable = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Grid to DataTable Conversion")
        End Try

        Return lDtTable
    End Function

    ''' <summary>
    ''' Turns Nothing or DBNull into the given default and any other object into its ToString text.
    ''' For example, True gives "True" and 5 gives "5".
    ''' </summary>
    Public Function IfNullObj(ByVal pObjObjeto As Object, ByVal pStrValorDefault As String) As String
        Dim lStrValorRetorno As String = ""

        Try
            ' OrElse stops evaluation after the first check, so nothing is called on a Nothing
            ' object.
            If pObjObjeto Is Nothing OrElse pObjObjeto Is DBNull.Value Then
                lStrValorRetorno = pStrValorDefault
            Else
                lStrValorRetorno = pObjObjeto.ToString
            End If
        Catch ex As Exception
            ' If ToString throws, the message is shown and an empty string is returned instead of
            ' the default.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Null Data Validation")
        End Try

        Return lStrValorRetorno
    End Function
#End Region

#Region "Funcion que Importa Datos de Tareas en Excel a Bravavia"

    ''' <summary>
    ''' Opens an encrypted workbook with gStrTip and checks that A1 to L1 hold the expected column
    ''' names. It then reads task rows from row 2 down, appending each one to the grid through
    ''' fnTypAgregoRegistro. A result and a message are written into columns M and N of each row,
    ''' and the file is saved back. Returns False on a header mismatch or on any exception.
    ''' </summary>
    Public Function fnBolImportarConfiguracion(ByVal pDgvGrid As DataGridView, ByVal pStrArchivoExcelImportar As String) As Boolean
        Dim lBolProcessSuccessfull As Boolean = True
        Dim lFileFileInfoExcel As FileInfo
        Dim lPackageExcel As ExcelPackage = Nothing
        Dim lIntRowIndex As Integer ' Contador de Renglones
        Dim lBolContinuaImportando As Boolean = True
        ' In Visual Basic, Nothing assigned to a Boolean or Integer gives False or 0; each of
        ' these values is read again for every row anyway.
        Dim lBolSeleccionado As Boolean = Nothing
        Dim lStrTareaID As String = ""
        Dim lStrTareaDirectorioOrigen As String = ""
        Dim lStrTareaDirectorioDestino As String = ""
        Dim lBolTareaProgramacionIntervalo As Boolean = Nothing
        Dim lIntTareaProgramacionIntervaloHoras As Integer = Nothing
        Dim lBolTareaProgramacionFechaHora As Boolean = Nothing
        Dim lStrProgramacionDia As String = ""
        Dim lDatetimeTareaProgramacionFechaHora As DateTime = Now()
        Dim lBolTareaForzarCopia As Boolean = True
        Dim lBolTareaForzarSincronizacion As Boolean = True
        Dim lBolTareaActiva As Boolean = True

        ' Column letters for each task field, combined with a row number to form addresses such as
        ' "B2".
        Dim lStrCeldaSeleccionado As String = "A"
        Dim lStrCeldaTareaID As String = "B"
        Dim lStrCeldaDirectorioOrigen As String = "C"
        Dim lStrCeldaDirectorioDestino As String = "D"
        Dim lStrCeldaProgramacionIntervalo As String = "E"
        Dim lStrCeldaProgramacionIntervaloHoras As String = "F"
        Dim lStrCeldaProgramacionFechaHora As String = "G"
        Dim lStrCeldaProgramacionDia As String = "H"
        Dim lStrCeldaProgramacionHora As String = "I"
        Dim lStrCeldaForzarCopia As String = "J"
        Dim lStrCeldaForzarSincronizacion As String = "K"
        Dim lStrCeldaActivo As String = "L"
        ' Columns M and N are not part of the task; the import writes its per-row report there.
        Dim lStrCeldaResultadoImportacion As String = "M"
        Dim lStrCeldaMensaje As String = "N"

        Dim lWorkbook As ExcelWorkbook = Nothing
        Dim lFirstWorksheet As ExcelWorksheet = Nothing
        ' Stays a default, empty structure; it is passed unchanged to fnTypAgregoRegistro for
        ' every row.
        Dim lTypTareaOriginal As New typTarea
        Dim lTypTareaDatos As New typTarea
        Dim lTypResultadoTarea As New typTarea
        Try

            lFileFileInfoExcel = New FileInfo(pStrArchivoExcelImportar)
            ' A missing file, a wrong password or an unreadable package throws here and is handled
            ' by the Catch, which returns False.
            lPackageExcel = New ExcelPackage(lFileFileInfoExcel, gStrTip)

            lIntRowIndex = 0
            lBolContinuaImportando = True
            lBolSeleccionado = False
            lStrTareaID = ""
            lStrProgramacionDia = ""
            lBolProcessSuccessfull = True

            'Valida el Workbook
            lWorkbook = lPackageExcel.Workbook
            ' A workbook with no worksheets skips the loop, is saved unchanged and returns True
            ' without adding any task.
            If Not IsNothing(lWorkbook) Then
                If lWorkbook.Worksheets.Count > 0 Then
                    lFirstWorksheet = lWorkbook.Worksheets.First
                    ' Any single header that differs, including an empty cell, rejects the whole
                    ' file. The names are the ones the export writes from the grid column names.
                    If lFirstWorksheet.Cells(lStrCeldaSeleccionado & "1").Value <> "Seleccion" Or _
                        lFirstWorksheet.Cells(lStrCeldaTareaID & "1").Value <> "TareaID" Or _
                        lFirstWorksheet.Cells(lStrCeldaDirectorioOrigen & "1").Value <> "Origen" Or _
                        lFirstWorksheet.Cells(lStrCeldaDirectorioDestino & "1").Value <> "Destino" Or _
                        lFirstWorksheet.Cells(lStrCeldaProgramacionIntervalo & "1").Value <> "ProgramacionIntervalo" Or _
                        lFirstWorksheet.Cells(lStrCeldaProgramacionIntervaloHoras & "1").Value <> "ProgramacionIntervaloHoras" Or _
                        lFirstWorksheet.Cells(lStrCeldaProgramacionFechaHora & "1").Value <> "ProgramacionFechaHora" Or _
                        lFirstWorksheet.Cells(lStrCeldaProgramacionDia & "1").Value <> "ProgramacionDia" Or _
                        lFirstWorksheet.Cells(lStrCeldaProgramacionHora & "1").Value <> "ProgramacionHora" Or _
                        lFirstWorksheet.Cells(lStrCeldaForzarCopia & "1").Value <> "ForzarCopia" Or _
                        lFirstWorksheet.Cells(lStrCeldaForzarSincronizacion & "1").Value <> "ForzarSincronizacion" Or _
                        lFirstWorksheet.Cells(lStrCeldaActivo & "1").Value <> "Activo" Then
                        MsgBox("Invalid configuration file format. Please, create the configuration file with Bravavia GUI and try again.", MsgBoxStyle.Critical, "Import Configuration File")
                        lBolContinuaImportando = False
                        lBolProcessSuccessfull = False
                    Else
                        ' The report headers are written only after validation succeeds, so a
                        ' rejected file is not modified.
                        lFirstWorksheet.Cells(lStrCeldaResultadoImportacion & "1").Value = "Import Result"
                        lFirstWorksheet.Cells(lStrCeldaMensaje & "1").Value = "Message"
                        ' Row 1 holds the headers, so task data starts at row 2.
                        lIntRowIndex = 2
                        ' The loop ends at the first row whose TareaID is blank. Rows after a gap
                        ' are not read.
                        While lBolContinuaImportando = True
                            'Recupera los valores para cada uno de los campos de la tarea.
                            lBolSeleccionado = If(lFirstWorksheet.Cells(lStrCeldaSeleccionado & lIntRowIndex).Value = "True", True, False)
                            ' VB Trim turns an empty cell into an empty string, which is what ends
                            ' the loop.
                            lStrTareaID = Trim(lFirstWorksheet.Cells(lStrCeldaTareaID & lIntRowIndex).Value)
                            lStrTareaDirectorioOrigen = Trim(lFirstWorksheet.Cells(lStrCeldaDirectorioOrigen & lIntRowIndex).Value)
                            lStrTareaDirectorioDestino = Trim(lFirstWorksheet.Cells(lStrCeldaDirectorioDestino & lIntRowIndex).Value)
                            lBolTareaProgramacionIntervalo = If(lFirstWorksheet.Cells(lStrCeldaProgramacionIntervalo & lIntRowIndex).Value = "True", True, False)
                            ' The cell is converted implicitly to Integer. Non-numeric text throws
                            ' and aborts the whole import; rows already added stay in the grid and
                            ' the file is not saved.
                            lIntTareaProgramacionIntervaloHoras = lFirstWorksheet.Cells(lStrCeldaProgramacionIntervaloHoras & lIntRowIndex).Value
                            lBolTareaProgramacionFechaHora = If(lFirstWorksheet.Cells(lStrCeldaProgramacionFechaHora & lIntRowIndex).Value = "True", True, False)
                            lStrProgramacionDia = lFirstWorksheet.Cells(lStrCeldaProgramacionDia & lIntRowIndex).Value
                            ' Joins today's date as yyyyMMdd with the cell's time as HHmmss before
                            ' converting. For example, a cell of 9:05 gives today's eight date
                            ' digits followed by 090500, so only the time of day is kept from the
                            ' file.
                            lDatetimeTareaProgramacionFechaHora = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(lFirstWorksheet.Cells(lStrCeldaProgramacionHora & lIntRowIndex).Value, enumFechaFormateada.SoloHora))
                            lBolTareaForzarCopia = If(lFirstWorksheet.Cells(lStrCeldaForzarCopia & lIntRowIndex).Value = "True", True, False)
                            lBolTareaForzarSincronizacion = If(lFirstWorksheet.Cells(lStrCeldaForzarSincronizacion & lIntRowIndex).Value = "True", True, False)
                            lBolTareaActiva = If(lFirstWorksheet.Cells(lStrCeldaActivo & lIntRowIndex).Value = "True", True, False)

                            'Procesa la Tarea
                            If lStrTareaID = "" Then
                                lBolContinuaImportando = False
                            Else
                                lTypTareaDatos = New typTarea
                                lTypTareaDatos.Seleccion = lBolSeleccionado
                                ' Val parses the leading number of the ID text;
                                ' fnTypAgregoRegistro then numbers the new row by its position
                                ' instead.
                                lTypTareaDatos.ID = Val(lStrTareaID)
                                lTypTareaDatos.DirectorioOrigen = lStrTareaDirectorioOrigen
                                lTypTareaDatos.DirectorioDestino = lStrTareaDirectorioDestino
                                lTypTareaDatos.ProgramacionIntervalo = lBolTareaProgramacionIntervalo
                                lTypTareaDatos.ProgramacionIntervaloHoras = lIntTareaProgramacionIntervaloHoras
                                lTypTareaDatos.ProgramacionFechaHora = lBolTareaProgramacionFechaHora
                                lTypTareaDatos.ProgramacionDia = lStrProgramacionDia
                                lTypTareaDatos.ProgramacionHora = lDatetimeTareaProgramacionFechaHora
                                lTypTareaDatos.ForzarCopia = lBolTareaForzarCopia
                                lTypTareaDatos.ForzarSincronizacion = lBolTareaForzarSincronizacion
                                lTypTareaDatos.Activo = lBolTareaActiva
                                ' Appends the row to the grid. The returned structure is kept, but
                                ' the result written to the sheet does not depend on it.
                                lTypResultadoTarea = fnTypAgregoRegistro(pDgvGrid, lTypTareaOriginal, lTypTareaDatos)
                                ' Every non-blank row is reported as added, in columns M and N of
                                ' the same row.
                                lFirstWorksheet.Cells(lStrCeldaResultadoImportacion & lIntRowIndex).Value = "Ok"
                                lFirstWorksheet.Cells(lStrCeldaMensaje & lIntRowIndex).Value = "Added: The record was added successfully."
                            End If

                            'Incrementa el contador para obtener el siguiente registro.
                            lIntRowIndex += 1
                        End While
                    End If
                End If
            End If

            ' Writes the report columns back into the opened file; it runs only when no exception
            ' occurred.
            lPackageExcel.Save() ' Guarda el archivo en Disco
            lPackageExcel.Dispose() ' Libera el Objeto de libreria
        Catch ex As Exception
            lBolProcessSuccessfull = False
            ' Releases the package on failure without saving, so the file on disk keeps its
            ' earlier content.
            If Not IsNothing(lPackageExcel) Then lPackageExcel.Dispose() ' Libera el Objeto de libreria
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Import Configuration File")
        End Try

        Return lBolProcessSuccessfull
    End Function
#End Region

#Region "Funciones para el Manejo y Transferencia de Archivos entre Tareas"

    ''' <summary>
    ''' Appends one row to the grid, filling each named cell from the second task argument, and
    ''' returns a copy of that task. The copy's ID is the grid's new row count, so IDs from the
    ''' source are replaced by sequential numbers. On failure it shows a message and returns a
    ''' default structure.
    ''' </summary>
    Public Function fnTypAgregoRegistro(ByVal pDgvGrid As DataGridView, ByVal pTypTarea As typTarea, ByVal pTypTareaActualizada As typTarea) As typTarea
        Dim lBolRegresoExiso As Boolean = False
        Dim lTypTareaResultado As New typTarea

        Try
            'Agrega el Renglón al GridView
            pDgvGrid.Rows.Add()
            ' Cells are addressed on the last row by index. That is the row just added as long as
            ' the grid does not keep a blank user-add row at the end.
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("Seleccion").Value = pTypTareaActualizada.Seleccion
            ' The ID equals the row count after the add. For example, a grid holding 3 rows gives
            ' the new row ID 4.
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("TareaID").Value = pDgvGrid.Rows.Count
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("Origen").Value = pTypTareaActualizada.DirectorioOrigen
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("Destino").Value = pTypTareaActualizada.DirectorioDestino
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ProgramacionIntervalo").Value = pTypTareaActualizada.ProgramacionIntervalo
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ProgramacionIntervaloHoras").Value = pTypTareaActualizada.ProgramacionIntervaloHoras
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ProgramacionFechaHora").Value = pTypTareaActualizada.ProgramacionFechaHora
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ProgramacionDia").Value = pTypTareaActualizada.ProgramacionDia
            ' Stored as text such as "9:05". The import and the automatic service later parse it
            ' back as a time of day.
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ProgramacionHora").Value = pTypTareaActualizada.ProgramacionHora.ToString("H:mm")
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ForzarCopia").Value = pTypTareaActualizada.ForzarCopia
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("ForzarSincronizacion").Value = pTypTareaActualizada.ForzarSincronizacion
            pDgvGrid.Rows(pDgvGrid.Rows.Count - 1).Cells("Activo").Value = pTypTareaActualizada.Activo


            lTypTareaResultado.Seleccion = pTypTareaActualizada.Seleccion
            ' Matches the ID written into the grid cell above.
            lTypTareaResultado.ID = pDgvGrid.Rows.Count
            lTypTareaResultado.DirectorioOrigen = pTypTareaActualizada.DirectorioOrigen
            lTypTareaResultado.DirectorioDestino = pTypTareaActualizada.DirectorioDestino
            lTypTareaResultado.ProgramacionIntervalo = pTypTareaActualizada.ProgramacionIntervalo
            lTypTareaResultado.ProgramacionIntervaloHoras = pTypTareaActualizada.ProgramacionIntervaloHoras
            lTypTareaResultado.ProgramacionFechaHora = pTypTareaActualizada.ProgramacionFechaHora
            lTypTareaResultado.ProgramacionDia = pTypTareaActualizada.ProgramacionDia
            lTypTareaResultado.ProgramacionHora = pTypTareaActualizada.ProgramacionHora
            lTypTareaResultado.ForzarCopia = pTypTareaActualizada.ForzarCopia
            lTypTareaResultado.ForzarSincronizacion = pTypTareaActualizada.ForzarSincronizacion
            lTypTareaResultado.Activo = pTypTareaActualizada.Activo

            lBolRegresoExiso = True
        Catch ex As Exception
            lBolRegresoExiso = False
            ' Assigning Nothing to a structure resets every field to its default, so callers
            ' receive ID 0 and empty paths.
            lTypTareaResultado = Nothing
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Task Insertion")
        End Try

        Return lTypTareaResultado
    End Function

    ''' <summary>
    ''' Copies one directory tree and returns how many items it processed. The count includes the
    ''' directory itself, every file whether copied or skipped, and the totals from each
    ''' subdirectory through recursion. Both paths must end with a backslash because names are
    ''' appended directly. A missing source or target is logged and gives 0.
    ''' </summary>
    Public Function fnBolCopiaArchivos(ByVal pTypTarea As typTarea) As Integer


        ' Declaración de Variables del Proceso
        Dim lStrDirectorioOrigen As String = ""
        Dim lStrDirectorioDestino As String = ""
        Dim lDirInfoDirectorioOrigen As DirectoryInfo
        Dim lIntContadorArchivos As Integer = 0
        Dim lIntFileCount As Integer = 0

        Try

            ' The source is checked first; a missing source leaves the target untouched.
            If IO.Directory.Exists(pTypTarea.DirectorioOrigen) = False Then
                gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error the source directory does not exists. Please, make sure it exists and try again: " & pTypTarea.DirectorioOrigen)
                gFileLog.Flush()
                lIntFileCount = 0
            Else
                ' The target directory itself is not created here, although subdirectories below
                ' it are.
                If IO.Directory.Exists(pTypTarea.DirectorioDestino) = False Then
                    gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error the target directory does not exists. Please, make sure it exists and try again: " & pTypTarea.DirectorioDestino)
                    gFileLog.Flush()
                    lIntFileCount = 0
                Else

                    ' Carga el Directorio Origen a Copiar
                    lDirInfoDirectorioOrigen = New DirectoryInfo(pTypTarea.DirectorioOrigen)


                    ' Incrementa la Barra de Progreso
                    frmMenuPrincipal.pBarProgressBar.Value += 1
                    ' Actualiza el Estatus de la Barra de Progreso con la Cuenta de los Archivos
                    frmMenuPrincipal.lblAvanceCopia.Text = String.Format("Files: {0:#,##0} of {1:#,##0}", frmMenuPrincipal.pBarProgressBar.Value, frmMenuPrincipal.pBarProgressBar.Maximum)
                    ' Actualiza la Cuenta Porcentual de la Barra de Progreso
                    frmMenuPrincipal.lblPorcentajeAvanceCopia.Text = String.Format("{0:0} %", frmMenuPrincipal.pBarProgressBar.Value / frmMenuPrincipal.pBarProgressBar.Maximum * 100)
                    ' Recupera los Mensajes de la Pantalla de Windows
                    Application.DoEvents()

                    ' Aumento el Contador General de Archivos en Uno
                    lIntFileCount += 1

                    ' Only files directly in this directory; deeper files are handled by the
                    ' recursive calls below.
                    Dim lArrayFileInfo As FileInfo() = lDirInfoDirectorioOrigen.GetFiles()
                    ' Inicializa la variable que contiene el path del Archivo Origen
                    ' Cargo la Cadena con el nombre del Archivo Origen
                    For Each lTypArchivoInfo In lArrayFileInfo
                        ' Built by plain concatenation, so DirectorioOrigen must already end with
                        ' a separator.
                        lStrDirectorioOrigen = pTypTarea.DirectorioOrigen & lTypArchivoInfo.Name
                        ' Inicializa la variable que contiene el path del Archivo Destino
                        ' Cargo la cadena con el nombre del Archivo Destino
                        lStrDirectorioDestino = pTypTarea.DirectorioDestino & lTypArchivoInfo.Name
                        ' Carga el Nombre del Archivo Origen en el Status Bar del Form
                        frmMenuPrincipal.lblStatusProgressOrigen.Text = "Source: " & lStrDirectorioOrigen
                        ' Carga el Nombre del Archivo Destino en el Status Bar del Form
                        frmMenuPrincipal.lblStatusProgressDestino.Text = "Target: " & lStrDirectorioDestino

                        ' Per-file Try, so a locked or unreadable file is logged and the loop
                        ' moves on to the next file.
                        Try
                            ' Copio el archivo si cumple con la condición de la fecha de modificación
                            ' O si se activo la bandera de forzar copia a Verdadera (True)
                            If File.GetLastWriteTime(lStrDirectorioOrigen) > File.GetLastWriteTime(lStrDirectorioDestino) _
                                Or pTypTarea.ForzarCopia = True _
                                Or IO.File.Exists(lStrDirectorioDestino) = False Then
                                ' Recupera los Atributos del Archivo Origen
                                Dim lFileAttrArchivoOrigen As FileAttributes = File.GetAttributes(lStrDirectorioOrigen)
                                ' Realiza la Copia del Archivo de lStrDirectorioOrigen --> lStrDirectorioDestino, sobrescribe sin confirmación
                                ' lStrDirectorioOrigen --> Contiene el Path + Nombre del Archivo Origen
                                ' lStrDirectorioDestino --> Contiene el Path + Nombre del Archivo Destino
                                FileCopy(lStrDirectorioOrigen, lStrDirectorioDestino)
                                ' Asigna los Atributos del Archivo Origen y los transfiere al Archivo Destino
                                ' No se Transfiere el Atributo de Read Only al Path de Respaldo, ya que sino se genera Error
                                If (lFileAttrArchivoOrigen And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                                    lFileAttrArchivoOrigen = lFileAttrArchivoOrigen Xor FileAttributes.ReadOnly
                                End If
                                ' The other source attributes, such as Hidden or Archive, are
                                ' carried over to the copy.
                                File.SetAttributes(lStrDirectorioDestino, lFileAttrArchivoOrigen)

                                ' Incrementa la Barra de Progreso
                                frmMenuPrincipal.pBarProgressBar.Value += 1
                                ' Actualiza el Estatus de la Barra de Progreso con la Cuenta de los Archivos
                                frmMenuPrincipal.lblAvanceCopia.Text = String.Format("Files: {0:#,##0} of {1:#,##0}", frmMenuPrincipal.pBarProgressBar.Value, frmMenuPrincipal.pBarProgressBar.Maximum)
                                ' Actualiza la Cuenta Porcentual de la Barra de Progreso
                                frmMenuPrincipal.lblPorcentajeAvanceCopia.Text = String.Format("{0:0} %", frmMenuPrincipal.pBarProgressBar.Value / frmMenuPrincipal.pBarProgressBar.Maximum * 100)
                                ' Recupera los Mensajes de la Pantalla de Windows
                                Application.DoEvents()

                                ' Aumento el Contador General de Archivos en Uno
                                lIntFileCount += 1

                                ' Escribe en el Log de la Copia
                                gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & _
                                                   ": Copying: " & lStrDirectorioOrigen & _
                                                   " ==> " & _
                                                   lStrDirectorioDestino)
                                gFileLog.Flush()
                            Else
                                ' Incrementa la Barra de Progreso
                                frmMenuPrincipal.pBarProgressBar.Value += 1
                                ' Actualiza el Estatus de la Barra de Progreso con la Cuenta de los Archivos
                                frmMenuPrincipal.lblAvanceCopia.Text = String.Format("Files: {0:#,##0} of {1:#,##0}", frmMenuPrincipal.pBarProgressBar.Value, frmMenuPrincipal.pBarProgressBar.Maximum)
                                ' Actualiza la Cuenta Porcentual de la Barra de Progreso
                                frmMenuPrincipal.lblPorcentajeAvanceCopia.Text = String.Format("{0:0} %", frmMenuPrincipal.pBarProgressBar.Value / frmMenuPrincipal.pBarProgressBar.Maximum * 100)
                                ' Recupera los Mensajes de la Pantalla de Windows
                                Application.DoEvents()

                                ' Aumento el Contador General de Archivos en Uno
                                lIntFileCount += 1

                            End If
                        Catch ex As Exception
                            ' Un archivo que no se puede copiar (bloqueado o sin permiso) queda en el log y se sigue con los demás
                            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error Copying File: " & lStrDirectorioOrigen & " ==> " & lStrDirectorioDestino & ". Extended Message: " & ex.Message)
                            gFileLog.Flush()
                        End Try

                        ' Si se termino de procesar la tarea, borra los valores de los paths del status bar del form
                        frmMenuPrincipal.lblStatusProgressOrigen.Text = ""
                        frmMenuPrincipal.lblStatusProgressDestino.Text = ""
                    Next

                    ' Each subdirectory is copied by a recursive call with both paths extended by
                    ' the folder name and a backslash.
                    Dim lArraySubDirInfo As DirectoryInfo() = lDirInfoDirectorioOrigen.GetDirectories()
                    ' Copia los Subdirectorios
                    For Each lDirSubDirInfo In lArraySubDirInfo
                        Dim lTypSubDirTarea As New typTarea
                        Dim lFileAttrSubDirDestino As FileAttributes
                        ' typTarea is a structure, so this assignment copies it and changing the
                        ' paths does not affect the caller's task.
                        lTypSubDirTarea = pTypTarea
                        lTypSubDirTarea.DirectorioOrigen = pTypTarea.DirectorioOrigen & lDirSubDirInfo.Name & "\"
                        lTypSubDirTarea.DirectorioDestino = pTypTarea.DirectorioDestino & lDirSubDirInfo.Name & "\"
                        lFileAttrSubDirDestino = File.GetAttributes(lTypSubDirTarea.DirectorioOrigen)
                        If IO.Directory.Exists(lTypSubDirTarea.DirectorioDestino) = False Then
                            ' Missing destination subfolders are created before recursing, so the
                            ' recursive call's target check passes.
                            IO.Directory.CreateDirectory(lTypSubDirTarea.DirectorioDestino)
                        End If
                        ' The read-only bit is cleared on folder attributes in the same way as for
                        ' files.
                        If (lFileAttrSubDirDestino And FileAttributes.ReadOnly) = FileAttributes.ReadOnly Then
                            lFileAttrSubDirDestino = lFileAttrSubDirDestino Xor FileAttributes.ReadOnly
                        End If
                        File.SetAttributes(lTypSubDirTarea.DirectorioDestino, lFileAttrSubDirDestino)
                        lIntContadorArchivos = fnBolCopiaArchivos(lTypSubDirTarea)
                        ' Adds the subtree's count. A subtree that fails entirely returns 0 and
                        ' adds nothing.
                        lIntFileCount = lIntFileCount + lIntContadorArchivos
                    Next
                End If
            End If


        Catch ex As Exception
            ' An exception outside the per-file handler discards the whole count for this level.
            ' The log line shows the last file paths that were set.
            lIntFileCount = 0
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error Copying File: " & lStrDirectorioOrigen & " ==> " & lStrDirectorioDestino & ". Extended Message: " & ex.Message)
            gFileLog.Flush()
        End Try

        Return lIntFileCount
    End Function


#End Region

#Region "Funciones de Impresión los Archivos de Log del Proceso de Copia"

    ''' <summary>
    ''' Writes a framed block of nine lines describing a task, its execution type and mode, before
    ''' its copy run. It flushes once at the end and returns False if writing fails.
    ''' </summary>
    Public Function fnBolEscribeEncabezadoTareaEnLog(ByVal pTypTarea As typTarea, _
                                                      ByVal pEnumTipoEjecucion As enumTipoEjecucion, _
                                                      ByVal pEnumModoEjecucion As enumModoEjecucion) As Boolean
        Dim lBolRegresoExitoso As Boolean = True

        Try
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": +=============================")
            ' IIf turns each flag into readable text; both branches are evaluated, which is
            ' harmless for these constant strings.
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Selected: " & IIf(pTypTarea.Seleccion = True, "Yes", "No") & " - Execution Type: " & IIf(pEnumTipoEjecucion = enumTipoEjecucion.Individual, "Single Execution Task", "Multiple Execution Task") & " - Execution Mode: " & IIf(pEnumModoEjecucion = enumModoEjecucion.Manual, "Manual Execution", "Automatic Execution"))
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Configuration File Loaded: " & IIf(gStrArchivoConfiguracion = "", "No Configuration File Loaded", gStrArchivoConfiguracion))
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Source Directory: " & pTypTarea.DirectorioOrigen)
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Target Directory: " & pTypTarea.DirectorioDestino)
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Interval Time Schedule: " & IIf(pTypTarea.ProgramacionIntervalo = True, "Yes", "No") & " - Schedule Time Interval: " & pTypTarea.ProgramacionIntervaloHoras & " Hours")
            ' The scheduled time is shown in 12-hour format with AM/PM, such as "2:30 PM".
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Date / Time Schedule: " & IIf(pTypTarea.ProgramacionFechaHora = True, "Yes", "No") & " - Schedule for the Day: " & pTypTarea.ProgramacionDia & " At: " & pTypTarea.ProgramacionHora.ToString("h:mm tt") & " Hours")
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": | Force Copy: " & IIf(pTypTarea.ForzarCopia = True, "Yes", "No") & ", Force Full Sync: " & IIf(pTypTarea.ForzarSincronizacion = True, "Yes", "No"))
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": +-----------------------------")
            gFileLog.Flush()
        Catch ex As Exception
            lBolRegresoExitoso = False
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error Writing Task Header: " & ex.Message)
            gFileLog.Flush()
        End Try

        Return lBolRegresoExitoso
    End Function

    ''' <summary>
    ''' Returns the English weekday name for a date. With the invariant culture the "dddd" format
    ''' always gives English names, so the English label in each Case is the one that matches; the
    ''' Spanish labels sit in the same Case lists.
    ''' </summary>
    Public Function fnStrDiaSemana(ByVal pDateFecha As DateTime) As String
        Dim lStrRegresoDiaSemana As String = ""
        Dim lStrDiaSemanaCaptura As String = ""

        ' InvariantCulture keeps the result independent of the machine's language settings.
        lStrDiaSemanaCaptura = pDateFecha.ToString("dddd", Globalization.CultureInfo.InvariantCulture)

        Select Case lStrDiaSemanaCaptura
            Case Is = "Monday", "Lunes"
                lStrRegresoDiaSemana = "Monday"
            Case Is = "Tuesday", "Martes"
                lStrRegresoDiaSemana = "Tuesday"
            Case Is = "Wednesday", "Miercoles"
                lStrRegresoDiaSemana = "Wednesday"
            Case Is = "Thursday", "Jueves"
                lStrRegresoDiaSemana = "Thursday"
            Case Is = "Friday", "Viernes"
                lStrRegresoDiaSemana = "Friday"
            Case Is = "Saturday", "Sabado"
                lStrRegresoDiaSemana = "Saturday"
            Case Is = "Sunday", "Domingo"
                lStrRegresoDiaSemana = "Sunday"
        End Select

        Return lStrRegresoDiaSemana

    End Function

    ''' <summary>
    ''' Opens the day's log, named Bravavia_yyyyMMdd.txt in the application directory, in append
    ''' mode. Several runs on the same day share one file. Returns True; exceptions from opening the
    ''' file reach the caller.
    ''' </summary>
    Public Function fnBolAbreLog() As Boolean
        ' Define los nombres de los archivos de datos y log
        gStrLogFile = String.Format(AppDomain.CurrentDomain.BaseDirectory & "Bravavia_{0}.txt", _
                                    Now.ToString("yyyyMMdd"))

        ' Crea el archivo de texto para el log
        gFileLog = New StreamWriter(gStrLogFile, True)

        Return True
    End Function

    ''' <summary>
    ''' Flushes and closes the shared log. gFileLog must have been opened, and it cannot be written
    ''' to again until fnBolAbreLog runs.
    ''' </summary>
    Public Function fnBolCierraLog() As Boolean
        ' Cierra el archivo de log
        gFileLog.Flush()
        gFileLog.Close()
        Return True
    End Function

#End Region

#Region "Funciones de Manejo de Información General del Equipo"

    ''' <summary>
    ''' Counts every subdirectory and every file under a folder, plus one for the folder itself,
    ''' while the progress window is shown. The result is the progress bar maximum that
    ''' fnBolCopiaArchivos advances once per item.
    ''' </summary>
    Public Function fnIntGetDirectoryCount(ByVal pStrFolder As String) As Integer
        Dim lIntRegresoConteo As Integer = 0

        ' Inicializa el recuadro de progreso
        fnBolPantallaProceso("Analyzing Files to Process", enumPantallaProgreso.Abrir, False, 0, 0, 0)
        ' Carga el Mensaje Inicial del Status
        fnBolPantallaProceso("Analyzing Files to Process, Please, wait a minute...", enumPantallaProgreso.Mensaje, False, 0, 0, 0)

        ' Both searches go through the whole tree. For example, a folder with 3 files in total and
        ' 1 subfolder gives 1 + 3 + 1 = 5.
        lIntRegresoConteo = Directory.GetDirectories(pStrFolder, "*.*", SearchOption.AllDirectories).Length + _
            Directory.GetFiles(pStrFolder, "*.*", SearchOption.AllDirectories).Length + 1

        ' Cierra el recuadro de progreso
        fnBolPantallaProceso("", enumPantallaProgreso.Cerrar, False, 0, 0, 0)

        Return lIntRegresoConteo
    End Function

    ''' <summary>
    ''' Returns a file's last-write time as text in the form MM/dd/yyyy @ H:mm:ss.
    ''' </summary>
    Public Function fnStrGetModifiedFileDate(ByVal pStrFilePath As String) As String
        Dim lStrRegresoFechaModificacion As String = ""

        ' Formatea la fecha de modificación / creación del archivo en formato: MM/dd/yyyy @ H:mm:ss
        lStrRegresoFechaModificacion = File.GetLastWriteTime(pStrFilePath).ToString("MM/dd/yyyy @ H:mm:ss")

        Return lStrRegresoFechaModificacion
    End Function

#End Region

#Region "Función para verificación de Actualizaciones de producto"

    ''' <summary>
    ''' Checks connectivity, then downloads the version and release-notes files. In Normal mode it
    ''' uses the download dialog; otherwise it downloads directly. If the remote version is higher
    ''' it offers (Normal) or performs (download mode) the installer download, then deletes both
    ''' control files. Returns True only when a newer version was accepted or found outside Normal
    ''' mode.
    ''' </summary>
    Public Function fnBolVerificaActualizacion(ByVal pIntModo As enumDisplayGUIMode, ByVal pEnumAccion As enumApplicationUpdateMode) As Boolean
        Dim lSglVersionActual As Single = 0.0
        Dim lSglVersionDisponible As Single = 0.0
        Dim lStrVersionDisponible As String = ""
        Dim lStrArchivoReleaseNotesString As String = ""
        Dim lBolRegresoResultado As Boolean = False


        Try
            ' Without a reachable connection-check site nothing is downloaded and the function
            ' returns False.
            If fnBolConexionInternet(pIntModo) = True Then
                ' Descarga el archivo de version
                If pIntModo = enumDisplayGUIMode.Normal Then
                    frmDownloadFile.ShowDialog(typApplicationUpdate.UpdateFileBuffer, _
                                               "Update File", _
                                               typApplicationUpdate.UpdateVersion, _
                                               typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version, _
                                               enumFormShow.Modal)
                Else
                    ' Arguments: empty user name and password, no built-in UI, a 10000 ms
                    ' connection timeout, and overwriting any existing file.
                    My.Computer.Network.DownloadFile(typApplicationUpdate.UpdateVersion, _
                                                     typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version, _
                                                     "", _
                                                     "", _
                                                     False, _
                                                     10000, _
                                                     True)
                End If
                ' Descarga el archivo de releasenotes

                If pIntModo = enumDisplayGUIMode.Normal Then
                    frmDownloadFile.ShowDialog(typApplicationUpdate.UpdateFileBuffer, _
                                               "Release Notes", _
                                               typApplicationUpdate.UpdateReleaseNotes, _
                                               typApplicationUpdate.UpdateDirectory & typApplicationUpdate.ReleaseNotes, _
                                               enumFormShow.Modal)
                Else
                    My.Computer.Network.DownloadFile(typApplicationUpdate.UpdateReleaseNotes, _
                                                     typApplicationUpdate.UpdateDirectory & typApplicationUpdate.ReleaseNotes, _
                                                     "", _
                                                     "", _
                                                     False, _
                                                     10000, _
                                                     True)
                End If

                ' Both control files must exist; otherwise the check stops and, in Normal mode, a
                ' message is shown.
                If File.Exists(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version) = True And _
                    File.Exists(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.ReleaseNotes) = True Then
                    lStrVersionDisponible = fnStrCargaArchivoText(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version)
                    lStrArchivoReleaseNotesString = typApplicationUpdate.UpdateDirectory & typApplicationUpdate.ReleaseNotes
                    ' Both versions are reduced to Single numbers by helpers and compared with >.
                    lSglVersionActual = fnSglGetNumericVersionApplication()
                    lSglVersionDisponible = fnSglGetNumericVersionString(lStrVersionDisponible)
                    ' Only a strictly higher version counts as an update; an equal one is reported
                    ' as no update.
                    If lSglVersionDisponible > lSglVersionActual Then
                        If pIntModo = enumDisplayGUIMode.Normal Then
                            ' The confirmation dialog shows the release notes. Only a Yes answer
                            ' downloads the installer and returns True.
                            If frmConfirmaActualizacion.ShowDialog(lStrArchivoReleaseNotesString, "There is an update for Bravavia. The current version is: " & My.Application.Info.Version.ToString() & " and the new version is: " & lStrVersionDisponible & ". Do you want to download the new version?", enumFormShow.Modal) = MsgBoxResult.Yes Then
                                ' IntPtr.Size is 4 in a 32-bit process and 8 in a 64-bit one, so
                                ' the installer matches the running process.
                                frmDownloadFile.ShowDialog(typApplicationUpdate.UpdateFileBuffer, _
                                                           "Application Bravavia", _
                                                           If(IntPtr.Size = 4, typApplicationUpdate.UpdateLocation32, typApplicationUpdate.UpdateLocation64), _
                                                           typApplicationUpdate.UpdateDirectory & If(IntPtr.Size = 4, typApplicationUpdate.Installator32, typApplicationUpdate.Installator64), _
                                                           enumFormShow.Modal)
                                MsgBox("The new version was downloaded successfully to the: " & typApplicationUpdate.UpdateDirectory & " directory.", MsgBoxStyle.Information, "Bravavia")
                                lBolRegresoResultado = True
                            End If
                        Else
                            ' In silent modes the installer is downloaded only in DownloadUpdate
                            ' mode, while the return value is True in both modes whenever a newer
                            ' version exists.
                            If pEnumAccion = enumApplicationUpdateMode.DownloadUpdate Then
                                My.Computer.Network.DownloadFile(If(IntPtr.Size = 4, typApplicationUpdate.UpdateLocation32, typApplicationUpdate.UpdateLocation64), _
                                                                 typApplicationUpdate.UpdateDirectory & If(IntPtr.Size = 4, typApplicationUpdate.Installator32, typApplicationUpdate.Installator64), _
                                                                 "", _
                                                                 "", _
                                                                 False, _
                                                                 10000, _
                                                                 True)
                            End If
                            lBolRegresoResultado = True
                        End If
                    Else
                        If pIntModo = enumDisplayGUIMode.Normal Then
                            MsgBox("There are not updates at this moment.", MsgBoxStyle.Information, "Bravavia")
                        End If
                        lBolRegresoResultado = False
                    End If

                    ' The control files are removed after the comparison, so the next check
                    ' downloads fresh copies. They are left in place when an exception occurs
                    ' first.
                    File.Delete(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.Version)
                    File.Delete(typApplicationUpdate.UpdateDirectory & typApplicationUpdate.ReleaseNotes)
                Else
                    If pIntModo = enumDisplayGUIMode.Normal Then
                        MsgBox("It was not possible to locate the control files to check for updates. Please, report this problem to Dalvotro.", MsgBoxStyle.Critical, "Bravavia")
                    End If
                End If
            Else
                If pIntModo = enumDisplayGUIMode.Normal Then
                    MsgBox("Cannot check for updates. There's not internet connection.", MsgBoxStyle.Critical, "Bravavia")
                End If
            End If

            ' The normal exit; the final Return False is reached only after an exception.
            Return lBolRegresoResultado

        Catch ex As Exception
            ' In silent modes exceptions are swallowed and only the False result remains.
            If pIntModo = enumDisplayGUIMode.Normal Then
                MsgBox("It was not possible to locate the control files to check for updates. Please, report this problem to Dalvotro." & vbCrLf & vbCrLf & " Mensaje Extendido: " & ex.Message, MsgBoxStyle.Critical, "Bravavia")
            End If
        End Try
        Return False
    End Function

#End Region

#Region "Funciones de Validación y consulta de licencias"
    ''' <summary>
    ''' Copies the stored key and data from application settings into the shared registration
    ''' structure and passes them to the licence analyser. A clean result or a warning/notice marks
    ''' the registration valid and returns True; warnings also show a message. Any other result
    ''' clears the registration, and an empty key shows the public-version message. Both of these
    ''' return False.
    ''' </summary>
    Public Function fnBolCargaLicencia() As Boolean
        Dim lBolRegresoResultado As Boolean = False
        Dim lTypResultado As clsBravaviaKeyMaker.clsLicencia.typAnalizaInformacionRegistroResultado


        'Carga el Registro en la varible Global
        gTypDatoRegistro.Llave = My.Settings.Key
        gTypDatoRegistro.Registro = My.Settings.Data
        ' Starts as not valid, so the flag is True only after a successful analysis below.
        gTypDatoRegistro.RegistroValido = False

        'Inicia la variable donde se cargará la información del registro con valor default
        gTypInformacionRegistro = New clsBravaviaKeyMaker.clsLicencia.typInformacionRegistro

        'Verifica que se halla cargado las variables
        If gTypDatoRegistro.Llave <> "" Then
            'Analiza el Registro detectado en el disco
            lTypResultado = gClsLicencia.fnTypAnalizaInformacionRegistro(gTypDatoRegistro.Llave, gTypDatoRegistro.Registro, 0, 7)

            'Verifica el Resultado del analisis
            If lTypResultado.ErrorTipo = clsBravaviaKeyMaker.clsLicencia.enumTipoErrorResultado.None Then
                'No se detectaron problemas en el análisis del Registro
                gTypInformacionRegistro = lTypResultado.Resultado
                ' The flag the rest of the program can read to know that the loaded licence passed
                ' analysis.
                gTypDatoRegistro.RegistroValido = True
                lBolRegresoResultado = True
            ElseIf lTypResultado.ErrorTipo = clsBravaviaKeyMaker.clsLicencia.enumTipoErrorResultado.Advertencia Or lTypResultado.ErrorTipo = clsBravaviaKeyMaker.clsLicencia.enumTipoErrorResultado.Aviso Then
                'Se detecto alguna advertencia en el análisis
                MsgBox(lTypResultado.ErrorMensaje, MsgBoxStyle.Information, "Bravavia")

                gTypInformacionRegistro = lTypResultado.Resultado
                ' Warnings and notices are shown to the user but are still accepted as a valid
                ' licence.
                gTypDatoRegistro.RegistroValido = True
                lBolRegresoResultado = True
            Else
                'Se detecto algún error en el análisis
                MsgBox(lTypResultado.ErrorMensaje, MsgBoxStyle.Critical, "Bravavia")

                'Analiza la necesidad de sacar de la pantalla principal al usuario
                gTypInformacionRegistro = Nothing
                ' On a rejected licence the key and data are cleared in memory; the values in
                ' settings stay unchanged.
                gTypDatoRegistro.Llave = Nothing
                gTypDatoRegistro.Registro = Nothing
                gTypDatoRegistro.RegistroValido = False
                lBolRegresoResultado = False
            End If
        Else
            MsgBox("There is no license found. Bravavia is switch to the public version. In this version the import / export configuration options are not functional and it only support one task defined at a time. To switch from the public version to the registered version you must buy a license at http://www.license-store.example.", MsgBoxStyle.Critical, "Bravavia")
            lBolRegresoResultado = False
        End If

        'Regresa resultado
        Return lBolRegresoResultado
    End Function

    ''' <summary>
    ''' Lets the user pick a licence file and reads it with fnStrLeeArchivoTexto. Line one is stored
    ''' as the key and line two as the data in application settings, which are then saved. The
    ''' content is not analysed here; it takes effect in the shared registration only when
    ''' fnBolCargaLicencia reads the settings again.
    ''' </summary>
    Public Function fnBolImportacionLicencia() As Boolean
        Dim lBolRegresoResultado As Boolean = False
        Dim lIntTamanoArchivoRegistro As Integer
        Dim lIntVueltasCiclo As Integer
        Dim lLongPromedioCaracteres As Long
        Dim lStrArchivoRegistro As String = ""
        Dim lStrRegistroRuta As String() = Nothing
        Dim lIntRegistroTamano As Integer = 0
        Dim lIntRegistroIteraciones As Integer = 0
        Dim lLongRegistroPromedio As Long = 0
        Dim lStrRegistroAnterior As String = ""
        Dim lStrLlaveCodificada As String = ""
        Dim lStrRegistroCodificado As String = ""

        'Abre el archivo que contine el Registro para la importación.
        lStrArchivoRegistro = fnStrAbreArchivo(True, "iak", "Business Box Registro (*.iak)|*.iak", "Select the License File to Import")

        ' An empty path means the dialog was cancelled; settings stay untouched and the result is
        ' False.
        If lStrArchivoRegistro <> "" Then
            'Lee el Archivo de registro que se pretende cargar a la memoria del equipo.
            ReDim lStrRegistroRuta(1)
            lStrRegistroRuta = fnStrLeeArchivoTexto(lStrArchivoRegistro)

            ' A Nothing result from the reader leaves settings unchanged and returns False.
            If Not IsNothing(lStrRegistroRuta) Then
                'Copia el Registro cargando el archivo a la memoria
                My.Settings.Key = lStrRegistroRuta(0)
                My.Settings.Data = lStrRegistroRuta(1)
                ' Persists the new values so they are present on the next start.
                My.Settings.Save() 'Graba el archivo de registro nuevo
                lBolRegresoResultado = True
            Else
                lBolRegresoResultado = False
            End If
        End If

        'Regresa resultado
        Return lBolRegresoResultado
    End Function
#End Region

#Region "Funciones de Verificación de Conexión y Pantalla de Progreso"
    ''' <summary>
    ''' Treats a successful request to the fixed check site as proof of an internet connection. Any
    ''' exception, including a timeout or an error response, gives False. The progress window is
    ''' opened only in Normal mode.
    ''' </summary>
    Public Function fnBolConexionInternet(ByVal pIntModo As Integer) As Boolean
        Dim lBolRegresoResultado As Boolean
        Dim lWebRequest As System.Net.WebRequest
        Dim lWebResponse As System.Net.WebResponse
        Dim lUriSitio As New Uri(typApplicationUpdate.CheckConnectionWebsite)

        lBolRegresoResultado = False
        Try
            If pIntModo = enumDisplayGUIMode.Normal Then
                fnBolPantallaProceso("Verifying for Updates", enumPantallaProgreso.Abrir, False, 0, 0, 0)
                fnBolPantallaProceso("Verifying Internet Connection...", enumPantallaProgreso.Mensaje, False, 0, 0, 0)
            End If

            ' Realiza la petición al sitio de verificación
            lWebRequest = System.Net.WebRequest.Create(lUriSitio)
            Application.DoEvents()
            lWebResponse = lWebRequest.GetResponse()
            ' The response is closed at once because its content is not used.
            lWebResponse.Close()
            lWebRequest = Nothing

            If pIntModo = enumDisplayGUIMode.Normal Then
                fnBolPantallaProceso("", enumPantallaProgreso.Cerrar, False, 0, 0, 0)
            End If
            lBolRegresoResultado = True
        Catch ex As Exception
            lWebResponse = Nothing
            lWebRequest = Nothing
            ' Closes the progress window on the failure path.
            fnBolPantallaProceso("", enumPantallaProgreso.Cerrar, False, 0, 0, 0)
            lBolRegresoResultado = False
        End Try

        Return lBolRegresoResultado
    End Function

    ''' <summary>
    ''' Drives the default instance of frmPantallaProgreso. Abrir sets the title, optionally the bar
    ''' range, and shows the window modeless on top. Mensaje updates the label and optionally the
    ''' bar value. Cerrar hides the bar and closes the form. Always returns True.
    ''' </summary>
    Public Function fnBolPantallaProceso(ByVal pStrMensaje As String, _
                                         ByVal pIntAccion As enumPantallaProgreso, _
                                         ByVal pBolProgressBar As Boolean, _
                                         ByVal pIntMinimo As Integer, _
                                         ByVal pIntMaximo As Integer, _
                                         ByVal pIntAvance As Integer) As Boolean
        Select Case pIntAccion
            Case enumPantallaProgreso.Abrir
                ' Abre la pantalla de progreso
                frmPantallaProgreso.TopMost = True
                frmPantallaProgreso.Text = pStrMensaje
                If pBolProgressBar = True Then
                    frmPantallaProgreso.pBarProgress.Minimum = pIntMinimo
                    frmPantallaProgreso.pBarProgress.Maximum = pIntMaximo
                    ' Starts the bar at its minimum. Later Mensaje values must stay between the
                    ' minimum and maximum set here, or the ProgressBar rejects them.
                    frmPantallaProgreso.pBarProgress.Value = pIntMinimo
                End If
                frmPantallaProgreso.Show()
                ' Lets the window paint before the caller starts blocking work, such as the
                ' directory enumeration in fnIntGetDirectoryCount.
                Application.DoEvents()
            Case enumPantallaProgreso.Mensaje
                ' Actualiza el mensaje de la pantalla de progreso
                frmPantallaProgreso.lblMensaje.Text = pStrMensaje
                If pBolProgressBar = True Then
                    ' The bar is made visible only when a message asks for progress display.
                    frmPantallaProgreso.pBarProgress.Visible = True
                    frmPantallaProgreso.pBarProgress.Value = pIntAvance
                End If
                Application.DoEvents()
            Case enumPantallaProgreso.Cerrar
                ' Cierra la pantalla de progreso
                If pBolProgressBar = True Then
                    frmPantallaProgreso.pBarProgress.Visible = False
                End If
                ' After Close, the next Abrir call shows the form again.
                frmPantallaProgreso.Close()
                Application.DoEvents()
        End Select

        Return True
    End Function
#End Region

#Region "Funciones para manejo de archivos de texto"
    ''' <summary>
    ''' Returns the whole content of a text file as read, including any trailing line break.
    ''' Exceptions from opening the file reach the caller; in the update check they end in its
    ''' Catch.
    ''' </summary>
    Public Function fnStrCargaArchivoText(ByVal pStrArchivo As String) As String
        Dim lStrRegresoContenidoArchivo As String = ""
        Dim lTextFileStream As StreamReader

        lTextFileStream = File.OpenText(pStrArchivo)
        Dim lStrValorVersion As String = lTextFileStream.ReadToEnd
        lTextFileStream.Close()

        lStrRegresoContenidoArchivo = lStrValorVersion

        Return lStrRegresoContenidoArchivo
    End Function

#End Region

#Region "Funciones para rutinas de manejo de copias automáticas"
    ''' <summary>
    ''' Goes through the task table and runs every selected, active task that is due. It writes a
    ''' log header, optionally wipes the destination, sets the given progress bar's range and copies
    ''' the tree. Returns the total number of items processed, or 0 if an exception stops the loop.
    ''' </summary>
    Public Function fnBolIniciaServicioAutomatico(ByVal pTblTablaTareas As DataTable, _
                                                  ByVal pDateUltimaEjecucion As Date, _
                                                  ByVal pBarProgressBar As ProgressBar) As Integer
        ' Declared as Object, so row fields are read by late-bound column name.
        Dim lRowDataRowTarea As Object
        Dim lBolTareaAEjecutar As Boolean
        Dim lTypDatosTarea As New typTarea
        Dim lDateTiempoTarea As DateTime = Now()
        Dim lStrDiaProgramacion As String = ""
        Dim lIntTareaArchivos As Integer = 0

        ' Inicializa la Variable de Ejecución de Tarea como FALSO
        lBolTareaAEjecutar = False
        lIntTareaArchivos = 0
        ' Ejecuta los registros del Renglón
        Try
            For Each lRowDataRowTarea In pTblTablaTareas.Rows
                lBolTareaAEjecutar = False
                lTypDatosTarea.Seleccion = lRowDataRowTarea("Seleccion")
                ' A backslash is appended because fnBolCopiaArchivos joins file names directly to
                ' the directory path.
                lTypDatosTarea.DirectorioOrigen = lRowDataRowTarea("Origen") & "\"
                lTypDatosTarea.DirectorioDestino = lRowDataRowTarea("Destino") & "\"
                lTypDatosTarea.ProgramacionIntervalo = lRowDataRowTarea("ProgramacionIntervalo")
                lTypDatosTarea.ProgramacionIntervaloHoras = lRowDataRowTarea("ProgramacionIntervaloHoras")
                lTypDatosTarea.ProgramacionFechaHora = lRowDataRowTarea("ProgramacionFechaHora")
                lTypDatosTarea.ProgramacionDia = lRowDataRowTarea("ProgramacionDia")
                ' The stored time of day is placed on the current date, the same way as in the
                ' import. A task scheduled at 14:00 therefore means 14:00 today.
                lTypDatosTarea.ProgramacionHora = gClsLicencia.fnDateTextoToDate(fnStrFechaReformateada(Now(), enumFechaFormateada.SoloFecha) & fnStrFechaReformateada(lRowDataRowTarea("ProgramacionHora"), enumFechaFormateada.SoloHora))
                lTypDatosTarea.ForzarCopia = lRowDataRowTarea("ForzarCopia")
                lTypDatosTarea.ForzarSincronizacion = lRowDataRowTarea("ForzarSincronizacion")
                lTypDatosTarea.Activo = lRowDataRowTarea("Activo")

                ' Analiza si la Tarea tiene palomeada la seleccion y está activa
                If lTypDatosTarea.Seleccion = True And lTypDatosTarea.Activo = True Then
                    ' Analiza la tarea por intervalo de horas
                    If lTypDatosTarea.ProgramacionIntervalo = True Then
                        ' Due when the last execution plus the interval has passed. For example, a
                        ' last run at 08:00 with a 3-hour interval becomes due after 11:00.
                        lDateTiempoTarea = DateAdd(DateInterval.Hour, lTypDatosTarea.ProgramacionIntervaloHoras, pDateUltimaEjecucion)
                        If lDateTiempoTarea < Now() Then
                            lBolTareaAEjecutar = True
                        Else
                            lBolTareaAEjecutar = False
                        End If
                    ElseIf lTypDatosTarea.ProgramacionFechaHora = True Then ' Analiza la tarea por día y hora
                        lDateTiempoTarea = lTypDatosTarea.ProgramacionHora
                        lStrDiaProgramacion = lTypDatosTarea.ProgramacionDia

                        If lStrDiaProgramacion = "Monday" Or lStrDiaProgramacion = "Lunes" Then
                            ' For example, a Monday 14:00 task with a last execution at 13:55,
                            ' checked at 14:01 on a Monday, runs; checked at 13:58, it waits.
                            If fnStrDiaSemana(Now()) = "Monday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Tuesday" Or lStrDiaProgramacion = "Martes" Then
                            If fnStrDiaSemana(Now()) = "Tuesday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Wednesday" Or lStrDiaProgramacion = "Miercoles" Then
                            If fnStrDiaSemana(Now()) = "Wednesday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Thursday" Or lStrDiaProgramacion = "Jueves" Then
                            If fnStrDiaSemana(Now()) = "Thursday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Friday" Or lStrDiaProgramacion = "Viernes" Then
                            If fnStrDiaSemana(Now()) = "Friday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Saturday" Or lStrDiaProgramacion = "Sabado" Then
                            If fnStrDiaSemana(Now()) = "Saturday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        ElseIf lStrDiaProgramacion = "Sunday" Or lStrDiaProgramacion = "Domingo" Then
                            If fnStrDiaSemana(Now()) = "Sunday" And _
                                lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        Else
                            ' Any other day label, such as "Every Day", skips the weekday test and
                            ' runs whenever the time window is met.
                            If lDateTiempoTarea > pDateUltimaEjecucion And _
                                lDateTiempoTarea < Now() Then
                                lBolTareaAEjecutar = True
                            End If
                        End If
                    End If

                    ' Analiza si se cumplen las dos condiciones de tiempo para ejecutar la copia de archivos
                    ' Fecha Ultima Ejecución < Tarea < Fecha Actual
                    If lBolTareaAEjecutar = True Then
                        'Escribe el encabezado de la tarea en el archivo Log.
                        fnBolEscribeEncabezadoTareaEnLog(lTypDatosTarea, enumTipoEjecucion.Multiple, enumModoEjecucion.Automatico)

                        ' Borra completamente el directorio destino antes de empezar la sincronización
                        If lTypDatosTarea.ForzarSincronizacion = True Then
                            ' Borra the Directorio de Destino para Volver a Copiar todos los Archivos
                            ' El directorio de salida va al último, para no borrar el directorio de entrada.
                            If IO.Directory.Exists(lTypDatosTarea.DirectorioDestino) = True Then
                                ' Recursive delete followed by recreation leaves an empty
                                ' destination, so every file then counts as missing and is copied
                                ' again.
                                IO.Directory.Delete(lTypDatosTarea.DirectorioDestino, True)
                                IO.Directory.CreateDirectory(lTypDatosTarea.DirectorioDestino)

                            End If

                        End If

                        ' The bar is optional. When one is given, its range is set to the item
                        ' count of the source tree before copying starts.
                        If IsNothing(pBarProgressBar) = False Then
                            pBarProgressBar.Minimum = 0
                            pBarProgressBar.Maximum = fnIntGetDirectoryCount(lTypDatosTarea.DirectorioOrigen)
                            pBarProgressBar.Value = 0
                        End If

                        ' Ejecuta la tarea de copia de archivos para las tareas con intervalo y fecha - hora fijo
                        lIntTareaArchivos += fnBolCopiaArchivos(lTypDatosTarea)
                    End If
                End If
            Next

        Catch ex As Exception
            ' An exception discards the counts of tasks already copied and is recorded in the log.
            lIntTareaArchivos = 0
            gFileLog.WriteLine("[Bravavia] " & Now.ToString("MM/dd/yyyy h:mm:ss tt") & ": *** Error Starting Automatic Copy Service. Extended Message: " & ex.Message)
        End Try

        Return lIntTareaArchivos
    End Function
#End Region

#Region "Funciones para el manejo de fechas"
    ''' <summary>
    ''' Builds fixed-width digit strings: Completa gives yyyyMMddHHmmss (14 digits), SoloFecha
    ''' yyyyMMdd (8) and SoloHora HHmmss (6). Any other enum value returns an empty string. For
    ''' example, 9:05:07 with SoloHora gives "090507".
    ''' </summary>
    Public Function fnStrFechaReformateada(ByVal pDateFecha As Date, ByVal pTypTipo As enumFechaFormateada) As String
        Dim lStrRegresoFecha As String = ""

        If pTypTipo = enumFechaFormateada.Completa Then
            Return _
                pDateFecha.Year.ToString("0000") & _
                pDateFecha.Month.ToString("00") & _
                pDateFecha.Day.ToString("00") & _
                pDateFecha.Hour.ToString("00") & _
                pDateFecha.Minute.ToString("00") & _
                pDateFecha.Second.ToString("00")
        ElseIf pTypTipo = enumFechaFormateada.SoloFecha Then
            ' SoloFecha followed by SoloHora produces the same layout as Completa; the import and
            ' the scheduler build a combined date-time text this way.
            Return _
                pDateFecha.Year.ToString("0000") & _
                pDateFecha.Month.ToString("00") & _
                pDateFecha.Day.ToString("00")
        ElseIf pTypTipo = enumFechaFormateada.SoloHora Then
            ' Hours use a 24-hour clock, so 2 PM becomes "14".
            Return _
                pDateFecha.Hour.ToString("00") & _
                pDateFecha.Minute.ToString("00") & _
                pDateFecha.Second.ToString("00")
        End If

        Return lStrRegresoFecha
    End Function
#End Region

#Region "Funciones de Validación del Cliente"
    ''' <summary>
    ''' Treats the client value as an address and returns True only if a request to it gets a
    ''' response. An invalid address throws in the Uri constructor and, like any network failure,
    ''' gives False. The progress window appears only in Normal mode.
    ''' </summary>
    Public Function fnBolValidoClienteID(ByVal pStrClienteID As String, ByVal pEnumModo As enumDisplayGUIMode) As Boolean
        Dim lBolRegresoResultado As Boolean
        Dim lWebRequest As System.Net.WebRequest
        Dim lWebResponse As System.Net.WebResponse
        Dim lUriCliente As Uri

        lBolRegresoResultado = False
        Try
            ' Parsed before the progress window opens, so an invalid address fails without showing
            ' it.
            lUriCliente = New Uri(pStrClienteID)
            If pEnumModo = enumDisplayGUIMode.Normal Then
                fnBolPantallaProceso("Verifying Customer ID", enumPantallaProgreso.Abrir, False, 0, 0, 0)
                fnBolPantallaProceso("Verifying Customer ID...", enumPantallaProgreso.Mensaje, False, 0, 0, 0)
            End If

            ' Realiza la petición a la dirección del cliente
            lWebRequest = System.Net.WebRequest.Create(lUriCliente)
            Application.DoEvents()
            lWebResponse = lWebRequest.GetResponse()
            ' Only reachability matters, so the response is closed without being read.
            lWebResponse.Close()
            lWebRequest = Nothing

            If pEnumModo = enumDisplayGUIMode.Normal Then
                fnBolPantallaProceso("", enumPantallaProgreso.Cerrar, False, 0, 0, 0)
            End If
            lBolRegresoResultado = True
        Catch ex As Exception
            lWebResponse = Nothing
            lWebRequest = Nothing
            ' Closes the progress window on the failure path.
            fnBolPantallaProceso("", enumPantallaProgreso.Cerrar, False, 0, 0, 0)
            lBolRegresoResultado = False
        End Try

        Return lBolRegresoResultado
    End Function
#End Region

End Module
