''' <summary>
''' Asks for a subfolder name inside Form1's chosen folder and leaves it in podslozka for Form1 to
''' read after ShowDialog.
''' </summary>
Public Class frmPodslozka


    Private Sub frmPodslozka_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Text = "...ve složce " & Form1.fbDLG.SelectedPath
        Catch ex As Exception
        End Try

    End Sub

    Private Sub cmdOK_Click(sender As Object, e As EventArgs) Handles cmdOK.Click
        podslozka = "žádnou"
        ' Names of one character are ignored, keeping "žádnou".
        If Len(txtPodslozka.Text) > 1 Then podslozka = txtPodslozka.Text
        Close()
    End Sub
End Class
