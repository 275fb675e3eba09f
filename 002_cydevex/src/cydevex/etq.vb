Imports System.Drawing.Printing

Namespace CYDEVEX
''' <summary>
''' Cage labels: one label for each bird chosen in the plantel list, printed through a print
''' preview, two labels across the page and as many rows as fit.
''' </summary>
Public Class etq
    ''' <summary>
    ''' Rows to print, filled by bt_imprimir_Click in grid order and read page by page by
    ''' etq_PrintPage; it is cleared on each click, so a preview only ever shows the latest choice.
    ''' </summary>
    Dim Etiquetas As New List(Of bdccpDataSet.plantelRow)
    ''' <summary>
    ''' Index of the next label to draw. It keeps its value between PrintPage calls, so each page
    ''' carries on where the previous one stopped; etq_BeginPrint sets it back to zero.
    ''' </summary>
    Dim proximaEtiqueta As Integer

    Private Sub SobreToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SobreToolStripMenuItem.Click
        sobre.Focus()
        sobre.Show()
    End Sub

    Private Sub etq_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.PlantelTableAdapter.Fill(Me.bdccpDataSet.plantel)
    End Sub

    Private Sub bt_imprimir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_imprimir.Click
        ' The chosen rows in the order of the list; with none chosen, the current bird.
        Etiquetas.Clear()
        For Each linha As DataGridViewRow In PlantelDataGridView.Rows
            ' DataBoundItem is the DataRowView behind the grid row, and its Row is cast to the
            ' typed plantelRow so the printing code can use the typed fields.
            If linha.Selected Then Etiquetas.Add(CType(CType(linha.DataBoundItem, DataRowView).Row, bdccpDataSet.plantelRow))
        Next
        If Etiquetas.Count = 0 AndAlso PlantelBindingSource.Current IsNot Nothing Then
            Etiquetas.Add(CType(CType(PlantelBindingSource.Current, DataRowView).Row, bdccpDataSet.plantelRow))
        End If
        If Etiquetas.Count = 0 Then
            MessageBox.Show("Nenhum pássaro selecionado", "Etiqueta para gaiola", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Dim p As New PrintDocument()
        Dim pd As New PrintPreviewDialog()
        ' A new document and a new preview are built on each click, so these handlers belong to
        ' this document only and never pile up across clicks.
        AddHandler p.BeginPrint, AddressOf etq_BeginPrint
        AddHandler p.PrintPage, AddressOf etq_PrintPage
        Try
            With pd
                .Document = p
                .WindowState = FormWindowState.Maximized
                ' Zoom 1 shows the page at full size instead of fitting it to the window.
                .PrintPreviewControl.Zoom = 1
                .Text = "Etiqueta para gaiola"
                .ShowDialog()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    Private Sub etq_BeginPrint(ByVal sender As Object, ByVal e As PrintEventArgs)
        ' The preview and a print started from it each begin with the first label.
        proximaEtiqueta = 0
    End Sub

    Private Sub etq_PrintPage(ByVal sender As Object, ByVal e As PrintPageEventArgs)
        Const largura As Single = 360
        Const altura As Single = 170
        Const espaco As Single = 20
        Dim caneta As New Pen(Color.Black, 1)
        Dim fonteTitulo As New Font("Arial", 7)
        Dim fonteAnilha As New Font("Arial", 12, FontStyle.Bold)
        Dim fonte As New Font("Arial", 9)
        ' Labels per row: n labels need n widths but only n - 1 gaps, so one gap is added to the
        ' width before dividing. A margin area 740 wide gives (740 + 20) / 380 = 2 columns, while
        ' 700 gives 1.89, floored to 1. The Max keeps at least one label per page, so every page
        ' advances proximaEtiqueta and HasMorePages cannot stay true forever.
        Dim colunas As Integer = Math.Max(1, CInt(Math.Floor((e.MarginBounds.Width + espaco) / (largura + espaco))))
        ' The same rule applies down the page: a margin area 950 high gives (950 + 20) / 190 =
        ' 5.1, so 5 rows.
        Dim linhas As Integer = Math.Max(1, CInt(Math.Floor((e.MarginBounds.Height + espaco) / (altura + espaco))))

        For i As Integer = 0 To colunas * linhas - 1
            ' On the last page the labels run out before the slots do, and the rest of that page
            ' stays blank.
            If proximaEtiqueta >= Etiquetas.Count Then Exit For
            Dim passaro As bdccpDataSet.plantelRow = Etiquetas(proximaEtiqueta)
            ' Slots fill row by row: with 2 columns, slot i = 3 lands in column 3 Mod 2 = 1 and
            ' row 3 \ 2 = 1.
            Dim x As Single = e.MarginBounds.Left + (i Mod colunas) * (largura + espaco)
            Dim y As Single = e.MarginBounds.Top + (i \ colunas) * (altura + espaco)
            Dim nascimento As String = ""
            ' A missing birth date prints as blank after its caption, and dates use
            ' day/month/year.
            If Not passaro.Isdt_nascimentoNull Then nascimento = passaro.dt_nascimento.ToString("dd/MM/yyyy")

            e.Graphics.DrawRectangle(caneta, x, y, largura, altura)
            e.Graphics.DrawString("Controle para Criação de Passeriformes", fonteTitulo, Brushes.Black, x + 8, y + 6)
            e.Graphics.DrawString(passaro.anilha, fonteAnilha, Brushes.Black, x + 8, y + 22)
            e.Graphics.DrawString(Texto(passaro, "nome"), fonte, Brushes.Black, x + 8, y + 48)
            e.Graphics.DrawString("Sexo: " & Texto(passaro, "sexo") & "    Nascimento: " & nascimento, fonte, Brushes.Black, x + 8, y + 70)
            e.Graphics.DrawString("Subespécie: " & Texto(passaro, "subespecie"), fonte, Brushes.Black, x + 8, y + 90)
            e.Graphics.DrawString("Pai: " & Texto(passaro, "pai_anilha") & " - " & Texto(passaro, "pai_nome"), fonte, Brushes.Black, x + 8, y + 112)
            e.Graphics.DrawString("Mãe: " & Texto(passaro, "mae_anilha") & " - " & Texto(passaro, "mae_nome"), fonte, Brushes.Black, x + 8, y + 134)
            proximaEtiqueta += 1
        Next
        ' True makes the print system call etq_PrintPage again for another page with the labels
        ' that are left.
        e.HasMorePages = proximaEtiqueta < Etiquetas.Count
    End Sub

    ''' <summary>
    ''' The text of a column, empty when it is NULL.
    ''' </summary>
    Private Function Texto(ByVal passaro As bdccpDataSet.plantelRow, ByVal coluna As String) As String
        ' The column is looked up by name, so a name that is not in plantel throws. A NULL value
        ' comes back as DBNull, whose text is empty.
        Return passaro(coluna).ToString
    End Function

    Private Sub bt_sair_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_sair.Click
        ' This ends the whole application, not just this form, and only after a Yes.
        If MessageBox.Show("Deseja mesmo sair?", My.Application.Info.Title, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.Exit()
        End If
    End Sub

    Private Sub bt_menu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bt_menu.Click
        ' Closes this form together with the program's other screens.
        Me.Close()
        pdf.Close()
        passaros.Close()
        pessoas.Close()
        reproducao.Close()
        doencas.Close()
        cantos.Close()
        subespecies.Close()
        caracteristicas.Close()
        despesas.Close()
        vendas.Close()
        outrocriatorio.Close()
        sobre.Close()
    End Sub

End Class
End Namespace
