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
    ''' shows a ring number and, after " - ", a name, all read from a single row of PROCARVGEN2.
    ''' </summary>
    Private Sub pa_RelatoriosNOME_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs)

        Dim strANILHA As String
        ' Every field starts as a single space. If the lookup fails partway, the fields not yet
        ' read stay blank and their boxes still print as " -  ".
        strANILHA = " "
        Dim strNOME_SO As String
        strNOME_SO = " "
        Dim strNOME_TO As String
        strNOME_TO = " "
        Dim strANILHA_1 As String
        strANILHA_1 = " "
        Dim strANILHA_2 As String
        strANILHA_2 = " "
        Dim strANILHA_3 As String
        strANILHA_3 = " "
        Dim strANILHA_4 As String
        strANILHA_4 = " "
        Dim strANILHA_5 As String
        strANILHA_5 = " "
        Dim strANILHA_6 As String
        strANILHA_6 = " "
        Dim strANILHA_7 As String
        strANILHA_7 = " "
        Dim strANILHA_8 As String
        strANILHA_8 = " "
        Dim strANILHA_A As String
        strANILHA_A = " "
        Dim strANILHA_B As String
        strANILHA_B = " "
        Dim strANILHA_C As String
        strANILHA_C = " "
        Dim strANILHA_D As String
        strANILHA_D = " "
        Dim strANILHA_E As String
        strANILHA_E = " "
        Dim strANILHA_F As String
        strANILHA_F = " "
        Dim strANILHA_G As String
        strANILHA_G = " "
        Dim strANILHA_H As String
        strANILHA_H = " "
        Dim strANILHA_I As String
        strANILHA_I = " "
        Dim strANILHA_J As String
        strANILHA_J = " "
        Dim strANILHA_K As String
        strANILHA_K = " "
        Dim strANILHA_L As String
        strANILHA_L = " "
        Dim strANILHA_N As String
        strANILHA_N = " "
        Dim strANILHA_O As String
        strANILHA_O = " "
        Dim strANILHA_P As String
        strANILHA_P = " "
        Dim strANILHA_Q As String
        strANILHA_Q = " "
        Dim strANILHA_R As String
        strANILHA_R = " "
        Dim strANILHA_S As String
        strANILHA_S = " "
        Dim strANILHA_T As String
        strANILHA_T = " "
        Dim strANILHA_U As String
        strANILHA_U = " "
        Dim strANILHA_X As String
        strANILHA_X = " "
        Dim strANILHA_Y As String
        strANILHA_Y = " "
        Dim strANILHA_W As String
        strANILHA_W = " "
        Dim strANILHA_Z As String
        strANILHA_Z = " "
        Dim strANILHA_AA As String
        strANILHA_AA = " "
        Dim strANILHA_BB As String
        strANILHA_BB = " "
        Dim strANILHA_CC As String
        strANILHA_CC = " "
        Dim strANILHA_DD As String
        strANILHA_DD = " "
        Dim strANILHA_EE As String
        strANILHA_EE = " "
        Dim strANILHA_FF As String
        strANILHA_FF = " "
        Dim strNOME_A As String
        strNOME_A = " "
        Dim strNOME_B As String
        strNOME_B = " "
        Dim strNOME_C As String
        strNOME_C = " "
        Dim strNOME_D As String
        strNOME_D = " "
        Dim strNOME_E As String
        strNOME_E = " "
        Dim strNOME_F As String
        strNOME_F = " "
        Dim strNOME_I As String
        strNOME_I = " "
        Dim strNOME_J As String
        strNOME_J = " "
        Dim strNOME_K As String
        strNOME_K = " "
        Dim strNOME_L As String
        strNOME_L = " "
        Dim strNOME_N As String
        strNOME_N = " "
        Dim strNOME_O As String
        strNOME_O = " "
        Dim strNOME_P As String
        strNOME_P = " "
        Dim strNOME_Q As String
        strNOME_Q = " "
        Dim strNOME_R As String
        strNOME_R = " "
        Dim strNOME_S As String
        strNOME_S = " "
        Dim strNOME_T As String
        strNOME_T = " "
        Dim strNOME_U As String
        strNOME_U = " "
        Dim strNOME_X As String
        strNOME_X = " "
        Dim strNOME_Y As String
        strNOME_Y = " "
        Dim strNOME_W As String
        strNOME_W = " "
        Dim strNOME_Z As String
        strNOME_Z = " "
        Dim xPosL As Single
        Dim yPosL As Single
        Dim xSizeL As Single
        Dim ySizeL As Single
        ' Figures out the Margin values
        xPosL = e.MarginBounds.Left
        yPosL = e.MarginBounds.Top + 100
        xSizeL = e.MarginBounds.Right
        ySizeL = e.MarginBounds.Bottom
        Dim myPenL2 As New System.Drawing.Pen(Drawing.Color.Black, 1.0)
        Dim myFontL As New Font("Arial", 10, FontStyle.Bold)
        Dim myFont As New Font("Arial", 9)
        Dim DrawStringFormatL As New StringFormat
        DrawStringFormatL.Alignment = StringAlignment.Center
        Dim largura_linhaL As Single = 150
        Dim largura_campoL As Single = 150
        ' Box widths shrink with each generation: 380, 350, 220 and then 118, so each row still
        ' fits across the page. The outline drawn later repeats these numbers literally, so change
        ' both together.
        Dim myCoord_01L As New RectangleF(xPosL + 294, 180, 380, 30)
        Dim myCoord_02L As New RectangleF(xPosL + 65, 270, 350, 30)
        Dim myCoord_03L As New RectangleF(xPosL + 548, 270, 350, 30)
        Dim myCoord_04L As New RectangleF(xPosL + 10, 360, 220, 30)
        Dim myCoord_05L As New RectangleF(xPosL + 252, 360, 220, 30)
        Dim myCoord_06L As New RectangleF(xPosL + 495, 360, 220, 30)
        Dim myCoord_07L As New RectangleF(xPosL + 740, 360, 220, 30)
        ' The fourth generation is only 118 wide, so DrawString wraps the text inside the
        ' rectangle. The 60 height leaves room for a second line.
        Dim myCoord_08L As New RectangleF(xPosL + 0, 450, 118, 60)
        Dim myCoord_09L As New RectangleF(xPosL + 122, 450, 118, 60)
        Dim myCoord_10L As New RectangleF(xPosL + 244, 450, 118, 60)
        Dim myCoord_11L As New RectangleF(xPosL + 366, 450, 118, 60)
        Dim myCoord_12L As New RectangleF(xPosL + 488, 450, 118, 60)
        Dim myCoord_13L As New RectangleF(xPosL + 610, 450, 118, 60)
        Dim myCoord_14L As New RectangleF(xPosL + 732, 450, 118, 60)
        Dim myCoord_15L As New RectangleF(xPosL + 852, 450, 118, 60)

        ' These rectangles are drawn after RotateTransform(90), so they are in rotated
        ' coordinates. Y is negative because, after the turn, minus Y becomes the horizontal
        ' position on the page.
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
        ' The rules at y 60 and 160 frame the header band that holds the picture and the two title
        ' lines at y 90 and 110.
        e.Graphics.DrawLine(myPenL2, xPosL, 60, xSizeL, 60)
        e.Graphics.DrawLine(myPenL2, xPosL, 160, xSizeL, 160)
        ' The exists check covers only criatorio.jpg. The fallback is opened without a check,
        ' outside the Try, so if it is missing the exception leaves this handler.
        If System.IO.File.Exists(Application.StartupPath & "\criatorio.jpg") = True Then
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "criatorio.jpg")), destRect)
        Else
            e.Graphics.DrawImage(Image.FromFile(IO.Path.Combine(Application.StartupPath, "rel_plantel_cab.jpg")), destRect)
        End If

        e.Graphics.DrawString("Controle para Criação de Passeriformes", myFont, Brushes.Black, xPosL + 465, 90, New StringFormat())

        e.Graphics.DrawString("Árvore Genealógica - " & DateTime.Today, myFont, Brushes.Black, xPosL + 465, 110, New StringFormat())

        ' OLE DB binds parameters by position, not by name. This one value fills the first
        ' parameter of the saved query.
        Dim prm7 As OleDbParameter
        prm7 = New OleDbParameter
        With prm7
            .ParameterName = "strANILHA"
            .Value = varAnilhaPsq
        End With

        Dim mySqlDtAdp7 As OleDbDataAdapter
        Dim varDtSt7 As DataSet
        Try
            mySqlDtAdp7 = New OleDbDataAdapter
            varDtSt7 = New DataSet
            With mySqlDtAdp7
                .SelectCommand = New OleDbCommand
                .SelectCommand.Parameters.Add(prm7)
                With .SelectCommand
                    .CommandType = CommandType.Text
                    .CommandText = "EXECUTE PROCARVGEN2"
                    ' A new connection is created for every page. Fill opens and closes it itself,
                    ' and the database file must sit next to the executable.
                    .Connection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Application.StartupPath & "\bdccp.mdb")
                End With
                .Fill(varDtSt7, "Plantel")
            End With
            ' Only the first row is used, and the column order is the contract with PROCARVGEN2.
            ' Column 0 is the ring, 1 the name and 2 the sex, and columns 3 to 62 are ring and
            ' name pairs in drawing order, 63 columns in all. With no matching row, Rows(0) throws
            ' and the tree prints blank. A NULL column turns into an empty string through
            ' ToString.
            strANILHA = varDtSt7.Tables(0).Rows(0).Item(0).ToString
            strNOME_SO = varDtSt7.Tables(0).Rows(0).Item(1).ToString
            strNOME_TO = varDtSt7.Tables(0).Rows(0).Item(2).ToString
            strANILHA_1 = varDtSt7.Tables(0).Rows(0).Item(3).ToString
            strANILHA_AA = varDtSt7.Tables(0).Rows(0).Item(4).ToString
            strANILHA_2 = varDtSt7.Tables(0).Rows(0).Item(5).ToString
            strANILHA_BB = varDtSt7.Tables(0).Rows(0).Item(6).ToString
            strANILHA_3 = varDtSt7.Tables(0).Rows(0).Item(7).ToString
            strANILHA_CC = varDtSt7.Tables(0).Rows(0).Item(8).ToString
            strANILHA_4 = varDtSt7.Tables(0).Rows(0).Item(9).ToString
            strANILHA_DD = varDtSt7.Tables(0).Rows(0).Item(10).ToString
            strANILHA_5 = varDtSt7.Tables(0).Rows(0).Item(11).ToString
            strANILHA_EE = varDtSt7.Tables(0).Rows(0).Item(12).ToString
            strANILHA_6 = varDtSt7.Tables(0).Rows(0).Item(13).ToString
            strANILHA_FF = varDtSt7.Tables(0).Rows(0).Item(14).ToString
            strANILHA_7 = varDtSt7.Tables(0).Rows(0).Item(15).ToString
            ' Columns 15 to 18 fill the first two fourth-generation boxes. The other six come from
            ' columns 19 to 30.
            strANILHA_G = varDtSt7.Tables(0).Rows(0).Item(16).ToString
            strANILHA_8 = varDtSt7.Tables(0).Rows(0).Item(17).ToString
            strANILHA_H = varDtSt7.Tables(0).Rows(0).Item(18).ToString

            strANILHA_A = varDtSt7.Tables(0).Rows(0).Item(19).ToString
            strNOME_A = varDtSt7.Tables(0).Rows(0).Item(20).ToString
            strANILHA_B = varDtSt7.Tables(0).Rows(0).Item(21).ToString
            strNOME_B = varDtSt7.Tables(0).Rows(0).Item(22).ToString
            strANILHA_C = varDtSt7.Tables(0).Rows(0).Item(23).ToString
            strNOME_C = varDtSt7.Tables(0).Rows(0).Item(24).ToString

            strANILHA_D = varDtSt7.Tables(0).Rows(0).Item(25).ToString
            strNOME_D = varDtSt7.Tables(0).Rows(0).Item(26).ToString
            strANILHA_E = varDtSt7.Tables(0).Rows(0).Item(27).ToString
            strNOME_E = varDtSt7.Tables(0).Rows(0).Item(28).ToString
            strANILHA_F = varDtSt7.Tables(0).Rows(0).Item(29).ToString
            strNOME_F = varDtSt7.Tables(0).Rows(0).Item(30).ToString
            strANILHA_I = varDtSt7.Tables(0).Rows(0).Item(31).ToString
            strNOME_I = varDtSt7.Tables(0).Rows(0).Item(32).ToString
            strANILHA_J = varDtSt7.Tables(0).Rows(0).Item(33).ToString
            strNOME_J = varDtSt7.Tables(0).Rows(0).Item(34).ToString
            strANILHA_K = varDtSt7.Tables(0).Rows(0).Item(35).ToString
            strNOME_K = varDtSt7.Tables(0).Rows(0).Item(36).ToString
            strANILHA_L = varDtSt7.Tables(0).Rows(0).Item(37).ToString
            strNOME_L = varDtSt7.Tables(0).Rows(0).Item(38).ToString

            strANILHA_N = varDtSt7.Tables(0).Rows(0).Item(39).ToString
            strNOME_N = varDtSt7.Tables(0).Rows(0).Item(40).ToString
            strANILHA_O = varDtSt7.Tables(0).Rows(0).Item(41).ToString
            strNOME_O = varDtSt7.Tables(0).Rows(0).Item(42).ToString
            strANILHA_P = varDtSt7.Tables(0).Rows(0).Item(43).ToString
            strNOME_P = varDtSt7.Tables(0).Rows(0).Item(44).ToString
            strANILHA_Q = varDtSt7.Tables(0).Rows(0).Item(45).ToString
            strNOME_Q = varDtSt7.Tables(0).Rows(0).Item(46).ToString
            strANILHA_R = varDtSt7.Tables(0).Rows(0).Item(47).ToString
            strNOME_R = varDtSt7.Tables(0).Rows(0).Item(48).ToString
            strANILHA_S = varDtSt7.Tables(0).Rows(0).Item(49).ToString
            strNOME_S = varDtSt7.Tables(0).Rows(0).Item(50).ToString
            strANILHA_T = varDtSt7.Tables(0).Rows(0).Item(51).ToString
            strNOME_T = varDtSt7.Tables(0).Rows(0).Item(52).ToString
            strANILHA_U = varDtSt7.Tables(0).Rows(0).Item(53).ToString
            strNOME_U = varDtSt7.Tables(0).Rows(0).Item(54).ToString
            strANILHA_X = varDtSt7.Tables(0).Rows(0).Item(55).ToString
            strNOME_X = varDtSt7.Tables(0).Rows(0).Item(56).ToString
            strANILHA_Y = varDtSt7.Tables(0).Rows(0).Item(57).ToString
            strNOME_Y = varDtSt7.Tables(0).Rows(0).Item(58).ToString
            strANILHA_W = varDtSt7.Tables(0).Rows(0).Item(59).ToString
            strNOME_W = varDtSt7.Tables(0).Rows(0).Item(60).ToString
            strANILHA_Z = varDtSt7.Tables(0).Rows(0).Item(61).ToString
            strNOME_Z = varDtSt7.Tables(0).Rows(0).Item(62).ToString

        Catch err As Exception
            ' Any failure ends up here: no row, fewer than 63 columns, or a missing database.
            ' Fields read before the failure keep their values, and the page is still drawn.
            MsgBox(err.Message)
        End Try
        mySqlDtAdp7 = Nothing
        varDtSt7 = Nothing
        prm7 = Nothing
        Dim myBrush9L2 As Color
        Dim myBrush_N1L2 As Color

        ' Only the bird itself is coloured from data. The match is exact and case-sensitive, so
        ' anything other than "F" or "M", including the blank default, draws in black.
        If strNOME_TO = "F" Then
            myBrush9L2 = Color.Pink
            myBrush_N1L2 = Color.DarkRed
        ElseIf strNOME_TO = "M" Then
            myBrush9L2 = Color.Blue
            myBrush_N1L2 = Color.DarkBlue
        Else
            myBrush9L2 = Color.Black
            myBrush_N1L2 = Color.Black
        End If

        Dim myPenL3 As New System.Drawing.Pen(myBrush9L2)
        Dim myBrushL1 As New System.Drawing.SolidBrush(myBrush_N1L2)

        ' The ancestor colours depend on position, not on data. In every pair the left box uses
        ' blue with dark-blue text, and the right box uses pink with dark-red text.
        Dim myPenL5 As New System.Drawing.Pen(Drawing.Color.Blue)
        Dim myBrushL2 As New System.Drawing.SolidBrush(Drawing.Color.DarkBlue)

        Dim myPenL8 As New System.Drawing.Pen(Drawing.Color.Pink)
        Dim myBrushL4 As New System.Drawing.SolidBrush(Drawing.Color.DarkRed)

        e.Graphics.DrawRectangle(myPenL3, xPosL + 294, 180, 380, 30)
        e.Graphics.DrawString(strANILHA.ToString & " - " & strNOME_SO.ToString, myFont, myBrushL1, myCoord_01L, DrawStringFormatL)

        ' The connector coordinates are absolute and ignore xPosL. They meet the box centres only
        ' when the left margin is about 100. For example, the bird's centre is 100 + 294 + 190 =
        ' 584, the lines start at 580, and the father's centre is 100 + 65 + 175 = 340, against
        ' 342 at the next level.
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 580, 220, 780, 260)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 580, 220, 390, 260)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 65, 270, 350, 30)
        e.Graphics.DrawString(strANILHA_1.ToString & " - " & strANILHA_AA.ToString, myFont, myBrushL2, myCoord_02L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 548, 270, 350, 30)
        e.Graphics.DrawString(strANILHA_2.ToString & " - " & strANILHA_BB.ToString, myFont, myBrushL4, myCoord_03L, DrawStringFormatL)


        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 342, 310, 410, 350)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 342, 310, 274, 350)


        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 825, 310, 893, 350)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 825, 310, 757, 350)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 10, 360, 220, 30)
        e.Graphics.DrawString(strANILHA_3.ToString & " - " & strANILHA_CC.ToString, myFont, myBrushL2, myCoord_04L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 252, 360, 220, 30)
        e.Graphics.DrawString(strANILHA_4.ToString & " - " & strANILHA_DD.ToString, myFont, myBrushL4, myCoord_05L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 495, 360, 220, 30)
        e.Graphics.DrawString(strANILHA_5.ToString & " - " & strANILHA_EE.ToString, myFont, myBrushL2, myCoord_06L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 740, 360, 220, 30)
        e.Graphics.DrawString(strANILHA_6.ToString & " - " & strANILHA_FF.ToString, myFont, myBrushL4, myCoord_07L, DrawStringFormatL)


        ' Each pair of lines fans out from just under a third-generation box toward the two
        ' fourth-generation boxes below it. Like the lines above, they assume a left margin of
        ' about 100.
        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 220, 400, 288, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 220, 400, 152, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 464, 400, 532, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 464, 400, 396, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 708, 400, 776, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 708, 400, 640, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 952, 400, 1020, 440)

        e.Graphics.DrawLine(New System.Drawing.Pen(System.Drawing.Color.DarkGray), 952, 400, 884, 440)


        e.Graphics.DrawRectangle(myPenL5, xPosL + 0, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_7.ToString & " - " & strANILHA_G.ToString, myFont, myBrushL2, myCoord_08L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 122, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_8.ToString & " - " & strANILHA_H.ToString, myFont, myBrushL4, myCoord_09L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 244, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_A.ToString & " - " & strNOME_A.ToString, myFont, myBrushL2, myCoord_10L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 366, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_B.ToString & " - " & strNOME_B.ToString, myFont, myBrushL4, myCoord_11L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 488, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_C.ToString & " - " & strNOME_C.ToString, myFont, myBrushL2, myCoord_12L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 610, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_D.ToString & " - " & strNOME_D.ToString, myFont, myBrushL4, myCoord_13L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 732, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_E.ToString & " - " & strNOME_E.ToString, myFont, myBrushL2, myCoord_14L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 852, 450, 118, 60)
        e.Graphics.DrawString(strANILHA_F.ToString & " - " & strNOME_F.ToString, myFont, myBrushL4, myCoord_15L, DrawStringFormatL)

        ' The rotation turns about the page origin, not about a box. A world point (X, Y) lands on
        ' the page at (-Y, X). The rotation stays in effect for the rest of this handler, so
        ' anything drawn after it is also turned.
        e.Graphics.RotateTransform(90)

        ' Example for a left margin of 100: X from 540 to 760 and Y from -150 to -120 land as a
        ' vertical strip at page x 120 to 150 and y 540 to 760, just below the fourth row, which
        ' ends at y 510. Boxes within a pair are 46 apart, and pairs are 76 apart.
        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -150, 220, 30)
        e.Graphics.DrawString(strANILHA_I.ToString & " - " & strNOME_I.ToString, myFont, myBrushL2, myCoord_16L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -196, 220, 30)
        e.Graphics.DrawString(strANILHA_J.ToString & " - " & strNOME_J.ToString, myFont, myBrushL4, myCoord_17L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -272, 220, 30)
        e.Graphics.DrawString(strANILHA_K.ToString & " - " & strNOME_K.ToString, myFont, myBrushL2, myCoord_18L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -318, 220, 30)
        e.Graphics.DrawString(strANILHA_L.ToString & " - " & strNOME_L.ToString, myFont, myBrushL4, myCoord_19L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -394, 220, 30)
        e.Graphics.DrawString(strANILHA_N.ToString & " - " & strNOME_N.ToString, myFont, myBrushL2, myCoord_21L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -440, 220, 30)
        e.Graphics.DrawString(strANILHA_O.ToString & " - " & strNOME_O.ToString, myFont, myBrushL4, myCoord_22L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -516, 220, 30)
        e.Graphics.DrawString(strANILHA_P.ToString & " - " & strNOME_P.ToString, myFont, myBrushL2, myCoord_23L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -562, 220, 30)
        e.Graphics.DrawString(strANILHA_Q.ToString & " - " & strNOME_Q.ToString, myFont, myBrushL4, myCoord_24L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -638, 220, 30)
        e.Graphics.DrawString(strANILHA_R.ToString & " - " & strNOME_R.ToString, myFont, myBrushL2, myCoord_25L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -684, 220, 30)
        e.Graphics.DrawString(strANILHA_S.ToString & " - " & strNOME_S.ToString, myFont, myBrushL4, myCoord_26L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -760, 220, 30)
        e.Graphics.DrawString(strANILHA_T.ToString & " - " & strNOME_T.ToString, myFont, myBrushL2, myCoord_27L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -806, 220, 30)
        e.Graphics.DrawString(strANILHA_U.ToString & " - " & strNOME_U.ToString, myFont, myBrushL4, myCoord_28L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -882, 220, 30)
        e.Graphics.DrawString(strANILHA_X.ToString & " - " & strNOME_X.ToString, myFont, myBrushL2, myCoord_29L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -928, 220, 30)
        e.Graphics.DrawString(strANILHA_Y.ToString & " - " & strNOME_Y.ToString, myFont, myBrushL4, myCoord_30L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL5, xPosL + 440, -1004, 220, 30)
        e.Graphics.DrawString(strANILHA_W.ToString & " - " & strNOME_W.ToString, myFont, myBrushL2, myCoord_31L, DrawStringFormatL)

        e.Graphics.DrawRectangle(myPenL8, xPosL + 440, -1050, 220, 30)
        e.Graphics.DrawString(strANILHA_Z.ToString & " - " & strNOME_Z.ToString, myFont, myBrushL4, myCoord_32L, DrawStringFormatL)

    End Sub

End Class
End Namespace
