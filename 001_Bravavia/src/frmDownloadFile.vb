Imports System.Net
Imports System.IO

Public Class frmDownloadFile

    ''' <summary>
    ''' ShowDialog copies its parameters into these fields, and the Shown handler passes them to
    ''' fnBolDownloadFile.
    ''' </summary>
    Dim mIntBuffer As Integer = 0
    Dim mStrSourceTitle As String = ""
    Dim mStrSource As String = ""
    Dim mStrTarget As String = ""
    ''' <summary>
    ''' The Shown handler sets the outcome fields and ShowDialog reads them after the form closes.
    ''' The Cancel button sets mBolCancel.
    ''' </summary>
    Dim mBolDownloadOk As Boolean = False
    Dim mBolCancel As Boolean = False
    Dim mExDescarga As Exception = Nothing

    ''' <summary>
    ''' Copies the response of pStrSource into pStrTarget in chunks of up to pIntBuffer bytes,
    ''' updating labels and progress per chunk. Returns True only if not cancelled and the target
    ''' file exists.
    ''' </summary>
    Public Function fnBolDownloadFile(ByVal pIntBuffer As Integer, ByVal pStrSourceTitle As String, ByVal pStrSource As String, ByVal pStrTarget As String) As Boolean

        ' VB array bounds are inclusive, so a buffer of 4096 gives 4097 bytes; each Read fills at
        ' most 4096 of them.
        Dim wFbBuffer(pIntBuffer) As Byte
        Dim wStrmTarget As FileStream
        Dim wHwrWebSource As HttpWebRequest
        Dim wHwsWebTarget As HttpWebResponse
        Dim wStmStreamSource As Stream
        Dim wIntBytesRead As Integer = 0
        Dim wIntBytesWriten As Integer = 0
        Dim wFbReduceBuffer() As Byte


        fnBolDownloadFile = False

        wHwrWebSource = WebRequest.Create(pStrSource)
        wHwsWebTarget = wHwrWebSource.GetResponse
        wStmStreamSource = wHwsWebTarget.GetResponseStream

        ' This creates the update directory, not necessarily the target's own folder.
        If Not IO.Directory.Exists(modBravavia.typApplicationUpdate.UpdateDirectory) Then
            IO.Directory.CreateDirectory(modBravavia.typApplicationUpdate.UpdateDirectory)
        End If

        If IO.File.Exists(pStrTarget) Then
            IO.File.Delete(pStrTarget)
        End If

        wStrmTarget = New FileStream(pStrTarget, FileMode.Create, FileAccess.Write)

        lblSource.Text = pStrSourceTitle
        lblTarget.Text = pStrTarget
        ' Sin Content-Length (respuesta en partes) ContentLength es -1: la barra queda en cero.
        pbAvance.Maximum = Math.Max(wHwsWebTarget.ContentLength, 0)
        pbAvance.Minimum = 0

        Try
            ' The loop ends when Read returns 0 at end of stream, or once Cancel has set
            ' mBolCancel.
            Do While wIntBytesRead <> -1 And Not mBolCancel
                wIntBytesRead = wStmStreamSource.Read(wFbBuffer, 0, pIntBuffer)

                If wIntBytesRead = 0 Then Exit Do

                wIntBytesWriten = wIntBytesWriten + wIntBytesRead

                'Cargamos la Barra de progreso y el Label de Kbytes cargados y el total.
                lblStatus.Text = FormatNumber(wIntBytesWriten / 1024 / 1024, 2) & " Mb. of " & FormatNumber(wHwsWebTarget.ContentLength / 1024 / 1024, 2) & " Mb."
                ' Clamped so that a body longer than ContentLength, or an unknown length with
                ' Maximum 0, never sets Value above Maximum.
                pbAvance.Value = Math.Min(wIntBytesWriten, pbAvance.Maximum)

                ' Pumps window messages so the labels repaint and a Cancel click can run between
                ' chunks.
                Application.DoEvents()

                ' A short read, such as 300 bytes, is copied into a new 301-element array, and
                ' only those 300 bytes are written.
                If wIntBytesRead < pIntBuffer Then
                    ReDim wFbReduceBuffer(wIntBytesRead)
                    System.Array.Copy(wFbBuffer, wFbReduceBuffer, wIntBytesRead)

                    wStrmTarget.Write(wFbReduceBuffer, 0, wIntBytesRead)

                    Erase wFbReduceBuffer
                Else
                    wStrmTarget.Write(wFbBuffer, 0, wIntBytesRead)
                End If

                System.Array.Clear(wFbBuffer, 0, wIntBytesRead)

            Loop
        Finally
            ' Both streams are closed even if Read or Write throws. The exception then reaches the
            ' Shown handler.
            wStrmTarget.Close()
            wStmStreamSource.Close()
        End Try

        Erase wFbBuffer

        ' A cancelled download deletes the partial file and reports False.
        If mBolCancel Then
            If IO.File.Exists(pStrTarget) Then
                IO.File.Delete(pStrTarget)
            End If

            fnBolDownloadFile = False
        Else
            If IO.File.Exists(pStrTarget) Then
                fnBolDownloadFile = True
            End If
        End If

    End Function

    Public Overloads Function ShowDialog(ByVal pIntBuffer As Integer, ByVal pStrSourceTitle As String, _
                                         ByVal pStrSource As String, ByVal pStrTarget As String, ByVal pIntShowMode As Integer) As Boolean

        mIntBuffer = pIntBuffer
        mStrSourceTitle = pStrSourceTitle
        mStrSource = pStrSource
        mStrTarget = pStrTarget

        If pIntShowMode = enumFormShow.Modeless Then
            Me.Show()
        ElseIf pIntShowMode = enumFormShow.Modal Then
            Me.ShowDialog()
        End If
        ' Una falla de la descarga se lanza aquí, con el diálogo ya cerrado, y no desde Shown.
        If Not IsNothing(mExDescarga) Then Throw mExDescarga

        Return mBolDownloadOk

    End Function

    Private Sub frmDownloadFile_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub


    ''' <summary>
    ''' Runs the whole download on the UI thread once the form is visible. Any exception is kept for
    ''' ShowDialog to rethrow.
    ''' </summary>
    Private Sub frmDownloadFile_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        Try
            mBolDownloadOk = fnBolDownloadFile(mIntBuffer, mStrSourceTitle, mStrSource, mStrTarget)
        Catch ex As Exception
            mExDescarga = ex
        End Try
        ' Se cierra ya dentro del ciclo del diálogo: Mono activa la forma después de Shown, y la
        ' forma se libera al cerrar (FormClosing).
        Me.BeginInvoke(New MethodInvoker(AddressOf Me.Close))
    End Sub


    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        mBolCancel = True
    End Sub

    Private Sub frmDownloadFile_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub
End Class
