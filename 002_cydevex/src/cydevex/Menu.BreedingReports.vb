' Builds printed breeding and stock reports for the main menu form, each shown in a maximized
' print preview. A menu click creates the shared Jet connection to bdccp.mdb beside the
' executable, optionally asks for ring numbers and checks that matching rows exist, then wires a
' PrintDocument's BeginPrint, PrintPage and EndPrint handlers. BeginPrint opens the connection,
' runs the full query into the shared reader Leitor and resets paginaAtual. Each PrintPage call
' draws a header and then reads rows from Leitor until the page is full or the rows run out. The
' click handler must set MyConnection, TituloRel and the search fields before the preview starts,
' because the print handlers read them.
Namespace CYDEVEX
Partial Public Class Menu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Ring numbers typed by the user, kept between the click handler and the BeginPrint handler it
    ''' triggers. They are declared Object, so Trim, Replace and ToUpper on them are resolved at run
    ''' time.
    ''' </summary>
    Private varAnilhaPsq, varAnilhaPsq2 As Object

    Private Sub FilhosdeCasalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilhosdeCasalToolStripMenuItem.Click

        ' Each report click replaces the shared connection, so the print handlers that follow use
        ' this one.
        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

        varAnilhaPsq = InputBox("Informe anilha do PAI:", "Filhos de um determinado Casal")
        ' Strips every space and uppercases, so " ab 12 " becomes "AB12", matching how the query
        ' compares against rep_anilha_pai.
        varAnilhaPsq = varAnilhaPsq.Trim.Replace(" ", "").ToUpper

        varAnilhaPsq2 = InputBox("Informe anilha da MÃE:", "Filhos de um determinado Casal")
        varAnilhaPsq2 = varAnilhaPsq2.Trim.Replace(" ", "").ToUpper

        ' Existence check only: the selected columns are never read, just HasRows.
        Dim sqlStr1 As String = "SELECT rep_anilha_pai, rep_anilha_mae FROM reproducao " & _
        "WHERE rep_anilha_pai = ? AND rep_anilha_mae = ?"

        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        ' OLE DB binds "?" placeholders by position, not name, so the father must be added before
        ' the mother to match the SQL order.
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq)
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq2)
        MyConnection.Open()
        Leitor = Mycommand.ExecuteReader()

        '-------------- Relatório Impresso -------------------------------------------------------
        If Leitor.HasRows Then

            ' The reader and connection are closed before the preview because fcBegin_Print opens
            ' the same MyConnection again, and opening an already open connection throws.
            Leitor.Close()
            MyConnection.Close()
            Dim mydoc6 As New Printing.PrintDocument
            AddHandler mydoc6.PrintPage, AddressOf fcRelatorios_PrintPage
            AddHandler mydoc6.BeginPrint, AddressOf fcBegin_Print
            AddHandler mydoc6.EndPrint, AddressOf End_Print
            ' Page settings are also handled per page by Paisagem_QueryPageSettings, besides the
            ' landscape default set below.
            AddHandler mydoc6.QueryPageSettings, AddressOf Paisagem_QueryPageSettings
            Dim printpv6 As New PrintPreviewDialog

            ' Landscape is needed for the widest column: with a 1100-wide landscape page and
            ' margins of 100, leftMargin + 880 lands at 980, inside the right margin at 1000.
            mydoc6.DefaultPageSettings.Landscape = True

            ' TituloRel feeds both the preview caption and the footer drawn on every page.
            TituloRel = "Filhote(s) do Casal - Pai: " & varAnilhaPsq & " x Mãe: " & varAnilhaPsq2

            Try
                With printpv6
                    .Document = mydoc6
                    .WindowState = FormWindowState.Maximized
                    .PrintPreviewControl.Zoom = 1
                    .Text = TituloRel
                    ' ShowDialog blocks while the preview renders; rendering raises BeginPrint and
                    ' then PrintPage repeatedly on mydoc6. Printing from the preview raises
                    ' BeginPrint again, so the query reruns and page numbers restart.
                    .ShowDialog()
                End With
            Catch err As Exception
                ' Any exception that reaches this point is shown with its full text instead of
                ' ending the program.
                MessageBox.Show(err.ToString)
            End Try
        Else
            Leitor.Close()
            MyConnection.Close()
            ' Reached when no reproducao row pairs this father with this mother.
            MessageBox.Show("Casal não encontrado!!!")

        End If

    End Sub

    'Código para impressão do Relatório
    Private Sub fcBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        ' Same filter as the existence check, so the report lists exactly the rows that check
        ' found. format() returns the dates as text in Access SQL, which lets
        ' fcRelatorios_PrintPage read columns 7 and 8 with GetString.
        Dim sqlStr1 As String = "SELECT n_registro, filhote_anilha1, filhote_anilha2, filhote_anilha3, filhote_anilha4, filhote_anilha5, filhote_anilha6, format(data_nascimento, 'DD/MM/YYYY'), format(data_sep_pais, 'DD/MM/YYYY') FROM reproducao " & _
        "WHERE rep_anilha_pai = ? AND rep_anilha_mae = ?"

        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq)
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq2)
        MyConnection.Open()
        ' Leitor stays open after this handler returns; the PrintPage calls that follow keep
        ' reading from its current position, so each page resumes where the previous one stopped.
        Leitor = Mycommand.ExecuteReader()

        ' Reset on every print pass so a real print after the preview numbers its pages from 1
        ' again.
        paginaAtual = 1

    End Sub

    ''' <summary>
    ''' Draws one page: a fixed header, then up to linesPerPage rows from Leitor, then the footer,
    ''' and sets HasMorePages to ask for another call.
    ''' </summary>
    Private Sub fcRelatorios_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Set useful page coordinates.
        Dim counter As Integer = 0
        Dim newNascimento As String
        Dim newSepPais As String
        Dim newAnilha1 As String
        Dim newAnilha2 As String
        Dim newAnilha3 As String
        Dim newAnilha4 As String
        Dim newAnilha5 As String
        Dim newAnilha6 As String
        Dim newRegistro As Integer

        Dim leftMargin As Single = e.MarginBounds.Left
        ' Rows start 100 below the top margin. With a margin top of 100 the first row sits at 200,
        ' just below the header rule drawn at y 190.
        Dim topMargin As Single = e.MarginBounds.Top + 100
        Dim yPos As Single = 0
        Dim rightMargin As Single = e.MarginBounds.Right
        Dim bottomMargin As Single = e.MarginBounds.Bottom

        Dim linecount As Integer
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)

        Dim myfont7 As New Font("Arial", 9, FontStyle.Bold)
        Dim myfont6 As New Font("Arial", 14, FontStyle.Bold)
        Dim myfont5 As New Font("Arial", 12, FontStyle.Bold)
        Dim myfont2 As New Font("Arial", 8)
        Dim myfont3 As New Font("Arial", 9)

        counter = 0

        'Lista de informações da página de relatórios
        linecount = 0
        ' Header rules use absolute y positions (60, 160, 190) that do not follow the page
        ' margins, unlike the row positions.
        e.Graphics.DrawLine(myPen, leftMargin, 60, rightMargin, 60)
        e.Graphics.DrawLine(myPen, leftMargin, 160, rightMargin, 160)
        ' Uses criatorio.jpg from the program folder when present and otherwise
        ' rel_plantel_cab.jpg, drawn into the rectangle held in destRect.
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
        End If

        e.Graphics.DrawString("Controle para Criação de Passeriformes", myfont3, Brushes.Black, leftMargin + 515, 90, New StringFormat())
        ' Column headings step 110 apart from leftMargin + 100; the row values below use the same
        ' x offsets so the columns line up.
        e.Graphics.DrawString("Nº Registro", myfont7, Brushes.Black, leftMargin + 12, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote1", myfont7, Brushes.Black, leftMargin + 100, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote2", myfont7, Brushes.Black, leftMargin + 210, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote3", myfont7, Brushes.Black, leftMargin + 320, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote4", myfont7, Brushes.Black, leftMargin + 430, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote5", myfont7, Brushes.Black, leftMargin + 540, 170, New StringFormat())
        e.Graphics.DrawString("Anilha Filhote6", myfont7, Brushes.Black, leftMargin + 650, 170, New StringFormat())
        e.Graphics.DrawString("Data Nascimento", myfont7, Brushes.Black, leftMargin + 760, 170, New StringFormat())
        e.Graphics.DrawString("Data Sep.Pais", myfont7, Brushes.Black, leftMargin + 870, 170, New StringFormat())
        e.Graphics.DrawLine(myPen, leftMargin, 190, rightMargin, 190)
        ' Rows per page come from the margin height divided by one row's height, minus 9 rows for
        ' the header. With a height of 650 and a row height of 14.5 that gives 44.8 - 9 = 35.8,
        ' which CInt rounds to 36.
        Dim linesPerPage As Single = 0

        'Verifica quantas linhas eu posso imprimir
        linesPerPage = CInt(e.MarginBounds.Height / myfont3.GetHeight(e.Graphics) - 9)

        ' counter is tested before Leitor.Read, so a full page stops without consuming a row;
        ' reversing the operands would read a record that is never printed.
        While counter < linesPerPage AndAlso Leitor.Read
            ' n_registro is read as a 32-bit integer with no null check, so the column must always
            ' hold a value of that type.
            newRegistro = Leitor.GetInt32(0)

            ' GetString throws on DBNull, so each missing chick ring or date becomes a single
            ' space and keeps its column.
            If Leitor.IsDBNull(1) Then
                newAnilha1 = " "
            Else
                newAnilha1 = Leitor.GetString(1)
            End If
            If Leitor.IsDBNull(2) Then
                newAnilha2 = " "
            Else
                newAnilha2 = Leitor.GetString(2)
            End If
            If Leitor.IsDBNull(3) Then
                newAnilha3 = " "
            Else
                newAnilha3 = Leitor.GetString(3)
            End If
            If Leitor.IsDBNull(4) Then
                newAnilha4 = " "
            Else
                newAnilha4 = Leitor.GetString(4)
            End If
            If Leitor.IsDBNull(5) Then
                newAnilha5 = " "
            Else
                newAnilha5 = Leitor.GetString(5)
            End If
            If Leitor.IsDBNull(6) Then
                newAnilha6 = " "
            Else
                newAnilha6 = Leitor.GetString(6)
            End If
            If Leitor.IsDBNull(7) Then
                newNascimento = " "
            Else
                newNascimento = Leitor.GetString(7)
            End If
            If Leitor.IsDBNull(8) Then
                newSepPais = " "
            Else
                newSepPais = Leitor.GetString(8)
            End If

            ' Each row is one font height below the previous: with a row height of 14.5, row 3
            ' (counter 3) starts at 200 + 3 * 14.5 = 243.5.
            yPos = topMargin + counter * myfont3.GetHeight(e.Graphics)
            e.Graphics.DrawString(newRegistro.ToString, myfont3, Brushes.Black, leftMargin + 15, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha1.ToString, myfont3, Brushes.Black, leftMargin + 100, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha2.ToString, myfont3, Brushes.Black, leftMargin + 210, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha3.ToString, myfont3, Brushes.Black, leftMargin + 320, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha4.ToString, myfont3, Brushes.Black, leftMargin + 430, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha5.ToString, myfont3, Brushes.Black, leftMargin + 540, yPos, New StringFormat())
            e.Graphics.DrawString(newAnilha6.ToString, myfont3, Brushes.Black, leftMargin + 650, yPos, New StringFormat())
            ' The two date values sit a little right of their headings (780 and 880 against 760
            ' and 870).
            e.Graphics.DrawString(newNascimento.ToString, myfont3, Brushes.Black, leftMargin + 780, yPos, New StringFormat())
            e.Graphics.DrawString(newSepPais.ToString, myfont3, Brushes.Black, leftMargin + 880, yPos, New StringFormat())

            counter += 1
        End While

        e.Graphics.DrawLine(myPen, leftMargin, bottomMargin, rightMargin, bottomMargin)
        ' Footer text starts on the bottom margin line, so it prints inside the bottom margin
        ' area, under the closing rule.
        e.Graphics.DrawString(System.DateTime.Now.ToString + " - " + TituloRel.ToString, myfont2, Brushes.Black, leftMargin, bottomMargin, New StringFormat())

        'imprime a parte de baixo das página
        e.Graphics.DrawString("Página : " & paginaAtual, myfont2, Brushes.Black, rightMargin - 50, bottomMargin, New StringFormat())
        ' paginaAtual is a shared field, so the number survives between PrintPage calls until
        ' BeginPrint resets it.
        paginaAtual += 1
        ' A page is followed by another only when it was filled; one with fewer rows ran out of records.
        If counter >= linesPerPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub


    ''' <summary>
    ''' Acquired birds report, with no prompt or existence check. It shares Relatorios_PrintPage
    ''' with the ceded birds report and differs only in its BeginPrint query and title.
    ''' </summary>
    Private Sub PássarosAdquiridosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PássarosAdquiridosToolStripMenuItem.Click

        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim printpv22 As PrintPreviewDialog
        Dim myDoc21 As New Printing.PrintDocument
        AddHandler myDoc21.PrintPage, AddressOf Relatorios_PrintPage
        AddHandler myDoc21.BeginPrint, AddressOf paBegin_Print
        AddHandler myDoc21.EndPrint, AddressOf End_Print
        printpv22 = New PrintPreviewDialog

        TituloRel = "Pássaros Adquiridos"

        Try
            With printpv22
                .Document = myDoc21
                .WindowState = FormWindowState.Maximized
                .PrintPreviewControl.Zoom = 1
                .Text = TituloRel
                .ShowDialog()
            End With
        Catch err As Exception
            MessageBox.Show(err.ToString)
        End Try
    End Sub

    Private Sub paBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        ' Sorted on the raw dt_nascimento column rather than the formatted text, so the order is
        ' by date and not by the DD/MM/YYYY string.
        Dim sqlStr1 = "SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE adquirido_nome <> '' ORDER BY dt_nascimento"
        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        MyConnection.Open()
        Leitor = Mycommand.ExecuteReader()
        paginaAtual = 1
    End Sub

    ''' <summary>
    ''' Ceded birds report; the same wiring as the acquired birds report, with pcBegin_Print
    ''' selecting the rows instead.
    ''' </summary>
    Private Sub PássarosCedidosToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PássarosCedidosToolStripMenuItem.Click

        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim printpv22 As PrintPreviewDialog
        Dim myDoc21 As New Printing.PrintDocument
        AddHandler myDoc21.PrintPage, AddressOf Relatorios_PrintPage
        AddHandler myDoc21.BeginPrint, AddressOf pcBegin_Print
        AddHandler myDoc21.EndPrint, AddressOf End_Print
        printpv22 = New PrintPreviewDialog


        TituloRel = "Pássaros Cedidos"

        Try
            With printpv22
                .Document = myDoc21
                .WindowState = FormWindowState.Maximized
                .PrintPreviewControl.Zoom = 1
                .Text = TituloRel
                .ShowDialog()
            End With
        Catch err As Exception
            MessageBox.Show(err.ToString)
        End Try
    End Sub

    'Código para impressão do Relatório
    Private Sub pcBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        ' Same columns and order as paBegin_Print, so Relatorios_PrintPage can print either result
        ' set; only the filter column differs.
        Dim sqlStr1 = "SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE cedido_nome <> '' ORDER BY dt_nascimento"
        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        MyConnection.Open()
        Leitor = Mycommand.ExecuteReader()

        paginaAtual = 1
    End Sub

    ''' <summary>
    ''' Death, escape and theft report, with its own page handler because its query returns six
    ''' columns instead of four.
    ''' </summary>
    Private Sub ÓbitoFugaERouboToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ÓbitoFugaERouboToolStripMenuItem.Click

        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
        Dim printpv22 As PrintPreviewDialog
        Dim myDoc21 As New Printing.PrintDocument
        AddHandler myDoc21.PrintPage, AddressOf ofrRelatorios_PrintPage
        AddHandler myDoc21.BeginPrint, AddressOf ofrBegin_Print
        AddHandler myDoc21.EndPrint, AddressOf End_Print
        printpv22 = New PrintPreviewDialog

        TituloRel = "Relatório de Óbito, Fuga e Roubo"

        Try
            With printpv22
                .Document = myDoc21
                .WindowState = FormWindowState.Maximized
                .PrintPreviewControl.Zoom = 1
                .Text = TituloRel
                .ShowDialog()
            End With
        Catch err As Exception
            MessageBox.Show(err.ToString)
        End Try
    End Sub

    Private Sub ofrBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        ' The filter on saida_motivo also drops rows where it is Null, because a comparison with
        ' Null is never true; ofrRelatorios_PrintPage relies on that when it reads column 5
        ' without a null check.
        Dim sqlStr1 = "SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY'), format(saida_data, 'DD/MM/YYYY'), saida_motivo from plantel WHERE saida_motivo <> '' ORDER BY dt_nascimento"
        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        MyConnection.Open()
        Leitor = Mycommand.ExecuteReader()

        paginaAtual = 1
    End Sub

    ''' <summary>
    ''' The page layout matches fcRelatorios_PrintPage, but it has six narrower columns ending at
    ''' leftMargin + 580. No landscape setting is made for this report.
    ''' </summary>
    Private Sub ofrRelatorios_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Set useful page coordinates.
        Dim counter As Integer = 0
        Dim newAnilha As String
        Dim newNome As String
        Dim newSexo As String
        Dim newNascimento As String
        Dim newData As String
        Dim newMotivo As String
        Dim leftMargin As Single = e.MarginBounds.Left
        Dim topMargin As Single = e.MarginBounds.Top + 100
        Dim yPos As Single = 0
        Dim rightMargin As Single = e.MarginBounds.Right
        Dim bottomMargin As Single = e.MarginBounds.Bottom

        Dim linecount As Integer
        Dim myPen As Pen = New Pen(Drawing.Color.Black, 1)

        Dim myfont7 As New Font("Arial", 9, FontStyle.Bold)
        Dim myfont6 As New Font("Arial", 14, FontStyle.Bold)
        Dim myfont5 As New Font("Arial", 12, FontStyle.Bold)
        Dim myfont2 As New Font("Arial", 8)
        Dim myfont3 As New Font("Arial", 9)

        counter = 0

        'Lista de informações da página de relatórios
        linecount = 0
        e.Graphics.DrawLine(myPen, leftMargin, 60, rightMargin, 60)
        e.Graphics.DrawLine(myPen, leftMargin, 160, rightMargin, 160)
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
        End If

        ' The program heading is split over two lines here, at y 90 and 110, to fit the narrower
        ' header.
        e.Graphics.DrawString("Controle para Criação", myfont3, Brushes.Black, leftMargin + 465, 90, New StringFormat())
        e.Graphics.DrawString("de Passeriformes", myfont3, Brushes.Black, leftMargin + 478, 110, New StringFormat())
        e.Graphics.DrawString("Anilha", myfont7, Brushes.Black, leftMargin + 12, 170, New StringFormat())
        e.Graphics.DrawString("Nome", myfont7, Brushes.Black, leftMargin + 65, 170, New StringFormat())
        e.Graphics.DrawString("Sexo", myfont7, Brushes.Black, leftMargin + 364, 170, New StringFormat())
        e.Graphics.DrawString("Nascimento", myfont7, Brushes.Black, leftMargin + 403, 170, New StringFormat())
        e.Graphics.DrawString("Data da Saída", myfont7, Brushes.Black, leftMargin + 484, 170, New StringFormat())
        e.Graphics.DrawString("Motivo", myfont7, Brushes.Black, leftMargin + 580, 170, New StringFormat())
        e.Graphics.DrawLine(myPen, leftMargin, 190, rightMargin, 190)
        Dim linesPerPage As Single = 0

        'Verifica quantas linhas eu posso imprimir
        linesPerPage = CInt(e.MarginBounds.Height / myfont3.GetHeight(e.Graphics) - 9)

        While counter < linesPerPage AndAlso Leitor.Read
            ' Every column is read with GetString, so each selected value must come back as text.
            ' The dates are formatted in the query for this reason. GetString throws on DBNull, so an
            ' empty name, sex or date is printed as a single space.
            newAnilha = Leitor.GetString(0)
            newNome = If(Leitor.IsDBNull(1), " ", Leitor.GetString(1))
            newSexo = If(Leitor.IsDBNull(2), " ", Leitor.GetString(2))
            newNascimento = If(Leitor.IsDBNull(3), " ", Leitor.GetString(3))
            newData = If(Leitor.IsDBNull(4), " ", Leitor.GetString(4))
            ' No DBNull check is needed for the motive because ofrBegin_Print only selects rows
            ' where saida_motivo compares as non-empty.
            newMotivo = Leitor.GetString(5)
            yPos = topMargin + counter * myfont3.GetHeight(e.Graphics)
            e.Graphics.DrawString(newAnilha.ToString, myfont3, Brushes.Black, leftMargin + 10, yPos, New StringFormat())
            e.Graphics.DrawString(newNome.ToString, myfont3, Brushes.Black, leftMargin + 65, yPos, New StringFormat())
            e.Graphics.DrawString(newSexo.ToString, myfont3, Brushes.Black, leftMargin + 371, yPos, New StringFormat())
            e.Graphics.DrawString(newNascimento.ToString, myfont3, Brushes.Black, leftMargin + 407, yPos, New StringFormat())
            e.Graphics.DrawString(newData.ToString, myfont3, Brushes.Black, leftMargin + 490, yPos, New StringFormat())
            e.Graphics.DrawString(newMotivo.ToString, myfont3, Brushes.Black, leftMargin + 580, yPos, New StringFormat())
            counter += 1
        End While

        e.Graphics.DrawLine(myPen, leftMargin, bottomMargin, rightMargin, bottomMargin)
        e.Graphics.DrawString(System.DateTime.Now.ToString + " - " + TituloRel.ToString, myfont2, Brushes.Black, leftMargin, bottomMargin, New StringFormat())

        'imprime a parte de baixo das página
        e.Graphics.DrawString("Página : " & paginaAtual, myfont2, Brushes.Black, rightMargin - 50, bottomMargin, New StringFormat())
        paginaAtual += 1
        ' A page is followed by another only when it was filled; one with fewer rows ran out of records.
        If counter >= linesPerPage Then
            e.HasMorePages = True
        Else
            e.HasMorePages = False
        End If
    End Sub

    ''' <summary>
    ''' Only a PrintPage handler is wired here: no connection, query, title or page reset is set up
    ''' before the preview, so cr_Impressos_PrintPage works from whatever it draws itself.
    ''' </summary>
    Private Sub ControleDeReproduçãoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ControleDeReproduçãoToolStripMenuItem.Click

        '-------------- Relatório Impresso -------------------------------------------------------
        Dim printpv11 As PrintPreviewDialog
        Dim myDoc10 As New Printing.PrintDocument
        AddHandler myDoc10.PrintPage, AddressOf cr_Impressos_PrintPage
        printpv11 = New PrintPreviewDialog
        Try
            With printpv11
                .Document = myDoc10
                .WindowState = FormWindowState.Maximized
                .PrintPreviewControl.Zoom = 1
                .Text = "Controle de Produção"
                .ShowDialog()
            End With
        Catch err As Exception
            MessageBox.Show(err.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as the couple report, keyed on the female's ring alone: normalize the input, check
    ''' that rows exist, then preview in landscape.
    ''' </summary>
    Private Sub EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstatísticaDeReproduçãoDaFêmeaToolStripMenuItem.Click

        MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")

        varAnilhaPsq = InputBox("Informe anilha da Fêmea:", "Estatística de Reprodução da Fêmea")
        varAnilhaPsq = varAnilhaPsq.Trim.Replace(" ", "").ToUpper

        Dim sqlStr1 As String = "SELECT rep_anilha_mae FROM reproducao " & _
        "WHERE rep_anilha_mae = ?"

        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq)
        MyConnection.Open()
        ' Only HasRows is used from this reader; it is closed on both branches before any preview
        ' starts, so erBegin_Print can open the connection again.
        Leitor = Mycommand.ExecuteReader()

        '-------------- Relatório Impresso -------------------------------------------------------
        If Leitor.HasRows Then

            Leitor.Close()
            MyConnection.Close()
            Dim mydoc6 As New Printing.PrintDocument
            AddHandler mydoc6.PrintPage, AddressOf erRelatorios_PrintPage
            AddHandler mydoc6.BeginPrint, AddressOf erBegin_Print
            AddHandler mydoc6.EndPrint, AddressOf End_Print
            AddHandler mydoc6.QueryPageSettings, AddressOf Paisagem_QueryPageSettings
            Dim printpv6 As New PrintPreviewDialog

            mydoc6.DefaultPageSettings.Landscape = True

            ' The normalized ring goes into the title, so the caption and footer show it without
            ' spaces and in upper case.
            TituloRel = "Estatística de reprodução da fêmea: " & varAnilhaPsq

            Try
                With printpv6
                    .Document = mydoc6
                    .WindowState = FormWindowState.Maximized
                    .PrintPreviewControl.Zoom = 1
                    .Text = TituloRel
                    .ShowDialog()
                End With
            Catch err As Exception
                MessageBox.Show(err.ToString)
            End Try
        Else
            Leitor.Close()
            MyConnection.Close()
            MessageBox.Show("Fêmea não encontrada!!!")

        End If
    End Sub

    Private Sub erBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)

        ' Only clutches with a recorded first-egg date are counted. Unlike the couple query,
        ' data_nascimento is not passed through format(), so the reader returns it as a date
        ' value, not text.
        Dim sqlStr1 As String = "SELECT n_registro, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, filhote_anilha1, filhote_anilha2, filhote_anilha3, filhote_anilha4, filhote_anilha5, filhote_anilha6, data_nascimento FROM reproducao " & _
        "WHERE rep_anilha_mae = ? AND data_pri_ovo IS NOT NULL"

        Dim Mycommand As New OleDb.OleDbCommand(sqlStr1, MyConnection)
        Mycommand.Parameters.AddWithValue("?", varAnilhaPsq)
        MyConnection.Open()
        Leitor = Mycommand.ExecuteReader()

        ' Page numbering restarts at 1 on each preview or print pass of this report.
        paginaAtual = 1

    End Sub

End Class
End Namespace
