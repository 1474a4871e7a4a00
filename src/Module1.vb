''' <summary>
''' Holds podslozka, which frmPodslozka sets and Form1 reads, plus path helpers that trap every
''' error with On Error and return 0 or "" instead of raising.
''' </summary>
Module Module1
    Public pubSoubor As String
    Public podslozka As String
    Function FileEx(Soubor As String) As Integer
        On Error GoTo konec
        ' GetAttr raises for a missing path, jumping to konec; folders also count, which Form1
        ' relies on for the subfolder check.
        GetAttr(Soubor)
        Return 1
konec:
        Return 0
    End Function

    Function KratkaCesta(Soubor As String) As String
        On Error GoTo konec
        Dim FSO As Object
        FSO = CreateObject("Scripting.FileSystemObject")
        Return FSO.GetBaseName(Soubor)
konec:
        Return ""
    End Function

    Function Pripona(Soubor As String) As String
        On Error GoTo konec
        Dim FSO As Object
        FSO = CreateObject("Scripting.FileSystemObject")
        Return FSO.GetExtensionName(Soubor)
konec:
        Return ""
    End Function

    Function nadrazenaSlozka(Soubor As String) As String
        On Error GoTo konec
        Dim FSO As Object
        FSO = CreateObject("Scripting.FileSystemObject")
        ' Drops the last character first, so C:\a\b\ gives C:\a; an empty string makes Left fail
        ' and returns "".
        Return FSO.GetParentFolderName(Left(Soubor, Len(Soubor) - 1))
konec:
        Return ""
    End Function

End Module
