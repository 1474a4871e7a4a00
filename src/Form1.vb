''' <summary>
''' Starts the RevizeQ_P.accde file under the folder in the Obrotia/SLOZKY/PROGRAMY setting, first
''' passing it a _RevizeQ_START.req path through the RevizeQ/Edit/OtevritSoubor setting. If the
''' RevQ/JEDE setting is "ANO", it stops at once. A file named on the command line is used directly
''' when it exists. Otherwise the user picks a folder and, through frmPodslozka and the shared
''' podslozka, an optional subfolder. The RevizeQ_D.nul template is then copied there as the start
''' file. Every path ends the process with End.
''' </summary>
Public Class Form1
    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim Programy As String
        Dim JedeReviz As String
        Programy = GetSetting("Obrotia", "SLOZKY", "PROGRAMY", "")
        JedeReviz = GetSetting("Obrotia", "RevQ", "JEDE", "")
        If JedeReviz = "ANO" Then
            MsgBox("Nějaká revize je již otevřená. Nelze otevřít dvě revize najednou", MsgBoxStyle.Information, "NELZE")
            End
        End If

        Try
            ' Clearing the path first means any exit before a later SaveSetting leaves no path
            ' from an earlier run.
            SaveSetting("RevizeQ", "Edit", "OtevritSoubor", "")
            Dim pozadavek As String
            pozadavek = Command()
            ' Strips enclosing quotes, so "C:\a b\x.req" becomes C:\a b\x.req; the last character
            ' is dropped without being checked.
            If Mid(pozadavek, 1, 1) = """" Then pozadavek = Mid(pozadavek, 2, Len(pozadavek) - 2)
            If FileEx(pozadavek) = 1 Then
                ' Base name plus extension must match exactly, and under the default binary
                ' comparison case also counts.
                If KratkaCesta(pozadavek) & "." & Pripona(pozadavek) <> "_RevizeQ_START.req" Then
                    MsgBox("Soubory s příponou req se jmenují jen _RevizeQ_START.req", MsgBoxStyle.Critical, "Chyba")
                    End
                End If
                SaveSetting("RevizeQ", "Edit", "OtevritSoubor", pozadavek)
                Process.Start(Programy & "\RevizeQ\RevizeQ_P.accde")
                End
            End If
            fbDLG.ShowDialog()
            ' Cancelling leaves SelectedPath empty; any path under 5 characters, such as C:\x,
            ' ends the program.
            If Len(fbDLG.SelectedPath) < 5 Then End
            ' Stays "žádnou" if frmPodslozka closes without OK, which means no subfolder.
            podslozka = "žádnou"
            frmPodslozka.ShowDialog()
            If podslozka = "žádnou" Then
                ' An existing start file is never overwritten.
                If FileEx(fbDLG.SelectedPath & "\_RevizeQ_START.req") = 1 Then
                    MsgBox("Data na tomto místě už existují.", MsgBoxStyle.Critical, "Chyba")
                    End
                End If
                FileCopy(Programy & "\RevizeQ\RevizeQ_D.nul", fbDLG.SelectedPath & "\_RevizeQ_START.req")
                SaveSetting("RevizeQ", "Edit", "OtevritSoubor", fbDLG.SelectedPath & "\_RevizeQ_START.req")
            Else
                If FileEx(fbDLG.SelectedPath & "\" & podslozka & "\_RevizeQ_START.req") = 1 Then
                    MsgBox("Data na tomto místě už existují.", MsgBoxStyle.Critical, "Chyba")
                    End
                End If
                ' A subfolder that already exists without data is used as it is.
                If FileEx(fbDLG.SelectedPath & "\" & podslozka) = 0 Then MkDir(fbDLG.SelectedPath & "\" & podslozka)
                FileCopy(Programy & "\RevizeQ\RevizeQ_D.nul", fbDLG.SelectedPath & "\" & podslozka & "\_RevizeQ_START.req")
                SaveSetting("RevizeQ", "Edit", "OtevritSoubor", fbDLG.SelectedPath & "\" & podslozka & "\_RevizeQ_START.req")
            End If

            Process.Start(Programy & "\RevizeQ\RevizeQ_P.accde")
        Catch ex As Exception
            MsgBox(Err.Description, MsgBoxStyle.Critical, "Chyba")
            End
        End Try
        End
    End Sub
End Class
