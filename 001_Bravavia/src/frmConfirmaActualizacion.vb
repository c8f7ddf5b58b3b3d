''' <summary>
''' Shows release notes loaded as plain text from the file at pStrReleaseNotes, plus a question, and
''' reports the user's choice: Yes for download or Cancel. ShowDialog stores both values before
''' showing the form, so Load can fill the controls. Each button records its answer and closes the
''' form.
''' </summary>
Public Class frmConfirmaActualizacion

    Private mStrReleaseNotes As String = ""
    Private mStrPregunta As String = ""
    Private mMbrResultado As MsgBoxResult

    Public Overloads Function ShowDialog(ByVal pStrReleaseNotes As String, _
                                         ByVal pStrPregunta As String, _
                                         ByVal pIntShowMode As Integer) As MsgBoxResult
        mStrReleaseNotes = pStrReleaseNotes
        mStrPregunta = pStrPregunta

        If pIntShowMode = enumFormShow.Modeless Then
            Me.Show()
        ElseIf pIntShowMode = enumFormShow.Modal Then
            Me.ShowDialog()
        End If
        ' In modal mode this is the clicked button's answer. Otherwise, or if the form was closed
        ' without a button, it keeps its default value.
        Return mMbrResultado
    End Function
    Private Sub btnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancelar.Click
        mMbrResultado = MsgBoxResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnDescargar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDescargar.Click
        mMbrResultado = MsgBoxResult.Yes
        Me.Close()
    End Sub

    Private Sub frmConfirmaActualizacion_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Me.Dispose()
    End Sub

    Private Sub frmConfirmaActualizacion_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        txtReleaseNotes.LoadFile(mStrReleaseNotes, RichTextBoxStreamType.PlainText)
        lblPregunta.Text = mStrPregunta
    End Sub

    Private Sub txtReleaseNotes_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtReleaseNotes.KeyPress
        ' Replacing each typed character with a null char keeps the user from editing the notes.
        e.KeyChar = ChrW(0)
    End Sub
End Class
