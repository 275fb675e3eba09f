Imports System.Globalization
Imports System.Threading
Imports Microsoft.Win32

''' <summary>
''' The program runs in a process of its own for each test: Application.StartupPath, where it keeps
''' bdccp.mdb, is the folder of the running exe, and Mono keeps HKEY_CURRENT_USER under $HOME. The test
''' copies this exe beside App.exe into a new folder and starts it there with a scenario name; the
''' scenario drives the program's forms as a user would and prints what it sees, "name=value" a line.
''' </summary>
Public Module Driver

    Public Function Main(ByVal args() As String) As Integer
        ' The program reads and writes dates day first, as on the Brazilian machines it was made for.
        Thread.CurrentThread.CurrentCulture = CultureInfo.GetCultureInfo("pt-BR")
        Try
            Select Case args(0)
                Case "primeira"
                    MostraMenu()
                Case "expirado"
                    ' Installed 40 days ago, stored as the program stores it: ddMMyy as binary digits.
                    Dim chave As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\CYDEVEX")
                    chave.SetValue("DI", Convert.ToString(CInt(Date.Today.AddDays(-40).ToString("ddMMyy")), 2))
                    chave.SetValue("NI", Convert.ToString(234567, 2))
                    chave.SetValue("NC", Convert.ToString(123456, 2))
                    chave.Close()
                    MostraMenu()
                Case "doencas"
                    GravaDoenca()
                Case "relatorio", "etiquetas", "copia", "pdf", "logo"
                    Relatorios.Roda(args)
                Case Else
                    If Formularios.Roda(args(0)) Then Return 0
                    Console.WriteLine("erro=cenário desconhecido " & args(0))
                    Return 2
            End Select
            Return 0
        Catch ex As Exception
            Console.WriteLine("erro=" & ex.ToString.Replace(vbLf, " | "))
            Return 1
        End Try
    End Function

    Private Sub MostraMenu()
        Dim menu As New CYDEVEX.Menu
        menu.Show()
        Application.DoEvents()
        Console.WriteLine("lb_REG=" & menu.Controls.Find("lb_REG", True)(0).Text)
        For Each item As ToolStripItem In menu.MainMenuStrip.Items
            Console.WriteLine(item.Name & "=" & item.Enabled.ToString)
        Next
        Dim chave As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\CYDEVEX")
        For Each nome As String In chave.GetValueNames
            Console.WriteLine("reg." & nome & "=" & Convert.ToInt32(CStr(chave.GetValue(nome)), 2).ToString)
        Next
        menu.Close()
    End Sub

    ''' <summary>
    ''' Menu, Cadastro, Doenças: a new record typed in and saved with the form's own buttons, then the
    ''' form opened again from the menu, which reads its rows back from bdccp.mdb.
    ''' </summary>
    Private Sub GravaDoenca()
        Dim menu As New CYDEVEX.Menu
        menu.Show()
        Dim cadastro As ToolStripMenuItem = CType(menu.MainMenuStrip.Items("CadastroToolStripMenuItem"), ToolStripMenuItem)
        cadastro.DropDownItems("DoençasToolStripMenuItem").PerformClick()
        Application.DoEvents()
        Dim form As Form = Application.OpenForms("doencas")
        Dim navegador As BindingNavigator = CType(form.Controls.Find("DoencasBindingNavigator", True)(0), BindingNavigator)
        navegador.Items("BindingNavigatorAddNewItem").PerformClick()
        Digita(form, "NomedoencaTextBox", "Coriza")
        Digita(form, "CausaTextBox", "Bactéria")
        FechaMensagens(Sub() navegador.Items("DoencasBindingNavigatorSaveItem").PerformClick())
        form.Close()
        Application.DoEvents()

        cadastro.DropDownItems("DoençasToolStripMenuItem").PerformClick()
        Application.DoEvents()
        form = Application.OpenForms("doencas")
        navegador = CType(form.Controls.Find("DoencasBindingNavigator", True)(0), BindingNavigator)
        For Each linha As DataRowView In navegador.BindingSource.List
            Console.WriteLine("doenca." & linha("Código").ToString & "=" & linha("nomedoenca").ToString & "/" & linha("causa").ToString)
        Next
        form.Close()
        menu.Close()
    End Sub

    ''' <summary>
    ''' Types into a box the way a user does: the box gets the focus, and its text goes into the record
    ''' when the focus leaves it (the next box, or the form's own Validate on save).
    ''' </summary>
    Private Sub Digita(ByVal form As Form, ByVal nome As String, ByVal texto As String)
        Dim caixa As Control = form.Controls.Find(nome, True)(0)
        form.ActiveControl = caixa
        caixa.Text = texto
    End Sub

    ''' <summary>
    ''' Runs the action and answers each message box it opens, printing its caption.
    ''' </summary>
    Private Sub FechaMensagens(ByVal acao As Action)
        Dim relogio As New System.Windows.Forms.Timer
        relogio.Interval = 200
        AddHandler relogio.Tick,
            Sub()
                For Each aberto As Form In Application.OpenForms.Cast(Of Form).ToArray
                    If aberto.GetType.Name = "MessageBoxForm" Then
                        Console.WriteLine("mensagem=" & aberto.Text)
                        aberto.Close()
                    End If
                Next
            End Sub
        relogio.Start()
        acao()
        relogio.Stop()
    End Sub

End Module
