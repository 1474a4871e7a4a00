Imports System.IO
Imports Xunit

''' <summary>The jobs of StartRevizeQ, one test each, then the rules and error paths they rest on.</summary>
Public Class JobTests
    ''' <summary>
    ''' Drives StartRevizeQ end to end: each test makes a fresh Beh with its own HOME, may place
    ''' data there, starts the program with or without a path, answers its dialogs through xdotool
    ''' and then checks the result. Outcomes are judged in two ways. Otevreno wants the process
    ''' ended, OtevritSoubor in the settings equal to the path, and the stub report application's
    ''' output line. Zprava wants a message box of the given title and no output at all. Dialog
    ''' steps must follow Start in the order the program shows them, since each Okno call waits
    ''' about 20 seconds for its window and then throws. Sablona is read once from the stubs
    ''' template, so new report files can be compared with it as text.
    ''' </summary>
    Private Shared ReadOnly Sablona As String = File.ReadAllText(Path.Combine(Beh.Koren, "stubs/RevizeQ/RevizeQ_D.nul"))

    ' Puts old data at Slozka\_RevizeQ_START.req and returns its path.
    Private Shared Function Data(Slozka As String) As String
        Directory.CreateDirectory(Slozka)
        Dim Cesta = Path.Combine(Slozka, "_RevizeQ_START.req")
        ' This content differs from the template, so the Job6 tests can tell that the file was
        ' left untouched.
        File.WriteAllText(Cesta, "stará data")
        Return Cesta
    End Function

    ' Checks that the report application was started on the path stored in OtevritSoubor.
    Private Shared Sub Otevreno(b As Beh, Cesta As String)
        Assert.True(b.Skoncil())
        Assert.Equal(Cesta, b.OtevritSoubor())
        Assert.Contains("RevizeQ_P.accde otevírá: " & Cesta, b.Vystup)
    End Sub

    ' Checks that a message box of that title came, and that after OK nothing was started.
    Private Shared Sub Zprava(b As Beh, Titulek As String)
        b.Okno("^" & Titulek & "$")
        b.Klikni("^OK$")
        Assert.True(b.Skoncil())
        ' Empty output means the stub report application never printed its opening line, so it was
        ' not started.
        Assert.Equal("", b.Vystup)
    End Sub

    <Fact>
    Public Sub Job1_OpensExistingReport()
        Using b As New Beh
            Dim Cesta = Data(Path.Combine(b.Home, "a"))
            b.Start(Cesta)
            Otevreno(b, Cesta)
        End Using
    End Sub

    <Fact>
    Public Sub Job1_QuotedPathIsUnquoted()
        Using b As New Beh
            Dim Cesta = Data(Path.Combine(b.Home, "a b"))
            b.Start(Cesta) ' mono hands a path with a space on in quotes
            Otevreno(b, Cesta)
        End Using
    End Sub

    <Fact>
    Public Sub Job2_OtherReqFileIsRefused()
        Using b As New Beh
            Dim Cesta = Path.Combine(b.Home, "jina.req")
            File.WriteAllText(Cesta, "")
            b.Start(Cesta)
            Zprava(b, "Chyba")
            ' Here the value is an empty string, not Nothing: the settings file exists and holds
            ' an empty OtevritSoubor, unlike in Job3.
            Assert.Equal("", b.OtevritSoubor())
        End Using
    End Sub

    <Fact>
    Public Sub Job3_ReportAlreadyOpen()
        Using b As New Beh
            ' The RevQ JEDE flag is set to ANO before Start, which the program takes as the report
            ' already running.
            b.Nastav("Obrotia", "RevQ", "JEDE", "ANO")
            b.Start(Data(Path.Combine(b.Home, "a")))
            Zprava(b, "NELZE")
            ' Nothing means values.xml was never written, so no setting was touched.
            Assert.Null(b.OtevritSoubor())
        End Using
    End Sub

    <Fact>
    Public Sub Job4_NewReportInChosenFolder()
        Using b As New Beh
            b.Start()
            b.VyberHome()
            ' Waits for the confirmation that names the chosen folder before its OK is clicked.
            b.Okno("^\.\.\.ve slo.+ce " & b.Home & "$") ' xdotool's patterns take no ž
            b.Klikni("^OK$")
            ' The expected path joins with \ as the program builds it, while the file check below
            ' uses Path.Combine.
            Otevreno(b, b.Home & "\_RevizeQ_START.req")
            Assert.Equal(Sablona, File.ReadAllText(Path.Combine(b.Home, "_RevizeQ_START.req")))
        End Using
    End Sub

    <Fact>
    Public Sub Job4_OneCharacterEntryMeansNoSubfolder()
        Using b As New Beh
            b.Start()
            b.VyberHome()
            b.Podslozka("x")
            Otevreno(b, b.Home & "\_RevizeQ_START.req")
            ' A one-character entry counts as no subfolder, so the report lands in HOME itself and
            ' no x folder is made.
            Assert.False(Directory.Exists(Path.Combine(b.Home, "x")))
        End Using
    End Sub

    <Fact>
    Public Sub Job5_NewReportInNewSubfolder()
        Using b As New Beh
            b.Start()
            b.VyberHome()
            b.Podslozka("Revize 2026")
            Otevreno(b, b.Home & "\Revize 2026\_RevizeQ_START.req")
            Assert.Equal(Sablona, File.ReadAllText(Path.Combine(b.Home, "Revize 2026", "_RevizeQ_START.req")))
        End Using
    End Sub

    <Fact>
    Public Sub Job5_ExistingSubfolderWithoutDataIsUsed()
        Using b As New Beh
            Directory.CreateDirectory(Path.Combine(b.Home, "Revize"))
            b.Start()
            b.VyberHome()
            b.Podslozka("Revize")
            Otevreno(b, b.Home & "\Revize\_RevizeQ_START.req")
        End Using
    End Sub

    <Fact>
    Public Sub Job6_ExistingDataIsNotOverwritten()
        Using b As New Beh
            Dim Cesta = Data(b.Home)
            b.Start()
            b.VyberHome()
            ' Confirms the chosen folder; the refusal comes only after this step.
            b.Klikni("^OK$")
            Zprava(b, "Chyba")
            Assert.Equal("stará data", File.ReadAllText(Cesta))
        End Using
    End Sub

    <Fact>
    Public Sub Job6_ExistingDataInSubfolderIsNotOverwritten()
        Using b As New Beh
            Dim Cesta = Data(Path.Combine(b.Home, "Revize"))
            b.Start()
            b.VyberHome()
            b.Podslozka("Revize")
            Zprava(b, "Chyba")
            Assert.Equal("stará data", File.ReadAllText(Cesta))
        End Using
    End Sub

    <Fact>
    Public Sub Job7_CancelEndsWithNothingWritten()
        Using b As New Beh
            b.Start()
            b.Klikni("^Cancel$")
            Assert.True(b.Skoncil())
            Assert.Equal("", b.OtevritSoubor())
            ' Searches all subfolders, so no .req file may be left anywhere under HOME.
            Assert.Empty(Directory.GetFiles(b.Home, "*.req", SearchOption.AllDirectories))
        End Using
    End Sub

    <Fact>
    Public Sub Job7_MissingTemplateShowsError()
        ' PROGRAMY points at the system temp folder instead of stubs/, where RevizeQ/RevizeQ_D.nul
        ' lives.
        Using b As New Beh(Path.GetTempPath())
            b.Start()
            b.VyberHome()
            b.Klikni("^OK$")
            Zprava(b, "Chyba")
            Assert.False(File.Exists(Path.Combine(b.Home, "_RevizeQ_START.req")))
        End Using
    End Sub
End Class
