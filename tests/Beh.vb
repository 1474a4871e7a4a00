Imports System.IO
Imports System.Threading

''' <summary>
''' One run of the built StartRevizeQ.exe under mono, as the README's start command does it: its own
''' HOME (so its own settings), PROGRAMY pointing at stubs/, MONO_IOMAP=all; dialogs are answered with
''' xdotool on the display the tests run on.
''' </summary>
Public Class Beh
    Implements IDisposable

    Public Shared ReadOnly Koren As String = Path.GetFullPath(Path.Combine(AppContext.BaseDirectory, "../../../.."))
    Public ReadOnly Home As String = Directory.CreateTempSubdirectory("revq").FullName
    Public Vystup As String
    Private Proces As Process

    Public Sub New(Optional Programy As String = Nothing)
        Nastav("Obrotia", "SLOZKY", "PROGRAMY", If(Programy, Path.Combine(Koren, "stubs")))
    End Sub

    Public Sub Nastav(ParamArray Hodnoty As String())
        Spust(Path.Combine(Koren, "stubs/nastav"), Hodnoty).WaitForExit()
    End Sub

    Public Sub Start(ParamArray Argumenty As String())
        Proces = Spust("mono", {Path.Combine(Koren, "src/bin/Debug/net48/StartRevizeQ.exe")}.Concat(Argumenty))
    End Sub

    Private Function Spust(Program As String, Argumenty As IEnumerable(Of String)) As Process
        Dim Info As New ProcessStartInfo(Program, Argumenty) With {.RedirectStandardOutput = True}
        Info.Environment("HOME") = Home
        Info.Environment("MONO_IOMAP") = "all"
        Return Process.Start(Info)
    End Function

    ''' <summary>Waits for a shown window whose name fits the pattern and returns its id.</summary>
    Public Function Okno(Vzor As String) As String
        For i = 1 To 100
            Dim Hledani = Process.Start(New ProcessStartInfo("xdotool", {"search", "--onlyvisible", "--name", Vzor}) With {.RedirectStandardOutput = True})
            Dim Id = Hledani.StandardOutput.ReadToEnd().Trim()
            If Id <> "" Then Return Id.Split(vbLf).Last()
            Thread.Sleep(200)
        Next
        Throw New TimeoutException("No window " & Vzor)
    End Function

    Public Sub Klikni(Vzor As String, Optional X As Integer = 5, Optional Y As Integer = 5)
        Process.Start("xdotool", {"mousemove", "--window", Okno(Vzor), CStr(X), CStr(Y), "click", "1"}).WaitForExit()
        Thread.Sleep(300)
    End Sub

    ''' <summary>Chooses HOME ("Personal") in the folder dialog.</summary>
    Public Sub VyberHome()
        Klikni("^Browse For Folder$", 100, 87)
        Klikni("^OK$")
    End Sub

    ''' <summary>Answers frmPodslozka with the entry given and OK.</summary>
    Public Sub Podslozka(Text As String)
        Process.Start("xdotool", {"mousemove", "--window", Okno("dnou$"), "5", "5", "key", "ctrl+a", "type", Text}).WaitForExit()
        Klikni("^OK$")
    End Sub

    ''' <summary>True when the process has ended; its output is then in Vystup.</summary>
    Public Function Skoncil() As Boolean
        If Not Proces.WaitForExit(20000) Then Return False
        Vystup = Proces.StandardOutput.ReadToEnd()
        Return True
    End Function

    ''' <summary>RevizeQ/Edit/OtevritSoubor as stored, Nothing when never written.</summary>
    Public Function OtevritSoubor() As String
        Dim Soubor = Path.Combine(Home, ".mono/registry/CurrentUser/software/vb and vba program settings/revizeq/edit/values.xml")
        If Not File.Exists(Soubor) Then Return Nothing
        Return XDocument.Load(Soubor).Root.Elements("value").Single(Function(v) v.@name = "OtevritSoubor").Value
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Proces IsNot Nothing AndAlso Not Proces.HasExited Then Proces.Kill(True)
        Directory.Delete(Home, True)
    End Sub
End Class
