Option Explicit On
Option Strict On

Imports System
Imports System.IO
Imports System.Security
Imports System.Security.Cryptography
Imports Microsoft.VisualBasic
Imports Intellisync.clsIntellisyncKeyMaker
Imports System.Windows.Forms

Public Module modIntelliSyncKeymaker

    Public Structure typRuntimeParametersKeyMaker
        Public Const ApplicationName As String = "Intellisync Keymaker"
    End Structure

    Public Const gIntVersionLicencia As Integer = 0
    Public Const gIntDiasAvisoVencimiento As Integer = 7
    ''' <summary>
    ''' New Integer(19) gives 20 elements, indexes 0 to 19.
    ''' </summary>
    Public gIntAlgoritmoEncriptacion() As Integer = New Integer(19) {}
    Public gIntAlgoritmoEncriptacionPwd() As Integer = New Integer(19) {}
    Public gClsLicencia As New clsIntellisyncKeyMaker.clsLicencia(gIntAlgoritmoEncriptacion, gIntAlgoritmoEncriptacionPwd)

    Public gTypDatoRegistro As New clsIntellisyncKeyMaker.clsLicencia.typDatosRegistro
    Public gTypInformacionRegistro As New clsIntellisyncKeyMaker.clsLicencia.typInformacionRegistro

    Public Function fnStrGuardaArchivo(ByVal pBolAgregarExtension As Boolean, ByVal pStrExtensionDefault As String, ByVal pStrFiltroExtension As String, ByVal pStrTituloDialogo As String) As String

        Dim DialogFile As DialogResult = DialogResult.None
        Dim LocFileName As String = ""

        ' The dialog lives on frmMenuPrincipal and is shared between calls, so Reset clears
        ' settings left by an earlier call.
        Call frmMenuPrincipal.dlgSaveFile.Reset()
        frmMenuPrincipal.dlgSaveFile.CheckPathExists = True
        frmMenuPrincipal.dlgSaveFile.OverwritePrompt = True
        frmMenuPrincipal.dlgSaveFile.SupportMultiDottedExtensions = False
        frmMenuPrincipal.dlgSaveFile.AddExtension = pBolAgregarExtension   'En caso de que se requiera validar que agregue extensión del archivo.
        frmMenuPrincipal.dlgSaveFile.DefaultExt = pStrExtensionDefault     'Tipo de extensión.
        frmMenuPrincipal.dlgSaveFile.Filter = pStrFiltroExtension          'La extensión que se esta esperando
        frmMenuPrincipal.dlgSaveFile.Title = pStrTituloDialogo             'El titulo de la ventana de dialogo
        DialogFile = frmMenuPrincipal.dlgSaveFile.ShowDialog()             'Muestra verdadero.
        If DialogFile = Windows.Forms.DialogResult.OK Then                 'Si el SHOW del CONTROL (Encontro uno) y presiono OK.
            LocFileName = frmMenuPrincipal.dlgSaveFile.FileName             'La variable pasa a tener la ruta y archivo elegido
        Else
            ' Cancel or closing the dialog returns an empty string.
            LocFileName = ""
        End If
        fnStrGuardaArchivo = LocFileName

    End Function

    Public Function fnBolCreaArchivoTexto(ByVal pStrNombreArchivo As String, ByVal pStrRenglones() As String) As Boolean

        Dim SW As StreamWriter = Nothing
        Dim LocIntContador As Integer = 0
        Dim LocEx As Exception
        fnBolCreaArchivoTexto = False
        ' Any failure, including a Nothing array, returns False with no message. An empty array
        ' writes an empty file and returns True.
        Try
            ' Replaces any existing file of that name.
            SW = File.CreateText(pStrNombreArchivo)             'Crea el Archivo físicamente y el Objeto StreamWriter

            For LocIntContador = 0 To (pStrRenglones.Length - 1)
                SW.WriteLine(pStrRenglones(LocIntContador))
            Next
            SW.Close()
            fnBolCreaArchivoTexto = True
        Catch LocEx
            If Not IsNothing(SW) Then SW.Close()
            fnBolCreaArchivoTexto = False
        End Try
    End Function

    Public Function fnStrAbreArchivo(ByVal pBolAgregarExtension As Boolean, ByVal pStrExtensionDefault As String, ByVal pStrFiltroExtension As String, ByVal pStrTituloDialogo As String) As String

        Dim DialogFile As DialogResult = DialogResult.None
        Dim LocFileName As String = ""

        Call frmMenuPrincipal.dlgOpenFile.Reset()
        frmMenuPrincipal.dlgOpenFile.AddExtension = pBolAgregarExtension   'En caso de que se requiera validar que agregue extensión del archivo.
        frmMenuPrincipal.dlgOpenFile.Filter = pStrFiltroExtension          'La extensión que se esta esperando
        ' FilterIndex is 1-based, so 1 selects the first filter pair.
        frmMenuPrincipal.dlgOpenFile.FilterIndex = 1                       'Se usa en caso de tener varios tipos de selección de extensión. Aunque si existen varios no es importante este parámetro
        frmMenuPrincipal.dlgOpenFile.Title = pStrTituloDialogo             'El titulo de la ventana de dialogo
        frmMenuPrincipal.dlgOpenFile.Multiselect = False

        DialogFile = frmMenuPrincipal.dlgOpenFile.ShowDialog()             'Muestra verdadero.

        If DialogFile = Windows.Forms.DialogResult.OK Then                 'Si el SHOW del CONTROL (Encontro uno) y presiono OK.
            LocFileName = frmMenuPrincipal.dlgOpenFile.FileName             'La variable pasa a tener la ruta y archivo elegido
        End If
        fnStrAbreArchivo = LocFileName
    End Function

    Public Function fnStrLeeArchivoTexto(ByVal pStrNombreArchivo As String) As String()

        Dim sr As System.IO.StreamReader
        Dim LocLineasArchivo() As String = Nothing
        Dim LocIntContador As Integer = 0
        Dim LocEx As Exception
        Try
            sr = System.IO.File.OpenText(pStrNombreArchivo)              'Abre el Archivo Físico y lo pone en el objeto StreamReader
            LocIntContador = 0
            LocLineasArchivo = Nothing
            ' The body runs once before the end test, so an empty file yields a one-element array
            ' holding Nothing rather than an empty array.
            Do
                ReDim Preserve LocLineasArchivo(LocIntContador)
                LocLineasArchivo(LocIntContador) = sr.ReadLine()        'Lee renglón del archivo físico
                LocIntContador = LocIntContador + 1                     'Incrementa el contador de renglones
            Loop Until sr.EndOfStream                                   'Si llego al final del archivo termina de ejecutar el DO-LOOP
            sr.Close()
            fnStrLeeArchivoTexto = LocLineasArchivo

        Catch LocEx
            ' Any read failure returns Nothing, so callers must test for it before indexing.
            fnStrLeeArchivoTexto = Nothing
            MsgBox("El archivo llave no pudo ser leido satisfactoriamente." & vbNewLine & vbNewLine & " Mensaje Extendido: " & LocEx.Message, MsgBoxStyle.Critical, "Intellisync Keymaker")
        End Try

    End Function

    Public Function fnSglGetNumericVersionApplication() As Single
        ' La misma conversión que la versión en texto del servidor, sin que una parte de 10 o más pase a la anterior.
        Return fnSglGetNumericVersionString(My.Application.Info.Version.ToString())
    End Function

    Public Function fnSglGetNumericVersionString(ByVal pStrVersion As String) As Single

        Dim LocStrNumericVersion As String = ""
        Dim LocIntContador As Integer = 0
        Dim LocStrCaracter As String = ""
        Dim LocBolPrimerPunto As Boolean = True

        For LocIntContador = 1 To Len(pStrVersion)
            LocStrCaracter = Mid(pStrVersion, LocIntContador, 1)
            Select Case LocStrCaracter
                Case "."
                    If LocBolPrimerPunto Then

                        LocStrNumericVersion = LocStrNumericVersion & LocStrCaracter

                        LocBolPrimerPunto = False
                    End If
                Case Else
                    LocStrNumericVersion = LocStrNumericVersion & LocStrCaracter
            End Select
        Next

        fnSglGetNumericVersionString = CSng(Val(LocStrNumericVersion))

    End Function

End Module
