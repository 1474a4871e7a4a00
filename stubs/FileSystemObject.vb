' Stand-in for Windows' scripting runtime (Scripting.FileSystemObject), which has no COM here:
' CreateObject("Scripting.FileSystemObject") makes this class of the program. It holds only the
' members that Module1 calls, working on paths with \ or /.
<System.Runtime.InteropServices.ProgId("Scripting.FileSystemObject")>
Public Class FileSystemObject
    ' "C:\x\_RevizeQ_START.req" gives "_RevizeQ_START.req".
    Private Function Jmeno(Cesta As String) As String
        Return Mid(Cesta, Konec(Cesta) + 1)
    End Function

    ' Position of the last \ or /, 0 if there is none.
    Private Function Konec(Cesta As String) As Integer
        Return Math.Max(InStrRev(Cesta, "\"), InStrRev(Cesta, "/"))
    End Function

    Public Function GetBaseName(Cesta As String) As String
        Dim Nazev As String = Jmeno(Cesta)
        If InStrRev(Nazev, ".") = 0 Then Return Nazev
        Return Left(Nazev, InStrRev(Nazev, ".") - 1)
    End Function

    Public Function GetExtensionName(Cesta As String) As String
        Dim Nazev As String = Jmeno(Cesta)
        If InStrRev(Nazev, ".") = 0 Then Return ""
        Return Mid(Nazev, InStrRev(Nazev, ".") + 1)
    End Function

    ' The parent folder of "C:\a\b" is "C:\a".
    Public Function GetParentFolderName(Cesta As String) As String
        If Konec(Cesta) = 0 Then Return ""
        Return Left(Cesta, Konec(Cesta) - 1)
    End Function
End Class
