' Builds the printed reports reached from the main menu. The first is a one-page pedigree drawing
' for one bird. The other two are tabular reports: birds born in a date range, and the offspring
' of a given bird. The pedigree handler queries the Access database itself through the saved query
' PROCARVGEN, keyed by the shared field varAnilhaPsq, and draws everything in one PrintPage pass.
' Each of the two menu handlers builds a PrintDocument, attaches its own BeginPrint handler plus
' page and end handlers shared with the other, and shows the document in a maximized print
' preview. Their BeginPrint handlers open the shared MyConnection, leave a reader in Leitor and
' reset paginaAtual to 1, so the connection must be closed before each print run starts.
Imports System.IO
Imports System.Drawing.Printing

Namespace CYDEVEX
    Partial Public Class Menu
        Inherits System.Windows.Forms.Form

#Region "Variáveis de load do Relatório"
        ' Variáveis que serão usadas para os relatórios

#End Region

#Region "métodos para imprimir formulários, pré-visualizar"

        ''' <summary>
        ''' Draws a four-generation pedigree for the ring held in varAnilhaPsq onto one page.
        ''' Upright rows hold the bird, its two parents, four grandparents and eight
        ''' great-grandparents; sixteen great-great-grandparents follow in rotated boxes.
        ''' HasMorePages is never set, so the document ends after this page. Every name and ring
        ''' starts as a single space, so if the query fails or returns no row the boxes still print
        ''' empty, and the bird's own box falls back to black.
        ''' </summary>
        Private Sub pa_RelatoriosANILHA_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)
            ' These hold columns 0 to 2 of the query row; Sexo is later compared with "F" and "M"
            ' to pick the colours of the bird's own box.
            Dim varNpsq As String = " "
            Dim varApsq As String = " "
            Dim Sexo As String = " "

            ' One variable per ancestor position, numbered in the column order of the query;
            ' odd-numbered positions are drawn in blue and even-numbered ones in pink.
            Dim varNome_Pai As String
            Dim varNome_Mae As String
            Dim varNome_Avo1 As String
            Dim varNome_Avo2 As String
            Dim varNome_Avo3 As String
            Dim varNome_Avo4 As String
            Dim varNome_Bisavo1 As String
            Dim varNome_Bisavo2 As String
            Dim varNome_Bisavo3 As String
            Dim varNome_Bisavo4 As String
            Dim varNome_Bisavo5 As String
            Dim varNome_Bisavo6 As String
            Dim varNome_Bisavo7 As String
            Dim varNome_Bisavo8 As String
            Dim varNome_Trisavo1 As String
            Dim varNome_Trisavo2 As String
            Dim varNome_Trisavo3 As String
            Dim varNome_Trisavo4 As String
            Dim varNome_Trisavo5 As String
            Dim varNome_Trisavo6 As String
            Dim varNome_Trisavo7 As String
            Dim varNome_Trisavo8 As String
            Dim varNome_Trisavo9 As String
            Dim varNome_Trisavo10 As String
            Dim varNome_Trisavo11 As String
            Dim varNome_Trisavo12 As String
            Dim varNome_Trisavo13 As String
            Dim varNome_Trisavo14 As String
            Dim varNome_Trisavo15 As String
            Dim varNome_Trisavo16 As String

            Dim varAnilha_Pai As String
            Dim varAnilha_Mae As String
            Dim varAnilha_Avo1 As String
            Dim varAnilha_Avo2 As String
            Dim varAnilha_Avo3 As String
            Dim varAnilha_Avo4 As String
            Dim varAnilha_Bisavo1 As String
            Dim varAnilha_Bisavo2 As String
            Dim varAnilha_Bisavo3 As String
            Dim varAnilha_Bisavo4 As String
            Dim varAnilha_Bisavo5 As String
            Dim varAnilha_Bisavo6 As String
            Dim varAnilha_Bisavo7 As String
            Dim varAnilha_Bisavo8 As String
            Dim varAnilha_Trisavo1 As String
            Dim varAnilha_Trisavo2 As String
            Dim varAnilha_Trisavo3 As String
            Dim varAnilha_Trisavo4 As String
            Dim varAnilha_Trisavo5 As String
            Dim varAnilha_Trisavo6 As String
            Dim varAnilha_Trisavo7 As String
            Dim varAnilha_Trisavo8 As String
            Dim varAnilha_Trisavo9 As String
            Dim varAnilha_Trisavo10 As String
            Dim varAnilha_Trisavo11 As String
            Dim varAnilha_Trisavo12 As String
            Dim varAnilha_Trisavo13 As String
            Dim varAnilha_Trisavo14 As String
            Dim varAnilha_Trisavo15 As String
            Dim varAnilha_Trisavo16 As String

            ' Single-space placeholders; each one survives whenever the Try block below stops
            ' before reaching its assignment.
            varNome_Pai = " "
            varNome_Mae = " "
            varNome_Avo1 = " "
            varNome_Avo2 = " "
            varNome_Avo3 = " "
            varNome_Avo4 = " "
            varNome_Bisavo1 = " "
            varNome_Bisavo2 = " "
            varNome_Bisavo3 = " "
            varNome_Bisavo4 = " "
            varNome_Bisavo5 = " "
            varNome_Bisavo6 = " "
            varNome_Bisavo7 = " "
            varNome_Bisavo8 = " "
            varNome_Trisavo1 = " "
            varNome_Trisavo2 = " "
            varNome_Trisavo3 = " "
            varNome_Trisavo4 = " "
            varNome_Trisavo5 = " "
            varNome_Trisavo6 = " "
            varNome_Trisavo7 = " "
            varNome_Trisavo8 = " "
            varNome_Trisavo9 = " "
            varNome_Trisavo10 = " "
            varNome_Trisavo11 = " "
            varNome_Trisavo12 = " "
            varNome_Trisavo13 = " "
            varNome_Trisavo14 = " "
            varNome_Trisavo15 = " "
            varNome_Trisavo16 = " "

            varAnilha_Pai = " "
            varAnilha_Mae = " "
            varAnilha_Avo1 = " "
            varAnilha_Avo2 = " "
            varAnilha_Avo3 = " "
            varAnilha_Avo4 = " "
            varAnilha_Bisavo1 = " "
            varAnilha_Bisavo2 = " "
            varAnilha_Bisavo3 = " "
            varAnilha_Bisavo4 = " "
            varAnilha_Bisavo5 = " "
            varAnilha_Bisavo6 = " "
            varAnilha_Bisavo7 = " "
            varAnilha_Bisavo8 = " "
            varAnilha_Trisavo1 = " "
            varAnilha_Trisavo2 = " "
            varAnilha_Trisavo3 = " "
            varAnilha_Trisavo4 = " "
            varAnilha_Trisavo5 = " "
            varAnilha_Trisavo6 = " "
            varAnilha_Trisavo7 = " "
            varAnilha_Trisavo8 = " "
            varAnilha_Trisavo9 = " "
            varAnilha_Trisavo10 = " "
            varAnilha_Trisavo11 = " "
            varAnilha_Trisavo12 = " "
            varAnilha_Trisavo13 = " "
            varAnilha_Trisavo14 = " "
            varAnilha_Trisavo15 = " "
            varAnilha_Trisavo16 = " "


            ' Boxes are placed at fixed offsets from the left margin edge, while their vertical
            ' positions and all connector lines use absolute page coordinates.
            Dim RecEsquerda1, RecSuperior1, RecDireita1, RecInferior1 As Single
            RecEsquerda1 = e.MarginBounds.Left
            RecSuperior1 = e.MarginBounds.Top + 100
            RecDireita1 = e.MarginBounds.Right
            RecInferior1 = e.MarginBounds.Bottom

            ' Pen for the two horizontal rules that frame the header band.
            Dim printPen1 As New Pen(Color.Black, 1.0F)

            Dim drawFontH1 As New Font("Arial", 10, FontStyle.Bold)
            Dim drawFontP As New Font("Arial", 9)

            Dim drawFormat As New StringFormat


            ' Centres each "name - ring" string inside its rectangle. Text wider than the box
            ' wraps onto further lines, so the 60-high great-grandparent boxes, only 118 wide,
            ' have room for two lines.
            drawFormat.Alignment = StringAlignment.Center

            Dim nomeLarguraH1 As Single = 150
            Dim vagaLarguraH1 As Single = 150


            ' These rectangles are only text layout areas; each box's outline is drawn by a
            ' separate DrawRectangle call repeating the same numbers.
            Dim caixaPassaro As RectangleF
            Dim caixaPai As RectangleF

            Dim caixaMae As RectangleF

            Dim caixaAvo1 As RectangleF

            Dim caixaAvo2 As RectangleF

            Dim caixaAvo3 As RectangleF

            Dim caixaBisavo1 As RectangleF
            Dim caixaBisavo5 As RectangleF

            Dim caixaBisavo2 As RectangleF
            Dim caixaBisavo6 As RectangleF

            Dim caixaAvo4 As RectangleF

            Dim caixaBisavo3 As RectangleF
            Dim caixaBisavo7 As RectangleF

            Dim caixaBisavo4 As RectangleF
            Dim caixaBisavo8 As RectangleF


            ' Rows step down 90 units at a time: the bird at 180, parents at 270, grandparents at
            ' 360 and great-grandparents at 450. With a left margin of 100, the bird box spans x
            ' 394 to 774 and is centred near 584.
            caixaPassaro = New RectangleF(RecEsquerda1 + 294, 180, 380, 30)

            caixaPai = New RectangleF(RecEsquerda1 + 65, 270, 350, 30)

            caixaMae = New RectangleF(RecEsquerda1 + 548, 270, 350, 30)



            ' Grandparent boxes are 220 wide and roughly 243 apart, so the last one ends 960 units
            ' right of the margin.
            caixaAvo1 = New RectangleF(RecEsquerda1 + 10, 360, 220, 30)

            caixaAvo2 = New RectangleF(RecEsquerda1 + 252, 360, 220, 30)

            caixaAvo3 = New RectangleF(RecEsquerda1 + 495, 360, 220, 30)

            caixaAvo4 = New RectangleF(RecEsquerda1 + 740, 360, 220, 30)

            ' Eight great-grandparent boxes, each 118 wide, step 122 to the right (the last step
            ' is 120) and end 970 units right of the margin.
            caixaBisavo1 = New RectangleF(RecEsquerda1, 450, 118, 60)

            caixaBisavo2 = New RectangleF(RecEsquerda1 + 122, 450, 118, 60)

            caixaBisavo3 = New RectangleF(RecEsquerda1 + 244, 450, 118, 60)

            caixaBisavo4 = New RectangleF(RecEsquerda1 + 366, 450, 118, 60)

            caixaBisavo5 = New RectangleF(RecEsquerda1 + 488, 450, 118, 60)

            caixaBisavo6 = New RectangleF(RecEsquerda1 + 610, 450, 118, 60)

            caixaBisavo7 = New RectangleF(RecEsquerda1 + 732, 450, 118, 60)

            caixaBisavo8 = New RectangleF(RecEsquerda1 + 852, 450, 118, 60)


            Dim caixaTrisavo1 As RectangleF
            ' These rectangles are in the rotated space set up by RotateTransform(90) further
            ' down, where a point (x, y) lands on the page at (-y, x). The box at y -150, 30 high,
            ' covers page x 120 to 150, and its 220-wide x span becomes a vertical run from
            ' RecEsquerda1 + 440 to RecEsquerda1 + 660, with text reading top to bottom. Boxes
            ' come in pairs 46 apart, with 76 between pairs.
            caixaTrisavo1 = New RectangleF(RecEsquerda1 + 440, -150, 220, 30)

            Dim caixaTrisavo2 As RectangleF
            caixaTrisavo2 = New RectangleF(RecEsquerda1 + 440, -196, 220, 30)

            Dim caixaTrisavo3 As RectangleF
            caixaTrisavo3 = New RectangleF(RecEsquerda1 + 440, -272, 220, 30)

            Dim caixaTrisavo4 As RectangleF
            caixaTrisavo4 = New RectangleF(RecEsquerda1 + 440, -318, 220, 30)


            Dim caixaTrisavo5 As RectangleF
            caixaTrisavo5 = New RectangleF(RecEsquerda1 + 440, -394, 220, 30)

            Dim caixaTrisavo6 As RectangleF
            caixaTrisavo6 = New RectangleF(RecEsquerda1 + 440, -440, 220, 30)


            Dim caixaTrisavo7 As RectangleF
            caixaTrisavo7 = New RectangleF(RecEsquerda1 + 440, -516, 220, 30)

            Dim caixaTrisavo8 As RectangleF
            caixaTrisavo8 = New RectangleF(RecEsquerda1 + 440, -562, 220, 30)

            Dim caixaTrisavo9 As RectangleF
            caixaTrisavo9 = New RectangleF(RecEsquerda1 + 440, -638, 220, 30)


            Dim caixaTrisavo10 As RectangleF
            caixaTrisavo10 = New RectangleF(RecEsquerda1 + 440, -684, 220, 30)

            Dim caixaTrisavo11 As RectangleF
            caixaTrisavo11 = New RectangleF(RecEsquerda1 + 440, -760, 220, 30)

            Dim caixaTrisavo12 As RectangleF
            caixaTrisavo12 = New RectangleF(RecEsquerda1 + 440, -806, 220, 30)

            Dim caixaTrisavo13 As RectangleF
            caixaTrisavo13 = New RectangleF(RecEsquerda1 + 440, -882, 220, 30)


            Dim caixaTrisavo14 As RectangleF
            caixaTrisavo14 = New RectangleF(RecEsquerda1 + 440, -928, 220, 30)


            Dim caixaTrisavo15 As RectangleF
            caixaTrisavo15 = New RectangleF(RecEsquerda1 + 440, -1004, 220, 30)

            Dim caixaTrisavo16 As RectangleF
            caixaTrisavo16 = New RectangleF(RecEsquerda1 + 440, -1050, 220, 30)


            ' Full-width rules at y 60 and 160 bound the header band holding the image and the two
            ' title lines.
            e.Graphics.DrawLine(printPen1, RecEsquerda1, 60, RecDireita1, 60)
            e.Graphics.DrawLine(printPen1, RecEsquerda1, 160, RecDireita1, 160)


            ' When criatorio.jpg sits next to the executable it replaces the default header image;
            ' destRect is a class member. If neither file exists, FromFile throws here, outside
            ' the Try below, before any data is read.
            If System.IO.File.Exists(Application.StartupPath + "\criatorio.jpg") Then
                e.Graphics.DrawImage(System.Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
            Else
                e.Graphics.DrawImage(System.Drawing.Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
            End If

            ' Title lines start at a fixed 465 units right of the margin rather than being
            ' centred.
            e.Graphics.DrawString("Controle para Criação de Passeriformes", drawFontP, Brushes.Black, RecEsquerda1 + 465, 90, New StringFormat())
            e.Graphics.DrawString("Árvore Genealógica - " & Date.Today, drawFontP, Brushes.Black, RecEsquerda1 + 465, 110, New StringFormat())

            ' OleDb binds parameters by position, not by name, so strANILHA is only a label; the
            ' value fills the first parameter the saved query expects.
            Dim prmANILHA As New System.Data.OleDb.OleDbParameter
            prmANILHA.ParameterName = "strANILHA"
            prmANILHA.Value = varAnilhaPsq
            Dim DadapterPrint As System.Data.OleDb.OleDbDataAdapter
            Dim DSETPrint As DataSet
            Try
                ' A fresh adapter and connection are built on every render of this page. Fill
                ' opens the closed connection itself and closes it when done, so the shared
                ' MyConnection and Leitor used by the other reports are not touched.
                DadapterPrint = New System.Data.OleDb.OleDbDataAdapter
                DSETPrint = New DataSet
                With DadapterPrint
                    .SelectCommand = New System.Data.OleDb.OleDbCommand
                    .SelectCommand.Parameters.Add(prmANILHA)
                    With .SelectCommand
                        .CommandType = CommandType.Text
                        ' EXECUTE runs a query saved in the Access database; it is sent as plain
                        ' text, and the parameter collection supplies its argument.
                        .CommandText = "EXECUTE PROCARVGEN"
                        .Connection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + Application.StartupPath + "\bdccp.mdb")
                    End With
                    ' The single result table lands at index 0 whatever its Plantel name, which is
                    ' how it is read below.
                    .Fill(DSETPrint, "Plantel")
                End With

                ' Only the first row is read, across 63 columns. Columns 0 to 2 describe the bird;
                ' then each ancestor takes a name column followed by a ring column. Parents are 3
                ' to 6, grandparents 7 to 14, great-grandparents 15 to 30 and
                ' great-great-grandparents 31 to 62; for example, great-grandparent 5 is columns
                ' 23 and 24. A NULL column becomes an empty string, an empty result makes Rows(0)
                ' throw, and a shorter row throws partway, leaving later fields as spaces.
                varNpsq = DSETPrint.Tables(0).Rows(0).Item(0).ToString
                varApsq = DSETPrint.Tables(0).Rows(0).Item(1).ToString
                Sexo = DSETPrint.Tables(0).Rows(0).Item(2).ToString
                varNome_Pai = DSETPrint.Tables(0).Rows(0).Item(3).ToString
                varAnilha_Pai = DSETPrint.Tables(0).Rows(0).Item(4).ToString
                varNome_Mae = DSETPrint.Tables(0).Rows(0).Item(5).ToString
                varAnilha_Mae = DSETPrint.Tables(0).Rows(0).Item(6).ToString
                varNome_Avo1 = DSETPrint.Tables(0).Rows(0).Item(7).ToString
                varAnilha_Avo1 = DSETPrint.Tables(0).Rows(0).Item(8).ToString
                varNome_Avo2 = DSETPrint.Tables(0).Rows(0).Item(9).ToString
                varAnilha_Avo2 = DSETPrint.Tables(0).Rows(0).Item(10).ToString
                varNome_Avo3 = DSETPrint.Tables(0).Rows(0).Item(11).ToString
                varAnilha_Avo3 = DSETPrint.Tables(0).Rows(0).Item(12).ToString
                varNome_Avo4 = DSETPrint.Tables(0).Rows(0).Item(13).ToString
                varAnilha_Avo4 = DSETPrint.Tables(0).Rows(0).Item(14).ToString
                varNome_Bisavo1 = DSETPrint.Tables(0).Rows(0).Item(15).ToString
                varAnilha_Bisavo1 = DSETPrint.Tables(0).Rows(0).Item(16).ToString
                varNome_Bisavo2 = DSETPrint.Tables(0).Rows(0).Item(17).ToString
                varAnilha_Bisavo2 = DSETPrint.Tables(0).Rows(0).Item(18).ToString
                varNome_Bisavo3 = DSETPrint.Tables(0).Rows(0).Item(19).ToString
                varAnilha_Bisavo3 = DSETPrint.Tables(0).Rows(0).Item(20).ToString
                varNome_Bisavo4 = DSETPrint.Tables(0).Rows(0).Item(21).ToString
                varAnilha_Bisavo4 = DSETPrint.Tables(0).Rows(0).Item(22).ToString
                varNome_Bisavo5 = DSETPrint.Tables(0).Rows(0).Item(23).ToString
                varAnilha_Bisavo5 = DSETPrint.Tables(0).Rows(0).Item(24).ToString
                varNome_Bisavo6 = DSETPrint.Tables(0).Rows(0).Item(25).ToString
                varAnilha_Bisavo6 = DSETPrint.Tables(0).Rows(0).Item(26).ToString
                varNome_Bisavo7 = DSETPrint.Tables(0).Rows(0).Item(27).ToString
                varAnilha_Bisavo7 = DSETPrint.Tables(0).Rows(0).Item(28).ToString
                varNome_Bisavo8 = DSETPrint.Tables(0).Rows(0).Item(29).ToString
                varAnilha_Bisavo8 = DSETPrint.Tables(0).Rows(0).Item(30).ToString
                varNome_Trisavo1 = DSETPrint.Tables(0).Rows(0).Item(31).ToString
                varAnilha_Trisavo1 = DSETPrint.Tables(0).Rows(0).Item(32).ToString
                varNome_Trisavo2 = DSETPrint.Tables(0).Rows(0).Item(33).ToString
                varAnilha_Trisavo2 = DSETPrint.Tables(0).Rows(0).Item(34).ToString
                varNome_Trisavo3 = DSETPrint.Tables(0).Rows(0).Item(35).ToString
                varAnilha_Trisavo3 = DSETPrint.Tables(0).Rows(0).Item(36).ToString
                varNome_Trisavo4 = DSETPrint.Tables(0).Rows(0).Item(37).ToString
                varAnilha_Trisavo4 = DSETPrint.Tables(0).Rows(0).Item(38).ToString
                varNome_Trisavo5 = DSETPrint.Tables(0).Rows(0).Item(39).ToString
                varAnilha_Trisavo5 = DSETPrint.Tables(0).Rows(0).Item(40).ToString
                varNome_Trisavo6 = DSETPrint.Tables(0).Rows(0).Item(41).ToString
                varAnilha_Trisavo6 = DSETPrint.Tables(0).Rows(0).Item(42).ToString
                varNome_Trisavo7 = DSETPrint.Tables(0).Rows(0).Item(43).ToString
                varAnilha_Trisavo7 = DSETPrint.Tables(0).Rows(0).Item(44).ToString
                varNome_Trisavo8 = DSETPrint.Tables(0).Rows(0).Item(45).ToString
                varAnilha_Trisavo8 = DSETPrint.Tables(0).Rows(0).Item(46).ToString
                varNome_Trisavo9 = DSETPrint.Tables(0).Rows(0).Item(47).ToString
                varAnilha_Trisavo9 = DSETPrint.Tables(0).Rows(0).Item(48).ToString
                varNome_Trisavo10 = DSETPrint.Tables(0).Rows(0).Item(49).ToString
                varAnilha_Trisavo10 = DSETPrint.Tables(0).Rows(0).Item(50).ToString
                varNome_Trisavo11 = DSETPrint.Tables(0).Rows(0).Item(51).ToString
                varAnilha_Trisavo11 = DSETPrint.Tables(0).Rows(0).Item(52).ToString
                varNome_Trisavo12 = DSETPrint.Tables(0).Rows(0).Item(53).ToString
                varAnilha_Trisavo12 = DSETPrint.Tables(0).Rows(0).Item(54).ToString
                varNome_Trisavo13 = DSETPrint.Tables(0).Rows(0).Item(55).ToString
                varAnilha_Trisavo13 = DSETPrint.Tables(0).Rows(0).Item(56).ToString
                varNome_Trisavo14 = DSETPrint.Tables(0).Rows(0).Item(57).ToString
                varAnilha_Trisavo14 = DSETPrint.Tables(0).Rows(0).Item(58).ToString
                varNome_Trisavo15 = DSETPrint.Tables(0).Rows(0).Item(59).ToString
                varAnilha_Trisavo15 = DSETPrint.Tables(0).Rows(0).Item(60).ToString
                varNome_Trisavo16 = DSETPrint.Tables(0).Rows(0).Item(61).ToString
                varAnilha_Trisavo16 = DSETPrint.Tables(0).Rows(0).Item(62).ToString

            Catch ex As Exception
                ' The error is shown and then swallowed, so the page is still drawn with whatever
                ' fields were read before the failure.
                MsgBox(ex.Message)
            End Try
            DadapterPrint = Nothing
            DSETPrint = Nothing
            prmANILHA = Nothing

            Dim Cor1 As Color
            Dim Cor2 As Color
            ' Sex code "F" gives a pink outline with dark red text, "M" a blue outline with dark
            ' blue text. Anything else, including the space left by a failed query, gives black.
            If Sexo = "F" Then
                Cor1 = Color.Pink
                Cor2 = Color.DarkRed
            ElseIf Sexo = "M" Then
                Cor1 = Color.Blue
                Cor2 = Color.DarkBlue
            Else
                Cor1 = Color.Black
                Cor2 = Color.Black
            End If


            Dim printPenLinha As Pen
            ' This pen and brush serve only the bird's own box.
            printPenLinha = New Pen(Cor1)
            Dim drawBrush As SolidBrush
            drawBrush = New SolidBrush(Cor2)
            ' Pais Genérico Cor Azul
            Dim blue As New Pen(Color.Blue)
            ' Ancestor boxes ignore Sexo: male positions use this blue outline and dark blue text,
            ' female positions the pink and dark red pair below.
            Dim blueBrush As New SolidBrush(Color.DarkBlue)

            ' Pais Genérico Cor Rosa
            Dim rosa As New Pen(Color.Pink)
            Dim rosaBrush As New SolidBrush(Color.DarkRed)

            ' Fazendo Caixa Inicial

            e.Graphics.DrawRectangle(printPenLinha, RecEsquerda1 + 294, 180, 380, 30)
            ' The outline repeats caixaPassaro's coordinates by hand, as every box below does, so
            ' moving a box means changing both its RectangleF and its DrawRectangle call.
            e.Graphics.DrawString(varNpsq.ToString() + " - " & varApsq.ToString, drawFontP, drawBrush, caixaPassaro, drawFormat)
            ' Connector lines use absolute x values that do not move with RecEsquerda1. These two
            ' run from (580, 220) under the bird box down to y 260, just above the parent row.
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 580, 220, 780, 260)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 580, 220, 390, 260)


            ' The father box is always blue and the mother box always pink, whatever the bird's
            ' own sex.
            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 65, 270, 350, 30)
            e.Graphics.DrawString(varNome_Pai.ToString() + " - " & varAnilha_Pai.ToString, drawFontP, blueBrush, caixaPai, drawFormat)
            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 548, 270, 350, 30)
            e.Graphics.DrawString(varNome_Mae.ToString() + " - " & varAnilha_Mae.ToString, drawFontP, rosaBrush, caixaMae, drawFormat)

            ' Each parent fans out to its own two parents. The lines start at (342, 310) under the
            ' father and (825, 310) under the mother, and each drops 40 units to y 350, 68 units
            ' to either side, just above the grandparent row at 360.
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 342, 310, 410, 350)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 342, 310, 274, 350)

            e.Graphics.DrawLine(New Pen(Color.DarkGray), 825, 310, 893, 350)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 825, 310, 757, 350)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 10, 360, 220, 30)
            e.Graphics.DrawString(varNome_Avo1.ToString() + " - " & varAnilha_Avo1.ToString, drawFontP, blueBrush, caixaAvo1, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 252, 360, 220, 30)
            e.Graphics.DrawString(varNome_Avo2.ToString() + " - " & varAnilha_Avo2.ToString, drawFontP, rosaBrush, caixaAvo2, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 495, 360, 220, 30)
            e.Graphics.DrawString(varNome_Avo3.ToString() + " - " & varAnilha_Avo3.ToString, drawFontP, blueBrush, caixaAvo3, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 740, 360, 220, 30)
            e.Graphics.DrawString(varNome_Avo4.ToString() + " - " & varAnilha_Avo4.ToString, drawFontP, rosaBrush, caixaAvo4, drawFormat)


            'inferior

            e.Graphics.DrawLine(New Pen(Color.DarkGray), 220, 400, 288, 440)
            ' The same fan repeats under each grandparent. The start points 220, 464, 708 and 952
            ' are 244 apart at y 400, below boxes ending at 390; each line ends 68 units left or
            ' right at y 440, above the row at 450.
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 220, 400, 152, 440)

            e.Graphics.DrawLine(New Pen(Color.DarkGray), 464, 400, 532, 440)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 464, 400, 396, 440)


            e.Graphics.DrawLine(New Pen(Color.DarkGray), 708, 400, 776, 440)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 708, 400, 640, 440)

            e.Graphics.DrawLine(New Pen(Color.DarkGray), 952, 400, 1020, 440)
            e.Graphics.DrawLine(New Pen(Color.DarkGray), 952, 400, 884, 440)

            ' Great-grandparents alternate blue and pink from the left, continuing the odd-blue,
            ' even-pink rule.
            e.Graphics.DrawRectangle(blue, RecEsquerda1, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo1.ToString() + " - " & varAnilha_Bisavo1.ToString, drawFontP, blueBrush, caixaBisavo1, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 122, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo2.ToString() + " - " & varAnilha_Bisavo2.ToString, drawFontP, rosaBrush, caixaBisavo2, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 244, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo3.ToString() + " - " & varAnilha_Bisavo3.ToString, drawFontP, blueBrush, caixaBisavo3, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 366, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo4.ToString() + " - " & varAnilha_Bisavo4.ToString, drawFontP, rosaBrush, caixaBisavo4, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 488, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo5.ToString() + " - " & varAnilha_Bisavo5.ToString, drawFontP, blueBrush, caixaBisavo5, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 610, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo6.ToString() + " - " & varAnilha_Bisavo6.ToString, drawFontP, rosaBrush, caixaBisavo6, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 732, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo7.ToString() + " - " & varAnilha_Bisavo7.ToString, drawFontP, blueBrush, caixaBisavo7, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 852, 450, 118, 60)
            e.Graphics.DrawString(varNome_Bisavo8.ToString() + " - " & varAnilha_Bisavo8.ToString, drawFontP, rosaBrush, caixaBisavo8, drawFormat)


            ' Rotates all later drawing 90 degrees clockwise about the graphics origin. It comes
            ' after the upright rows, so only the sixteen great-great-grandparent boxes are
            ' affected, and it stays in force to the end of this handler.
            e.Graphics.RotateTransform(90)


            ' Position 1 is blue at rotated y -150, position 2 pink at -196, and so on to position
            ' 16 at -1050. These coordinates must stay equal to those of caixaTrisavo1 to 16
            ' above.
            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -150, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo1.ToString() + " - " & varAnilha_Trisavo1.ToString, drawFontP, blueBrush, caixaTrisavo1, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -196, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo2.ToString() + " - " & varAnilha_Trisavo2.ToString, drawFontP, rosaBrush, caixaTrisavo2, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -272, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo3.ToString() + " - " & varAnilha_Trisavo3.ToString, drawFontP, blueBrush, caixaTrisavo3, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -318, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo4.ToString() + " - " & varAnilha_Trisavo4.ToString, drawFontP, rosaBrush, caixaTrisavo4, drawFormat)


            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -394, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo5.ToString() + " - " & varAnilha_Trisavo5.ToString, drawFontP, blueBrush, caixaTrisavo5, drawFormat)


            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -440, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo6.ToString() + " - " & varAnilha_Trisavo6.ToString, drawFontP, rosaBrush, caixaTrisavo6, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -516, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo7.ToString() + " - " & varAnilha_Trisavo7.ToString, drawFontP, blueBrush, caixaTrisavo7, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -562, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo8.ToString() + " - " & varAnilha_Trisavo8.ToString, drawFontP, rosaBrush, caixaTrisavo8, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -638, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo9.ToString() + " - " & varAnilha_Trisavo9.ToString, drawFontP, blueBrush, caixaTrisavo9, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -684, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo10.ToString() + " - " & varAnilha_Trisavo10.ToString, drawFontP, rosaBrush, caixaTrisavo10, drawFormat)


            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -760, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo11.ToString() + " - " & varAnilha_Trisavo11.ToString, drawFontP, blueBrush, caixaTrisavo11, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -806, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo12.ToString() + " - " & varAnilha_Trisavo12.ToString, drawFontP, rosaBrush, caixaTrisavo12, drawFormat)

            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -882, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo13.ToString() + " - " & varAnilha_Trisavo13.ToString, drawFontP, blueBrush, caixaTrisavo13, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -928, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo14.ToString() + " - " & varAnilha_Trisavo14.ToString, drawFontP, rosaBrush, caixaTrisavo14, drawFormat)

            ' The last pair spans page x 974 to 1050, the widest extent of the rotated row.
            e.Graphics.DrawRectangle(blue, RecEsquerda1 + 440, -1004, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo15.ToString() + " - " & varAnilha_Trisavo15.ToString, drawFontP, blueBrush, caixaTrisavo15, drawFormat)

            e.Graphics.DrawRectangle(rosa, RecEsquerda1 + 440, -1050, 220, 30)
            e.Graphics.DrawString(varNome_Trisavo16.ToString() + " - " & varAnilha_Trisavo16.ToString, drawFontP, rosaBrush, caixaTrisavo16, drawFormat)


        End Sub

