Namespace CYDEVEX

' What the record forms rely on that Mono's WinForms does otherwise than Windows, mended for the forms
' here (of their own files, only the grid forms' designers change: they create a BoundDataGridView):
' - Each form calls Me.Validate() before it saves, so that the text still being typed in the box with
'   the focus goes into the record. Mono's ContainerControl.Validate does nothing ("not yet
'   implemented") and that text was lost: the forms validate all their boxes instead, which writes the
'   same values on Windows and under Mono.
' - Novo (the navigator's AddNew) moves to the new record on Windows; Mono's BindingSource.AddNew leaves
'   the position where it was, so the boxes went on showing the record before it, and what was typed
'   for the new record changed that one. Each form's binding source moves to the new record.
' - The bound boxes (FixBoundBoxes), the grids (BoundDataGridView) and a few single forms: see there.

Friend Module NewRecord
    Friend Sub GoToNewRecord(ByVal source As BindingSource, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If e.ListChangedType = System.ComponentModel.ListChangedType.ItemAdded AndAlso e.NewIndex <> source.Position AndAlso e.NewIndex < source.Count _
            AndAlso TypeOf source(e.NewIndex) Is DataRowView AndAlso CType(source(e.NewIndex), DataRowView).IsNew Then source.Position = e.NewIndex
    End Sub

    ' What Mono's bound boxes do otherwise than Windows. A bound combo whose record holds no value shows
    ' blank text but keeps the item it had selected, and that item could then not be picked from the list
    ' (Windows clears the selection). A Binding does not turn the text given as its NullValue back into
    ' DBNull: an empty "Adquirido em" was saved as 01/01/0001 and an empty "Valor pago" could not be left.
    ' Its constructor drops formattingEnabled (every binding here passes True), so no FormatString was
    ' applied: a time "HH:mm" showed the date ("15:12" in the mask), "N2" and "C2" showed "850" and "800".
    ' With the format on, a box read and left unedited keeps the record's value (07:30 keeps its day), a
    ' number is read back as Windows reads it ("R$ 800,00"), and a blank date or time mask ("  /  /",
    ' "  :") is NULL instead of a date that does not parse and holds the focus. And DataBindings.Clear
    ' leaves the binding at work: it still wrote the box into the record and refused its blank text, so
    ' Save's own unlinking of blank boxes stopped its Me.Validate() there. Bindings added later (the forms
    ' rebind their date boxes) are covered too. A mask box keeps its caret where the typing ended when
    ' the next record blanks it, and entering it again leaves it there: a date typed after a save went
    ' past the mask's end and was lost. As on Windows, entering the box selects its text.
    Friend Sub FixBoundBoxes(ByVal parent As Control)
        For Each child As Control In parent.Controls
            If TypeOf child Is ComboBox AndAlso child.DataBindings.Count > 0 Then AddHandler child.TextChanged, AddressOf BlankComboText
            If TypeOf child Is MaskedTextBox Then AddHandler child.Enter, AddressOf SelectMask
            For Each b As Binding In child.DataBindings
                FixBinding(b)
            Next
            AddHandler child.DataBindings.CollectionChanged, AddressOf BindingAdded
            AddHandler child.DataBindings.CollectionChanging, AddressOf BindingRemoved
            FixBoundBoxes(child)
        Next
    End Sub

    Private Sub FixBinding(ByVal b As Binding)
        AddHandler b.Parse, AddressOf ParseText
        b.FormattingEnabled = True
    End Sub

    Private Sub BindingAdded(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If e.Action = System.ComponentModel.CollectionChangeAction.Add Then FixBinding(CType(e.Element, Binding))
    End Sub

    Private Sub BindingRemoved(ByVal sender As Object, ByVal e As System.ComponentModel.CollectionChangeEventArgs)
        If e.Action = System.ComponentModel.CollectionChangeAction.Add Then Exit Sub
        For Each b As Binding In If(e.Element Is Nothing, CType(sender, BindingsCollection).Cast(Of Binding).ToArray, {CType(e.Element, Binding)})
            b.DataSourceUpdateMode = DataSourceUpdateMode.Never
            b.ControlUpdateMode = ControlUpdateMode.Never
        Next
    End Sub

    Private Sub ParseText(ByVal sender As Object, ByVal e As ConvertEventArgs)
        Dim b As Binding = CType(sender, Binding)
        If Not TypeOf e.Value Is String Then Exit Sub
        Dim text As String = CStr(e.Value), number As Decimal
        Dim mask As MaskedTextBox = TryCast(b.Control, MaskedTextBox)
        Dim current As Object = b.BindingManagerBase.Current
        Dim value As IFormattable = TryCast(System.ComponentModel.TypeDescriptor.GetProperties(current).Find(b.BindingMemberInfo.BindingField, True).GetValue(current), IFormattable)
        If (TypeOf b.NullValue Is String AndAlso String.Compare(text, CStr(b.NullValue), True) = 0) _
            OrElse (mask IsNot Nothing AndAlso mask.Mask <> "" AndAlso e.DesiredType IsNot GetType(String) AndAlso mask.MaskedTextProvider.AssignedEditPositionCount = 0) Then
            e.Value = DBNull.Value
        ElseIf value IsNot Nothing AndAlso b.FormatString <> "" AndAlso value.ToString(b.FormatString, b.FormatInfo) = text Then
            e.Value = value
        ElseIf (e.DesiredType Is GetType(Decimal) OrElse e.DesiredType.IsPrimitive) AndAlso Decimal.TryParse(text, Globalization.NumberStyles.Any, b.FormatInfo, number) Then
            e.Value = Convert.ChangeType(number, e.DesiredType)
        End If
    End Sub

    Private Sub SelectMask(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, MaskedTextBox).SelectAll()
    End Sub

    Private Sub BlankComboText(ByVal sender As Object, ByVal e As EventArgs)
        Dim combo As ComboBox = CType(sender, ComboBox)
        If combo.Text = "" AndAlso combo.SelectedIndex <> -1 Then combo.SelectedIndex = -1
    End Sub
End Module

Partial Class cantos
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub CantosBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles CantosBindingSource.ListChanged
        GoToNewRecord(CantosBindingSource, e)
    End Sub
End Class

Partial Class caracteristicas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub CaracteristicasBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles CaracteristicasBindingSource.ListChanged
        GoToNewRecord(CaracteristicasBindingSource, e)
    End Sub
End Class

Partial Class despesas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub DespesasBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DespesasBindingSource.ListChanged
        GoToNewRecord(DespesasBindingSource, e)
    End Sub

    ' Mono's grid does not repaint a row whose DefaultCellStyle colour is changed, as Atualizar does.
    Private Sub Button_atualiza_Repaint(ByVal sender As Object, ByVal e As EventArgs) Handles Button_atualiza.Click
        DespesasDataGridView.Invalidate()
    End Sub
End Class

Partial Class doencas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub DoencasBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles DoencasBindingSource.ListChanged
        GoToNewRecord(DoencasBindingSource, e)
    End Sub
End Class

Partial Class outrocriatorio
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub OutrocriatorioBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles OutrocriatorioBindingSource.ListChanged
        GoToNewRecord(OutrocriatorioBindingSource, e)
    End Sub

    ' The duplicate-ring check closes the form from the grid's CellEndEdit; Mono's grid goes on with the
    ' end of the edit after the event and fails on the closed form. The form closes once the grid is done.
    Public Shadows Sub Close()
        If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf MyBase.Close)) Else MyBase.Close()
    End Sub
End Class

Partial Class passaros
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub PlantelBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles PlantelBindingSource.ListChanged
        GoToNewRecord(PlantelBindingSource, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        FixBoundBoxes(Me)
        MyBase.OnLoad(e)
    End Sub
End Class

Partial Class pessoas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub PessoasBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles PessoasBindingSource.ListChanged
        GoToNewRecord(PessoasBindingSource, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        FixBoundBoxes(Me)
        MyBase.OnLoad(e)
    End Sub
End Class

Partial Class reproducao
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub ReproducaoBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles ReproducaoBindingSource.ListChanged
        GoToNewRecord(ReproducaoBindingSource, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        FixBoundBoxes(Me)
        MyBase.OnLoad(e)
    End Sub

    ' Mono validates every box of the form before it closes it (Windows only the box with the focus), and
    ' a date box whose text is not a date (a date typed in part) kept the form open.
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        e.Cancel = False
        MyBase.OnFormClosing(e)
    End Sub
End Class

Partial Class subespecies
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub SubespeciesBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles SubespeciesBindingSource.ListChanged
        GoToNewRecord(SubespeciesBindingSource, e)
    End Sub
End Class

Partial Class vendas
    Public Shadows Function Validate() As Boolean
        Return Me.ValidateChildren()
    End Function

    Private Sub NfBindingSource_ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Handles NfBindingSource.ListChanged
        GoToNewRecord(NfBindingSource, e)
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        FixBoundBoxes(Me)
        MyBase.OnLoad(e)
    End Sub

    ' Mono validates every box of the form before it closes it (Windows only the box with the focus), and
    ' a date box whose text is not a date (a date typed in part) kept the form open.
    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        e.Cancel = False
        MyBase.OnFormClosing(e)
    End Sub
End Class

End Namespace

Namespace CYDEVEX

' Mono's DataGridView, bound to a list, does not do what the forms' grids need. (1) It follows its
' list's position before it has made (or removed) the rows for the list's change: when the list goes
' from empty to filled (Fill on Load, Novo on an empty table) or loses its last row (Excluir), the
' current cell lands on the new-row line, which the grid takes for the user starting a record; it adds
' a blank record of its own (left in the table, so the save is refused) or throws. When the user does
' start a record there, its own way of adding it throws. (2) A DataView announces a row made by AddNew
' twice (when made, and when kept by EndEdit), and the grid adds a row each time. (3) It ends the edit
' of the cell being typed in only when it loses the focus. The grid here lets only the user (a click or
' a key) enter the new-row line and makes the record through its list; once it has caught up with a
' change it rebuilds its rows if it holds more than its list, and puts its current row and its list's
' position back in step (Mono moves the position by the old row numbers while it removes a row); and,
' as on Windows, it ends the cell's edit when it is validated (the forms' Me.Validate() before a save).
Public Class BoundDataGridView
    Inherits System.Windows.Forms.DataGridView

    Private keyMove As Boolean

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        keyMove = True
        Try
            Return MyBase.ProcessDataGridViewKey(e)
        Finally
            keyMove = False
        End Try
    End Function

    Protected Overrides Function SetCurrentCellAddressCore(ByVal columnIndex As Integer, ByVal rowIndex As Integer, ByVal setAnchorCellAddress As Boolean, ByVal validateCurrentCell As Boolean, ByVal throughMouseClick As Boolean) As Boolean
        If rowIndex >= 0 AndAlso rowIndex = NewRowIndex AndAlso DataSource IsNot Nothing AndAlso BindingContext IsNot Nothing Then
            If Not (throughMouseClick OrElse keyMove) Then
                MyBase.SetCurrentCellAddressCore(-1, -1, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
                Return False
            End If
            ' The user starts a record: the list makes it, and the line becomes its row.
            BindingContext(DataSource, DataMember).AddNew()
        End If
        Return MyBase.SetCurrentCellAddressCore(columnIndex, rowIndex, setAnchorCellAddress, validateCurrentCell, throughMouseClick)
    End Function

    Protected Overrides Sub OnDataSourceChanged(ByVal e As EventArgs)
        MyBase.OnDataSourceChanged(e)
        Dim list As System.ComponentModel.IBindingList = TryCast(DataSource, System.ComponentModel.IBindingList)
        If list IsNot Nothing Then AddHandler list.ListChanged, AddressOf ListChangedAfterGrid
    End Sub

    ' Runs after the grid has handled the change (the grid's own handler was attached first).
    Private Sub ListChangedAfterGrid(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs)
        If BindingContext Is Nothing Then Exit Sub
        Dim manager As CurrencyManager = CType(BindingContext(DataSource, DataMember), CurrencyManager)
        If Rows.Count - If(NewRowIndex >= 0, 1, 0) > manager.Count Then
            ' Rebuilt once the grid has finished what it was doing (it may be in the middle of a move).
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf manager.Refresh)) Else manager.Refresh()
        ElseIf CurrentCell Is Nothing AndAlso manager.Position >= 0 AndAlso manager.Position < Rows.Count AndAlso Not Rows(manager.Position).IsNewRow Then
            CurrentCell = Rows(manager.Position).Cells(0)
        ElseIf CurrentCell IsNot Nothing AndAlso Not CurrentRow.IsNewRow AndAlso CurrentCell.RowIndex <> manager.Position Then
            manager.Position = CurrentCell.RowIndex
        End If
    End Sub

    Protected Overrides Sub OnValidating(ByVal e As System.ComponentModel.CancelEventArgs)
        EndEdit()
        MyBase.OnValidating(e)
    End Sub
End Class

End Namespace
