Imports System.Diagnostics
Imports System.IO

''' <summary>
''' Each test runs the program's own forms in a fresh folder with a fresh registry (see Driver).
''' </summary>
Public Class ProgramaTests

    ''' <summary>
    ''' Gives each run its own copy of the test folder, then runs App.Tests.exe under mono with the
    ''' scenario, reads everything it prints, and parses its "name=value" lines into a dictionary,
    ''' so each test sees only what that one run printed.
    ''' </summary>
    Friend Shared Function Roda(ByVal cenario As String) As Dictionary(Of String, String)
        Dim pasta As String = Path.Combine(Path.GetTempPath(), "cydevex-" & Guid.NewGuid().ToString("N"))
        ' HOME points at this empty subfolder, so nothing stored under the user's home by an
        ' earlier run is visible.
        Directory.CreateDirectory(Path.Combine(pasta, "home"))
        Dim origem As String = Path.GetDirectoryName(GetType(ProgramaTests).Assembly.Location)
        For Each arquivo As String In Directory.GetFiles(origem)
            File.Copy(arquivo, Path.Combine(pasta, Path.GetFileName(arquivo)))
        Next
        ' The executable path is quoted, but the scenario is not, so it can carry several
        ' arguments.
        Dim inicio As New ProcessStartInfo("mono", """" & Path.Combine(pasta, "App.Tests.exe") & """ " & cenario)
        inicio.WorkingDirectory = pasta
        inicio.UseShellExecute = False
        inicio.RedirectStandardOutput = True
        inicio.EnvironmentVariables("HOME") = Path.Combine(pasta, "home")
        ' Makes Mono ignore letter case in file paths.
        inicio.EnvironmentVariables("MONO_IOMAP") = "all"
        Dim saida As String
        Using processo As Process = Process.Start(inicio)
            ' The output is read to the end before waiting, so the child never blocks on a full
            ' pipe.
            saida = processo.StandardOutput.ReadToEnd()
            processo.WaitForExit()
        End Using
        Directory.Delete(pasta, True)
        Dim valores As New Dictionary(Of String, String)
        ' Each line is split at its first "=" only, and a trailing CR is dropped; for example
        ' "previa1.paginas=2\r" gives "previa1.paginas" → "2". Lines with no "=" or starting with
        ' "=" are skipped, and a repeated name keeps its last value.
        For Each linha As String In saida.Split(ControlChars.Lf)
            Dim i As Integer = linha.IndexOf("="c)
            If i > 0 Then valores(linha.Substring(0, i)) = linha.Substring(i + 1).TrimEnd(ControlChars.Cr)
        Next
        ' Any "erro" line fails the test with the whole output as the message.
        Assert.False(valores.ContainsKey("erro"), saida)
        Return valores
    End Function

    <Fact>
    Public Sub PrimeiraExecucaoGravaRegistroEMostraPeriodoDeTeste()
        Dim v = Roda("primeira")
        Assert.StartsWith("Programa não registrado!!! - Expira em: " & Date.Today.AddMonths(1).ToString("dd/MM/yyyy"), v("lb_REG"))
        ' Today as ddMMyy with leading zeros trimmed: 05/03/24 gives "050324", which becomes
        ' "50324".
        Assert.Equal(Date.Today.ToString("ddMMyy").TrimStart("0"c), v("reg.DI"))
        Assert.Matches("^[2-9]\d{5}$", v("reg.NI"))
        Assert.Equal("123456", v("reg.NC"))
        Assert.Equal("True", v("CadastroToolStripMenuItem"))
        Assert.Equal("True", v("RelatóriosToolStripMenuItem"))
        Assert.Equal("True", v("ImpressosToolStripMenuItem"))
    End Sub

    <Fact>
    Public Sub TesteVencidoDesligaCadastroRelatoriosEImpressos()
        Dim v = Roda("expirado")
        Assert.StartsWith("Programa não registrado!!! - Expirou em: ", v("lb_REG"))
        Assert.Equal("False", v("CadastroToolStripMenuItem"))
        Assert.Equal("False", v("RelatóriosToolStripMenuItem"))
        Assert.Equal("False", v("ImpressosToolStripMenuItem"))
        Assert.Equal("True", v("SobreToolStripMenuItem"))
    End Sub

    <Fact>
    Public Sub DoencaGravadaPeloFormularioVoltaDoBanco()
        Dim v = Roda("doencas")
        Assert.Equal("Gravação", v("mensagem"))
        Assert.Equal("Coriza/Bactéria", v("doenca.1"))
    End Sub

End Class