#End Region

        ' métodos para relatorios

#Region "Menu Relatórios"

        ''' <summary>
        ''' Asks for a start and an end date as text, then previews the born-in-period report.
        ''' InputBox returns an empty string when cancelled or left blank, and an empty value for
        ''' either date stops here. The dates are not checked further; they go unchanged to CDATE in
        ''' npBegin_Print.
        ''' </summary>
        Private Sub NascidosPorPeriodoToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NascidosPorPeriodoToolStripMenuItem.Click
            Rel_np_data1 = InputBox("Informe a data Inicial:" + vbLf + "DD/MM/AAAA", "Relatório Nascido por Período")
            Rel_np_data2 = InputBox("Informe a data Final:" + vbLf + "DD/MM/AAAA", "Relatório Nascido por Período")
            If Rel_np_data1 = "" Or Rel_np_data2 = "" Then
                MessageBox.Show("Data não Informada")
                Exit Sub
            End If

            ' A new connection replaces the shared MyConnection each time; npBegin_Print opens it,
            ' not this handler.
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + Application.StartupPath + "\bdccp.mdb")

            'carrega o relatório
            Dim objRel As New PrintDocument

            ' BeginPrint fires before the first PrintPage, so npBegin_Print has Leitor ready
            ' before Relatorios_PrintPage runs. The page and end handlers are the same ones the
            ' offspring report attaches; only the BeginPrint handler and TituloRel differ.
            AddHandler objRel.PrintPage, AddressOf Relatorios_PrintPage
            AddHandler objRel.BeginPrint, AddressOf npBegin_Print
            AddHandler objRel.EndPrint, AddressOf End_Print
            Dim objCab As New System.Windows.Forms.PrintPreviewDialog
            ' TituloRel is a class field set before the preview starts rendering; it also captions
            ' the preview window.
            TituloRel = "Nascido por Período"

            Try
                With objCab
                    .Document = objRel
                    .WindowState = FormWindowState.Maximized
                    .PrintPreviewControl.Zoom = 1
                    .Text = TituloRel
                    ' ShowDialog renders the document, raising BeginPrint, the PrintPage events
                    ' and EndPrint. Printing from the preview runs the document again, so
                    ' BeginPrint and its query run once more, and MyConnection must be closed by
                    ' then.
                    .ShowDialog()
                End With
            Catch er As Exception
                ' Exceptions reaching here are shown in full, stack trace included.
                MessageBox.Show(er.ToString)
            End Try

        End Sub


        ''' <summary>
        ''' Runs when a print run starts. It opens MyConnection, leaves a reader over the matching
        ''' birds in Leitor and resets paginaAtual to 1. Open throws if the connection is still open
        ''' from an earlier run.
        ''' </summary>
        Private Sub npBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
            ' Both date bounds are inclusive, and the birth date comes back as a DD/MM/YYYY string
            ' in column 3, after ring, name and sex. The two ? markers are filled by position, so
            ' the AddWithValue order must match; the @ names play no part in matching.
            Dim MyCommand As New OleDb.OleDbCommand(("SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE dt_nascimento >= CDATE(?) AND dt_nascimento <= CDATE(?)"), MyConnection)
            ' The value reaches the provider as text, and CDATE in the query turns it into a date.
            MyCommand.Parameters.AddWithValue("@data1", CStr(Rel_np_data1))
            MyCommand.Parameters.AddWithValue("@data2", CStr(Rel_np_data2))
            MyConnection.Open()
            Leitor = MyCommand.ExecuteReader()
            paginaAtual = 1
        End Sub

        '============================================================================================
        '   ToolStripMenuItem que dispara o print
        '============================================================================================
        Private Sub FilhosdePássaroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FilhosdePássaroToolStripMenuItem.Click
            ' The shared connection is built first because the existence check below and
            ' fpBegin_Print both use it.
            MyConnection = New System.Data.OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " + Application.StartupPath + "\bdccp.mdb")

            ' The ring goes into the class field varAnilhaPsq, which fpBegin_Print reads. It is
            ' also the key of the pedigree query in pa_RelatoriosANILHA_PrintPage, so this
            ' overwrites the ring that report would use.
            varAnilhaPsq = InputBox("Informe Anilha:", "Filhos de um determinado Pássaro")

            ' Drops every space and upper-cases, so " ab 12 " becomes "AB12"; a cancelled InputBox
            ' gives an empty string, which goes on to the query unchanged.
            varAnilhaPsq = varAnilhaPsq.Trim.Replace(" ", "").ToUpper.ToString


            'Pai e mãe
            Dim MyCommand As New OleDb.OleDbCommand(("SELECT pai_anilha, mae_anilha FROM plantel WHERE pai_anilha = ? OR mae_anilha = ?"), MyConnection)
            ' Positional binding: the first value fills pai_anilha = ? and the second fills
            ' mae_anilha = ?. Both get the same ring, so a bird listed as either parent matches.
            MyCommand.Parameters.AddWithValue("@pai_anilha", CStr(varAnilhaPsq))
            MyCommand.Parameters.AddWithValue("@mae_anilha", CStr(varAnilhaPsq))

            MyConnection.Open()
            ' The reader is only asked whether any row exists. A ring that no bird lists as a
            ' parent, including one absent from the table, takes the Else branch.
            Leitor = MyCommand.ExecuteReader()

            If Leitor.HasRows Then
                ' Both reader and connection are closed before the preview, because fpBegin_Print
                ' reopens the same connection and Open would throw on one already open.
                Leitor.Close()
                MyConnection.Close()
                ' porque foi preciso abrir a conexão para veriicar se existe a anilha procurada

                'carrega o relatório
                Dim objRel As New PrintDocument

                ' Same page and end handlers as the period report; only the BeginPrint query and
                ' the title differ.
                AddHandler objRel.PrintPage, AddressOf Relatorios_PrintPage
                AddHandler objRel.BeginPrint, AddressOf fpBegin_Print
                AddHandler objRel.EndPrint, AddressOf End_Print
                Dim objCab As New System.Windows.Forms.PrintPreviewDialog
                ' The title carries the normalized ring, e.g. "Filhote(s) do Pássaro: AB12".
                TituloRel = "Filhote(s) do Pássaro: " & varAnilhaPsq

                Try
                    With objCab
                        .Document = objRel
                        .WindowState = FormWindowState.Maximized
                        .PrintPreviewControl.Zoom = 1
                        .Text = TituloRel
                        .ShowDialog()
                    End With
                Catch er As Exception
                    MessageBox.Show(er.ToString)
                End Try
            Else
                ' The message calls the parent's ring unregistered, but this branch is taken
                ' whenever no bird lists the ring as father or mother.
                Leitor.Close()
                MyConnection.Close()
                MessageBox.Show("Anilha do Pai/Mãe não cadastrada")
            End If

        End Sub

        ''' <summary>
        ''' Reruns the offspring lookup with the same varAnilhaPsq the menu handler checked, now
        ''' returning ring, name, sex and DD/MM/YYYY birth date for each child. Like npBegin_Print,
        ''' it opens MyConnection, leaves the reader in Leitor and resets paginaAtual to 1.
        ''' </summary>
        Private Sub fpBegin_Print(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintEventArgs)
            Dim MyCommand As New OleDb.OleDbCommand(("SELECT anilha, nome, sexo, format(dt_nascimento, 'DD/MM/YYYY') from plantel WHERE pai_anilha = ? OR mae_anilha = ?"), MyConnection)
            MyCommand.Parameters.AddWithValue("@pai_anilha", CStr(varAnilhaPsq))
            MyCommand.Parameters.AddWithValue("@mae_anilha", CStr(varAnilhaPsq))
            MyConnection.Open()
            Leitor = MyCommand.ExecuteReader()
            paginaAtual = 1
        End Sub

#End Region

    End Class
End Namespace
