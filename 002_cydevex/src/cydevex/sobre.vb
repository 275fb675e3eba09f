Imports Microsoft.Win32
Imports System.Management

Namespace CYDEVEX
''' <summary>
''' About window for the registration scheme. Field initializers read three registry values (stored
''' as binary digit strings) as the form is created. Load then shows the install date, the version
''' and an installation number made of NI plus the MAC address. The register button encodes NI with
''' NiNc and compares the result with the stored NC or with user input. A match entered by the user
''' is written back to NC in binary, and the application exits.
''' </summary>
Public Class sobre

    Dim configChave As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\CYDEVEX")
    ''' <summary>
    ''' Values arrive as strings of 0/1 digits, the same format bt_registrar writes with
    ''' Convert.ToString(x, 2).
    ''' </summary>
    Dim valor_ni As Integer = BinToDec(configChave.GetValue("NI")) 'Variável para receber o valor binário convertido para número inteiro
    Dim valor_di As Integer = BinToDec(configChave.GetValue("DI")) 'Variável para receber o valor binário convertido para número inteiro
    Dim valor_nc As Integer = BinToDec(configChave.GetValue("NC")) 'Variável para receber o valor binário convertido para número inteiro


    ''' <summary>
    ''' The fields were already read during construction, so the key can be closed before anything
    ''' else runs.
    ''' </summary>
    Private Sub sobre_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Fecha o subkey de leitura do Registro
        configChave.Close()

        'Carrega o MacAddress da maquina
        Dim Mac As String = String.Empty
        Dim ManagementClass As New ManagementClass("Win32_NetworkAdapterConfiguration")
        Dim Instances As ManagementObjectCollection = ManagementClass.GetInstances()
        For Each Instance As ManagementBaseObject In Instances
            ' Only the first IP-enabled adapter sets Mac; later adapters are skipped once it is
            ' non-empty.
            If Mac.Equals(String.Empty) Then
                If CBool(Instance("IPEnabled")) Then Mac = Instance("MacAddress").ToString()
                Instance.Dispose()
            End If
            Mac = Mac.Replace(":", String.Empty)
        Next

        If Mac = "" Then Mac = 731982465

        'Carrega dados sobre a versão do programa
        If valor_di.ToString.Length = 5 Then
            Label_dtinstalacao.Text = "Data de Instalação: " + valor_di.ToString.Substring(0, 1) + "/" + valor_di.ToString.Substring(1, 2) + "/" + valor_di.ToString.Substring(3, 2)
        Else
            Label_dtinstalacao.Text = "Data de Instalação: " + valor_di.ToString.Substring(0, 2) + "/" + valor_di.ToString.Substring(2, 2) + "/" + valor_di.ToString.Substring(4, 2)
        End If
        Label_versao.Text = "Versão: " + My.Application.Info.Version.ToString
        Label_ni.Text = "Número de Instalação: " & valor_ni & "-" & Mac

    End Sub


    'Função para converter valor binário para decimal
    Function BinToDec(ByVal bin As String) As Long
        Dim LenMax As Integer
        Dim Expoente As Integer
        LenMax = Len(bin)
        For Expoente = 1 To LenMax
            BinToDec = BinToDec + CDbl(Mid(bin, Len(bin) - Expoente + 1, 1)) * 2 ^ (Expoente - 1)
        Next Expoente
    End Function


    'Método para codificar o número de instalação
    Function NiNc(ByVal ch As String)
        Dim vetNinc() As Integer = New Integer(5) {}
        Dim cont As Boolean = True
        For j As Integer = 0 To ch.Length - 1
            If cont Then
                vetNinc(j) = 8 - CDbl((ch.Substring(j, 1))) + 1
                cont = False
            Else
                vetNinc(j) = 8 - CDbl((ch.Substring(j, 1))) + 2
                cont = True
            End If
        Next
        Dim saida As String = vetNinc(0).ToString & vetNinc(1).ToString & vetNinc(2).ToString & vetNinc(3).ToString & vetNinc(4).ToString & vetNinc(5).ToString
        Return saida
    End Function

    'Evento de edição de clique
    Private Sub bt_OK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_OK.Click

        'Fecha a janela
        Me.Close()

    End Sub

    Private Sub bt_registrar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_registrar.Click

        ' The NiNc string is compared against the integer NC, which was decoded from binary at
        ' construction.
        If NiNc(valor_ni) = valor_nc Then
            MessageBox.Show("O programa CYDEVEX já esta registrado")
        Else
            Dim chave As Object = InputBox("Entre em contato para obter o Número de Registro, lembre-se de informar o Número de Instalação." + vbLf + vbLf + vbLf + _
            "Digite o Número de Registro e clique em OK:", "Registro...")

            If Trim(chave) = NiNc(valor_ni) Then
                Dim Chave1 As RegistryKey = Registry.CurrentUser.OpenSubKey("Software", True)
                Dim Chave2 As RegistryKey = Chave1.CreateSubKey("CYDEVEX")
                ' NC is saved in binary so that BinToDec can read it back on the next start.
                Chave2.SetValue("NC", Convert.ToString(CInt(NiNc(valor_ni)), 2))
                Chave1.Close()
                Chave2.Close()
                MessageBox.Show("Registrado com Sucesso!!! O Programa vai ser fechado, abra ele novamente!!!")
                ' Exiting forces a restart, because the registry values are only read when the
                ' form is constructed.
                Application.Exit()
            Else
                MessageBox.Show("Número de Registro incorreto!!!")
                Me.Close()
            End If
        End If


    End Sub

End Class
End Namespace
