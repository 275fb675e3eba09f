' Prints a one-page family tree as a PrintPage handler on the Menu form. It runs the saved Jet
' query PROCARVGEN2 against bdccp.mdb with varAnilhaPsq as its only parameter and copies one
' result row into local strings. It then picks the subject's colours from the sex column and draws
' the header, boxes and grey connector lines with GDI+, one generation at a time from the subject
' downward. The first four generations sit in horizontal rows. The fifth is drawn after a
' 90-degree rotation of the Graphics, so its sixteen boxes fit side by side as vertical strips.
' HasMorePages is never set, so printing stops after this page.
Imports System.IO
Imports System.Data
Imports System.Data.OleDb
Imports Microsoft.VisualBasic.PowerPacks.Printing.Compatibility.VB6
Imports System.Drawing.Printing

Namespace CYDEVEX
Partial Public Class Menu
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Draws one page holding a five-generation tree of 1 + 2 + 4 + 8 + 16 = 31 boxes. Each box
    ''' shows a name and, after " - ", a ring number, all read from a single row of PROCARVGEN2.
    ''' </summary>
    Private Sub pa_RelatoriosNOME_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        ' Every field starts as a single space and keeps it if the query fails before reaching
        ' that column. An unread box then prints "  -  ", a space, the " - " separator and another
        ' space, instead of throwing on Nothing.
        Dim varNpsq As String
        varNpsq = " "
        Dim varApsq As String
        varApsq = " "
        Dim Sexo As String
        Sexo = " "
        Dim varNome_Pai As String
        varNome_Pai = " "
        Dim varNome_Mae As String
        varNome_Mae = " "
        Dim varNome_Avo1 As String
        varNome_Avo1 = " "
        Dim varNome_Avo2 As String
        varNome_Avo2 = " "
        Dim varNome_Avo3 As String
        varNome_Avo3 = " "
        Dim varNome_Avo4 As String
        varNome_Avo4 = " "
        Dim varNome_Bisavo1 As String
        varNome_Bisavo1 = " "
        Dim varNome_Bisavo2 As String
        varNome_Bisavo2 = " "
        Dim varNome_Bisavo3 As String
        varNome_Bisavo3 = " "
        Dim varNome_Bisavo4 As String
        varNome_Bisavo4 = " "
        Dim varNome_Bisavo5 As String
        varNome_Bisavo5 = " "
        Dim varNome_Bisavo6 As String
        varNome_Bisavo6 = " "
        Dim varNome_Bisavo7 As String
        varNome_Bisavo7 = " "
        Dim varNome_Bisavo8 As String
        varNome_Bisavo8 = " "
        Dim varAnilha_Bisavo1 As String
        varAnilha_Bisavo1 = " "
        Dim varAnilha_Bisavo2 As String
        varAnilha_Bisavo2 = " "
        Dim varNome_Trisavo1 As String
        varNome_Trisavo1 = " "
        Dim varNome_Trisavo2 As String
        varNome_Trisavo2 = " "
        Dim varNome_Trisavo3 As String
        varNome_Trisavo3 = " "
        Dim varNome_Trisavo4 As String
        varNome_Trisavo4 = " "
        Dim varNome_Trisavo5 As String
        varNome_Trisavo5 = " "
        Dim varNome_Trisavo6 As String
        varNome_Trisavo6 = " "
        Dim varNome_Trisavo7 As String
        varNome_Trisavo7 = " "
        Dim varNome_Trisavo8 As String
        varNome_Trisavo8 = " "
        Dim varNome_Trisavo9 As String
        varNome_Trisavo9 = " "
        Dim varNome_Trisavo10 As String
        varNome_Trisavo10 = " "
        Dim varNome_Trisavo11 As String
        varNome_Trisavo11 = " "
        Dim varNome_Trisavo12 As String
        varNome_Trisavo12 = " "
        Dim varNome_Trisavo13 As String
        varNome_Trisavo13 = " "
        Dim varNome_Trisavo14 As String
        varNome_Trisavo14 = " "
        Dim varNome_Trisavo15 As String
        varNome_Trisavo15 = " "
        Dim varNome_Trisavo16 As String
        varNome_Trisavo16 = " "
        Dim varAnilha_Pai As String
        varAnilha_Pai = " "
        Dim varAnilha_Mae As String
        varAnilha_Mae = " "
        Dim varAnilha_Avo1 As String
        varAnilha_Avo1 = " "
        Dim varAnilha_Avo2 As String
        varAnilha_Avo2 = " "
        Dim varAnilha_Avo3 As String
        varAnilha_Avo3 = " "
        Dim varAnilha_Avo4 As String
        varAnilha_Avo4 = " "
        Dim varAnilha_Bisavo3 As String
        varAnilha_Bisavo3 = " "
        Dim varAnilha_Bisavo4 As String
        varAnilha_Bisavo4 = " "
        Dim varAnilha_Bisavo5 As String
        varAnilha_Bisavo5 = " "
        Dim varAnilha_Bisavo6 As String
        varAnilha_Bisavo6 = " "
        Dim varAnilha_Bisavo7 As String
        varAnilha_Bisavo7 = " "
        Dim varAnilha_Bisavo8 As String
        varAnilha_Bisavo8 = " "
        Dim varAnilha_Trisavo1 As String
        varAnilha_Trisavo1 = " "
        Dim varAnilha_Trisavo2 As String
        varAnilha_Trisavo2 = " "
        Dim varAnilha_Trisavo3 As String
        varAnilha_Trisavo3 = " "
        Dim varAnilha_Trisavo4 As String
        varAnilha_Trisavo4 = " "
        Dim varAnilha_Trisavo5 As String
        varAnilha_Trisavo5 = " "
        Dim varAnilha_Trisavo6 As String
        varAnilha_Trisavo6 = " "
        Dim varAnilha_Trisavo7 As String
        varAnilha_Trisavo7 = " "
        Dim varAnilha_Trisavo8 As String
        varAnilha_Trisavo8 = " "
        Dim varAnilha_Trisavo9 As String
        varAnilha_Trisavo9 = " "
        Dim varAnilha_Trisavo10 As String
        varAnilha_Trisavo10 = " "
        Dim varAnilha_Trisavo11 As String
        varAnilha_Trisavo11 = " "
        Dim varAnilha_Trisavo12 As String
        varAnilha_Trisavo12 = " "
        Dim varAnilha_Trisavo13 As String
        varAnilha_Trisavo13 = " "
        Dim varAnilha_Trisavo14 As String
        varAnilha_Trisavo14 = " "
        Dim varAnilha_Trisavo15 As String
        varAnilha_Trisavo15 = " "
        Dim varAnilha_Trisavo16 As String
        varAnilha_Trisavo16 = " "
        ' All positions come from the page's margin rectangle in hundredths of an inch. With the
        ' default one-inch margins, xPosL is 100, so every box offset below is measured from x =
        ' 100.
        Dim xPosL As Single
        Dim yPosL As Single
        Dim margemDireita As Single
        Dim ySizeL As Single
        ' Figures out the Margin values
        xPosL = e.MarginBounds.Left
        yPosL = e.MarginBounds.Top + 100
        margemDireita = e.MarginBounds.Right
        ySizeL = e.MarginBounds.Bottom
        ' The 9-point regular font is used for the title lines and every box label. Labels are
        ' centred only horizontally, because LineAlignment keeps its default and text starts at
        ' the top edge of each box.
        Dim myPenL2 As New System.Drawing.Pen(Drawing.Color.Black, 1.0)
        Dim myFontL As New Font("Arial", 10, FontStyle.Bold)
        Dim myFont As New Font("Arial", 9)
        Dim DrawStringFormatL As New StringFormat
        DrawStringFormatL.Alignment = StringAlignment.Center
        Dim largura_linhaL As Single = 150
        Dim largura_campoL As Single = 150
        ' Each RectangleF repeats the bounds of its matching DrawRectangle call, so the label is
        ' laid out, wrapped and clipped inside the box outline. A box moved here must be moved
        ' there too. Rows sit at y = 180, 270, 360 and 450, and the widths shrink from 380 to 350
        ' to 220 to 118 as the box count doubles.
        Dim myCoord_01L As New RectangleF(xPosL + 294, 180, 380, 30)
        Dim myCoord_02L As New RectangleF(xPosL + 65, 270, 350, 30)
        Dim myCoord_03L As New RectangleF(xPosL + 548, 270, 350, 30)
        Dim myCoord_04L As New RectangleF(xPosL + 10, 360, 220, 30)
        Dim myCoord_05L As New RectangleF(xPosL + 252, 360, 220, 30)
        Dim myCoord_06L As New RectangleF(xPosL + 495, 360, 220, 30)
        Dim myCoord_07L As New RectangleF(xPosL + 740, 360, 220, 30)
        ' The eight great-grandparent boxes are 118 wide and start 122 apart, which leaves a
        ' 4-unit gap. The last one starts 120 after the previous one. They are 60 tall instead of
        ' 30, so a long label can wrap onto a second line.
        Dim myCoord_08L As New RectangleF(xPosL + 0, 450, 118, 60)
        Dim myCoord_09L As New RectangleF(xPosL + 122, 450, 118, 60)
        Dim myCoord_10L As New RectangleF(xPosL + 244, 450, 118, 60)
        Dim myCoord_11L As New RectangleF(xPosL + 366, 450, 118, 60)
        Dim myCoord_12L As New RectangleF(xPosL + 488, 450, 118, 60)
        Dim myCoord_13L As New RectangleF(xPosL + 610, 450, 118, 60)
        Dim myCoord_14L As New RectangleF(xPosL + 732, 450, 118, 60)
        Dim myCoord_15L As New RectangleF(xPosL + 852, 450, 118, 60)

        ' These rectangles are only used after the 90-degree rotation, so X here becomes the
        ' printed vertical position and the negative Y becomes the printed horizontal position.
        ' Their top edges run from -150 to -1050 in steps that alternate between 46 and 76.
        Dim myCoord_16L As New RectangleF(xPosL + 440, -150, 220, 30)
        Dim myCoord_17L As New RectangleF(xPosL + 440, -196, 220, 30)
        Dim myCoord_18L As New RectangleF(xPosL + 440, -272, 220, 30)
        Dim myCoord_19L As New RectangleF(xPosL + 440, -318, 220, 30)
        Dim myCoord_21L As New RectangleF(xPosL + 440, -394, 220, 30)
        Dim myCoord_22L As New RectangleF(xPosL + 440, -440, 220, 30)
        Dim myCoord_23L As New RectangleF(xPosL + 440, -516, 220, 30)
        Dim myCoord_24L As New RectangleF(xPosL + 440, -562, 220, 30)
        Dim myCoord_25L As New RectangleF(xPosL + 440, -638, 220, 30)
        Dim myCoord_26L As New RectangleF(xPosL + 440, -684, 220, 30)
        Dim myCoord_27L As New RectangleF(xPosL + 440, -760, 220, 30)
        Dim myCoord_28L As New RectangleF(xPosL + 440, -806, 220, 30)
        Dim myCoord_29L As New RectangleF(xPosL + 440, -882, 220, 30)
        Dim myCoord_30L As New RectangleF(xPosL + 440, -928, 220, 30)
        Dim myCoord_31L As New RectangleF(xPosL + 440, -1004, 220, 30)
        Dim myCoord_32L As New RectangleF(xPosL + 440, -1050, 220, 30)
        ' Two full-width rules at y = 60 and y = 160 frame the header band that holds the logo and
        ' the two title lines.
        e.Graphics.DrawLine(myPenL2, xPosL, 60, margemDireita, 60)
        e.Graphics.DrawLine(myPenL2, xPosL, 160, margemDireita, 160)
        ' A criatorio.jpg in the startup folder takes priority as the header image, and
        ' rel_plantel_cab.jpg is used otherwise. If the fallback file is also missing,
        ' Image.FromFile throws a FileNotFoundException. That call sits outside the Try block, so
        ' the handler stops there.
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") = True Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
        End If

        ' The title strings use a fixed x of xPosL + 465 and y positions of 90 and 110, both
        ' inside the band between the two rules.
        e.Graphics.DrawString("Controle para Criação de Passeriformes", myFont, Brushes.Black, xPosL + 465, 90, New StringFormat())

        ' VB's & operator converts the Date through its own string conversion, which drops the
        ' time part when it is midnight. Today always is midnight, so only the date in the current
        ' culture is printed.
        e.Graphics.DrawString("Árvore Genealógica - " & DateTime.Today, myFont, Brushes.Black, xPosL + 465, 110, New StringFormat())

        ' The OLE DB provider binds parameters by position, not by name, so "strANILHA" is only a
        ' label. The single value lines up with the first parameter PROCARVGEN2 declares.
        Dim prm7 As OleDbParameter
        prm7 = New OleDbParameter
        With prm7
            .ParameterName = "strANILHA"
            .Value = varAnilhaPsq
        End With

        Dim mySqlDtAdp7 As OleDbDataAdapter
        Dim varDtSt7 As DataSet
        Try
            ' A fresh adapter, command and DataSet are built on every page render, so each print
            ' or preview pass re-queries the database.
            mySqlDtAdp7 = New OleDbDataAdapter
            varDtSt7 = New DataSet
            With mySqlDtAdp7
                .SelectCommand = New OleDbCommand
                .SelectCommand.Parameters.Add(prm7)
                With .SelectCommand
                    .CommandType = CommandType.Text
                    ' With CommandType.Text, Jet runs the saved query through its EXECUTE
                    ' statement and feeds it the positional parameter attached above.
                    .CommandText = "EXECUTE PROCARVGEN2"
                    ' The Jet 4.0 OLE DB provider opens bdccp.mdb from the application's startup
                    ' folder. That provider is only available to 32-bit processes.
                    .Connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                End With
                ' Fill opens the still-closed connection itself, reads the results into a table
                ' named "Plantel", and closes the connection again. The code below then reads that
                ' result as Tables(0).
                .Fill(varDtSt7, "Plantel")
            End With
            ' Only the first row is used, and the column order is the contract with PROCARVGEN2.
            ' Column 0 is the name, 1 the ring and 2 the sex, and columns 3 to 62 are name and
            ' ring pairs in drawing order, 63 columns in all. With no matching row, Rows(0) throws
            ' and the tree prints blank. A NULL column turns into an empty string through
            ' ToString.
            varNpsq = varDtSt7.Tables(0).Rows(0).Item(0).ToString
            varApsq = varDtSt7.Tables(0).Rows(0).Item(1).ToString
            Sexo = varDtSt7.Tables(0).Rows(0).Item(2).ToString
            varNome_Pai = varDtSt7.Tables(0).Rows(0).Item(3).ToString
            varAnilha_Pai = varDtSt7.Tables(0).Rows(0).Item(4).ToString
            varNome_Mae = varDtSt7.Tables(0).Rows(0).Item(5).ToString
            varAnilha_Mae = varDtSt7.Tables(0).Rows(0).Item(6).ToString
            varNome_Avo1 = varDtSt7.Tables(0).Rows(0).Item(7).ToString
            varAnilha_Avo1 = varDtSt7.Tables(0).Rows(0).Item(8).ToString
            varNome_Avo2 = varDtSt7.Tables(0).Rows(0).Item(9).ToString
            varAnilha_Avo2 = varDtSt7.Tables(0).Rows(0).Item(10).ToString
            varNome_Avo3 = varDtSt7.Tables(0).Rows(0).Item(11).ToString
            varAnilha_Avo3 = varDtSt7.Tables(0).Rows(0).Item(12).ToString
            varNome_Avo4 = varDtSt7.Tables(0).Rows(0).Item(13).ToString
            varAnilha_Avo4 = varDtSt7.Tables(0).Rows(0).Item(14).ToString
            varNome_Bisavo1 = varDtSt7.Tables(0).Rows(0).Item(15).ToString
            varAnilha_Bisavo1 = varDtSt7.Tables(0).Rows(0).Item(16).ToString
            varNome_Bisavo2 = varDtSt7.Tables(0).Rows(0).Item(17).ToString
            varAnilha_Bisavo2 = varDtSt7.Tables(0).Rows(0).Item(18).ToString

            varNome_Bisavo3 = varDtSt7.Tables(0).Rows(0).Item(19).ToString
            varAnilha_Bisavo3 = varDtSt7.Tables(0).Rows(0).Item(20).ToString
            varNome_Bisavo4 = varDtSt7.Tables(0).Rows(0).Item(21).ToString
            varAnilha_Bisavo4 = varDtSt7.Tables(0).Rows(0).Item(22).ToString
            varNome_Bisavo5 = varDtSt7.Tables(0).Rows(0).Item(23).ToString
            varAnilha_Bisavo5 = varDtSt7.Tables(0).Rows(0).Item(24).ToString

            varNome_Bisavo6 = varDtSt7.Tables(0).Rows(0).Item(25).ToString
            varAnilha_Bisavo6 = varDtSt7.Tables(0).Rows(0).Item(26).ToString
            varNome_Bisavo7 = varDtSt7.Tables(0).Rows(0).Item(27).ToString
            varAnilha_Bisavo7 = varDtSt7.Tables(0).Rows(0).Item(28).ToString
            varNome_Bisavo8 = varDtSt7.Tables(0).Rows(0).Item(29).ToString
            varAnilha_Bisavo8 = varDtSt7.Tables(0).Rows(0).Item(30).ToString
            varNome_Trisavo1 = varDtSt7.Tables(0).Rows(0).Item(31).ToString
            varAnilha_Trisavo1 = varDtSt7.Tables(0).Rows(0).Item(32).ToString
            varNome_Trisavo2 = varDtSt7.Tables(0).Rows(0).Item(33).ToString
            varAnilha_Trisavo2 = varDtSt7.Tables(0).Rows(0).Item(34).ToString
            varNome_Trisavo3 = varDtSt7.Tables(0).Rows(0).Item(35).ToString
            varAnilha_Trisavo3 = varDtSt7.Tables(0).Rows(0).Item(36).ToString
            varNome_Trisavo4 = varDtSt7.Tables(0).Rows(0).Item(37).ToString
            varAnilha_Trisavo4 = varDtSt7.Tables(0).Rows(0).Item(38).ToString

            varNome_Trisavo5 = varDtSt7.Tables(0).Rows(0).Item(39).ToString
            varAnilha_Trisavo5 = varDtSt7.Tables(0).Rows(0).Item(40).ToString
            varNome_Trisavo6 = varDtSt7.Tables(0).Rows(0).Item(41).ToString
            varAnilha_Trisavo6 = varDtSt7.Tables(0).Rows(0).Item(42).ToString
            varNome_Trisavo7 = varDtSt7.Tables(0).Rows(0).Item(43).ToString
            varAnilha_Trisavo7 = varDtSt7.Tables(0).Rows(0).Item(44).ToString
            varNome_Trisavo8 = varDtSt7.Tables(0).Rows(0).Item(45).ToString
            varAnilha_Trisavo8 = varDtSt7.Tables(0).Rows(0).Item(46).ToString
            varNome_Trisavo9 = varDtSt7.Tables(0).Rows(0).Item(47).ToString
            varAnilha_Trisavo9 = varDtSt7.Tables(0).Rows(0).Item(48).ToString
            varNome_Trisavo10 = varDtSt7.Tables(0).Rows(0).Item(49).ToString
            varAnilha_Trisavo10 = varDtSt7.Tables(0).Rows(0).Item(50).ToString
            varNome_Trisavo11 = varDtSt7.Tables(0).Rows(0).Item(51).ToString
            varAnilha_Trisavo11 = varDtSt7.Tables(0).Rows(0).Item(52).ToString
            varNome_Trisavo12 = varDtSt7.Tables(0).Rows(0).Item(53).ToString
            varAnilha_Trisavo12 = varDtSt7.Tables(0).Rows(0).Item(54).ToString
            varNome_Trisavo13 = varDtSt7.Tables(0).Rows(0).Item(55).ToString
            varAnilha_Trisavo13 = varDtSt7.Tables(0).Rows(0).Item(56).ToString
            varNome_Trisavo14 = varDtSt7.Tables(0).Rows(0).Item(57).ToString
            varAnilha_Trisavo14 = varDtSt7.Tables(0).Rows(0).Item(58).ToString
            varNome_Trisavo15 = varDtSt7.Tables(0).Rows(0).Item(59).ToString
            varAnilha_Trisavo15 = varDtSt7.Tables(0).Rows(0).Item(60).ToString
            varNome_Trisavo16 = varDtSt7.Tables(0).Rows(0).Item(61).ToString
            varAnilha_Trisavo16 = varDtSt7.Tables(0).Rows(0).Item(62).ToString

        Catch err As Exception
            ' Any failure, including a missing row or fewer than 63 columns, is shown in a message
            ' box and drawing carries on. Fields read before the failing column keep their values
            ' and the rest keep their single space.
            MsgBox(err.Message)
        End Try
        mySqlDtAdp7 = Nothing
        varDtSt7 = Nothing
        prm7 = Nothing
        Dim Cor1 As Color
        Dim Cor2 As Color

        ' The sex column only affects the subject's box: "F" gives a pink outline with dark red
        ' text, "M" gives blue with dark blue, and anything else, including an empty value, gives
        ' black. Every ancestor box has fixed colours instead.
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

        Dim printPenLinha As New System.Drawing.Pen(Cor1)
        Dim drawBrush As New System.Drawing.SolidBrush(Cor2)

        ' The ancestor boxes alternate between these two styles, blue first, as fathers on the
        ' left and mothers on the right of each pair. This matches the name and ring pairs coming
        ' from the query in left-to-right order.
        Dim blue As New System.Drawing.Pen(Drawing.Color.Blue)
        Dim blueBrush As New System.Drawing.SolidBrush(Drawing.Color.DarkBlue)

        Dim rosa As New System.Drawing.Pen(Drawing.Color.Pink)
        Dim rosaBrush As New System.Drawing.SolidBrush(Drawing.Color.DarkRed)

        ' The subject's box spans xPosL + 294 to xPosL + 674. With xPosL = 100 its centre is 100 +
        ' 294 + 190 = 584, next to the connector start at x = 580.
        e.Graphics.DrawRectangle(printPenLinha, xPosL + 294, 180, 380, 30)
        e.Graphics.DrawString(varNpsq.ToString & " - " & varApsq.ToString, myFont, drawBrush, myCoord_01L, DrawStringFormatL)

        ' Each pair of connectors fans from just below a box's centre toward the two boxes beneath
        ' it. Unlike the boxes, the endpoints are fixed page coordinates and are not shifted by
        ' xPosL.
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 580, 220, 780, 260)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 580, 220, 390, 260)

        ' The father's box is centred at xPosL + 240 (340 with the default margin), where the next
        ' connector pair starts at x = 342. The mother's box is centred at xPosL + 723, which
        ' gives 823 against 825.
        e.Graphics.DrawRectangle(blue, xPosL + 65, 270, 350, 30)
        e.Graphics.DrawString(varNome_Pai.ToString & " - " & varAnilha_Pai.ToString, myFont, blueBrush, myCoord_02L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 548, 270, 350, 30)
        e.Graphics.DrawString(varNome_Mae.ToString & " - " & varAnilha_Mae.ToString, myFont, rosaBrush, myCoord_03L, DrawStringFormatL)


        ' These connectors start at y = 310 and end at y = 350, the 10-unit gaps above and below
        ' linking the parent row's bottom edge (300) to the grandparent row's top (360).
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 342, 310, 410, 350)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 342, 310, 274, 350)


        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 825, 310, 893, 350)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 825, 310, 757, 350)

        ' The first two grandparent boxes are the father's parents and the last two are the
        ' mother's, which follows from their positions under the 342 and 825 connector fans.
        e.Graphics.DrawRectangle(blue, xPosL + 10, 360, 220, 30)
        e.Graphics.DrawString(varNome_Avo1.ToString & " - " & varAnilha_Avo1.ToString, myFont, blueBrush, myCoord_04L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 252, 360, 220, 30)
        e.Graphics.DrawString(varNome_Avo2.ToString & " - " & varAnilha_Avo2.ToString, myFont, rosaBrush, myCoord_05L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 495, 360, 220, 30)
        e.Graphics.DrawString(varNome_Avo3.ToString & " - " & varAnilha_Avo3.ToString, myFont, blueBrush, myCoord_06L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 740, 360, 220, 30)
        e.Graphics.DrawString(varNome_Avo4.ToString & " - " & varAnilha_Avo4.ToString, myFont, rosaBrush, myCoord_07L, DrawStringFormatL)


        ' Four connector pairs, one per grandparent, start at x = 220, 464, 708 and 952, 244
        ' apart. With xPosL = 100 each start is the centre of the grandparent box above it, for
        ' example 100 + 10 + 110 = 220.
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 220, 400, 288, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 220, 400, 152, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 464, 400, 532, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 464, 400, 396, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 708, 400, 776, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 708, 400, 640, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 952, 400, 1020, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 952, 400, 884, 440)


        ' The great-grandparents are drawn in pairs under their child: boxes 1 and 2 under the
        ' first grandparent, 3 and 4 under the second, and so on. With xPosL = 100, box 1 is
        ' centred at 159 and box 2 at 281, the two sides of the fan from x = 220.
        e.Graphics.DrawRectangle(blue, xPosL + 0, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo1.ToString & " - " & varAnilha_Bisavo1.ToString, myFont, blueBrush, myCoord_08L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 122, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo2.ToString & " - " & varAnilha_Bisavo2.ToString, myFont, rosaBrush, myCoord_09L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 244, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo3.ToString & " - " & varAnilha_Bisavo3.ToString, myFont, blueBrush, myCoord_10L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 366, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo4.ToString & " - " & varAnilha_Bisavo4.ToString, myFont, rosaBrush, myCoord_11L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 488, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo5.ToString & " - " & varAnilha_Bisavo5.ToString, myFont, blueBrush, myCoord_12L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 610, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo6.ToString & " - " & varAnilha_Bisavo6.ToString, myFont, rosaBrush, myCoord_13L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 732, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo7.ToString & " - " & varAnilha_Bisavo7.ToString, myFont, blueBrush, myCoord_14L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 852, 450, 118, 60)
        e.Graphics.DrawString(varNome_Bisavo8.ToString & " - " & varAnilha_Bisavo8.ToString, myFont, rosaBrush, myCoord_15L, DrawStringFormatL)

        ' The rotation is applied after every horizontal element, so only the fifth generation is
        ' affected. GDI+ maps a point (x, y) to (-y, x), which turns each 220 by 30 rectangle into
        ' a 30-wide, 220-tall strip with its text running downward.
        e.Graphics.RotateTransform(90)

        ' With xPosL = 100, the rectangle (540, -150, 220, 30) prints from x = 120 to 150 and from
        ' y = 540 to 760. It sits under the first great-grandparent box (x = 100 to 218), whose
        ' bottom edge is at y = 510. Because xPosL sets the printed vertical position here, a
        ' wider left margin moves this whole row down, not sideways.
        e.Graphics.DrawRectangle(blue, xPosL + 440, -150, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo1.ToString & " - " & varAnilha_Trisavo1.ToString, myFont, blueBrush, myCoord_16L, DrawStringFormatL)

        ' The second strip of each pair prints 46 units to the right of the first, at x = 166 to
        ' 196 for this one. Both strips of a pair fall under the same great-grandparent.
        e.Graphics.DrawRectangle(rosa, xPosL + 440, -196, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo2.ToString & " - " & varAnilha_Trisavo2.ToString, myFont, rosaBrush, myCoord_17L, DrawStringFormatL)

        ' Each new pair starts 122 units after the previous one (150, 272, 394 and so on in the
        ' rotated Y), which is the same spacing as the great-grandparent boxes above. Strips 3 and
        ' 4 therefore fall under the second great-grandparent box.
        e.Graphics.DrawRectangle(blue, xPosL + 440, -272, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo3.ToString & " - " & varAnilha_Trisavo3.ToString, myFont, blueBrush, myCoord_18L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -318, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo4.ToString & " - " & varAnilha_Trisavo4.ToString, myFont, rosaBrush, myCoord_19L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -394, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo5.ToString & " - " & varAnilha_Trisavo5.ToString, myFont, blueBrush, myCoord_21L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -440, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo6.ToString & " - " & varAnilha_Trisavo6.ToString, myFont, rosaBrush, myCoord_22L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -516, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo7.ToString & " - " & varAnilha_Trisavo7.ToString, myFont, blueBrush, myCoord_23L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -562, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo8.ToString & " - " & varAnilha_Trisavo8.ToString, myFont, rosaBrush, myCoord_24L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -638, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo9.ToString & " - " & varAnilha_Trisavo9.ToString, myFont, blueBrush, myCoord_25L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -684, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo10.ToString & " - " & varAnilha_Trisavo10.ToString, myFont, rosaBrush, myCoord_26L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -760, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo11.ToString & " - " & varAnilha_Trisavo11.ToString, myFont, blueBrush, myCoord_27L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -806, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo12.ToString & " - " & varAnilha_Trisavo12.ToString, myFont, rosaBrush, myCoord_28L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -882, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo13.ToString & " - " & varAnilha_Trisavo13.ToString, myFont, blueBrush, myCoord_29L, DrawStringFormatL)

        e.Graphics.DrawRectangle(rosa, xPosL + 440, -928, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo14.ToString & " - " & varAnilha_Trisavo14.ToString, myFont, rosaBrush, myCoord_30L, DrawStringFormatL)

        e.Graphics.DrawRectangle(blue, xPosL + 440, -1004, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo15.ToString & " - " & varAnilha_Trisavo15.ToString, myFont, blueBrush, myCoord_31L, DrawStringFormatL)

        ' The sixteenth strip ends at printed x = 1050. No connector lines link the
        ' great-grandparent row to these strips, and the Graphics is left rotated when the handler
        ' returns.
        e.Graphics.DrawRectangle(rosa, xPosL + 440, -1050, 220, 30)
        e.Graphics.DrawString(varNome_Trisavo16.ToString & " - " & varAnilha_Trisavo16.ToString, myFont, rosaBrush, myCoord_32L, DrawStringFormatL)

    End Sub

End Class
End Namespace
