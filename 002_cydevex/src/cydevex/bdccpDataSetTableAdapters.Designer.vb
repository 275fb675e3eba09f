Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Namespace CYDEVEX.bdccpDataSetTableAdapters
    
    '''<summary>
    '''What TableAdapterManager.UpdateAll needs of each table adapter.
    '''</summary>
    Friend Interface IManagedTableAdapter
        ReadOnly Property TableName() As String
        ReadOnly Property Adapter() As OleDbDataAdapter
        Property Connection() As OleDbConnection
        Property Transaction() As OleDbTransaction
    End Interface
    
    '''<summary>
    '''The database beside the program, named as the forms name it.
    '''</summary>
    Friend Module TableAdapterConnection
        
        Friend Function Create() As OleDbConnection
            Return New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source= " & Global.System.Windows.Forms.Application.StartupPath & "\bdccp.mdb")
        End Function
        
        '''<summary>
        '''Runs one of the adapter's commands with the given values, opening the connection only when it is closed.
        '''</summary>
        Friend Function Execute(ByVal command As OleDbCommand, ByVal values() As Object) As Integer
            For i As Integer = 0 To values.Length - 1
                If values(i) Is Nothing Then
                    command.Parameters(i).Value = Global.System.DBNull.Value
                Else
                    command.Parameters(i).Value = values(i)
                End If
            Next
            Dim previousConnectionState As Global.System.Data.ConnectionState = command.Connection.State
            If ((command.Connection.State And Global.System.Data.ConnectionState.Open) <> Global.System.Data.ConnectionState.Open) Then
                command.Connection.Open
            End If
            Try 
                Return command.ExecuteNonQuery
            Finally
                If (previousConnectionState = Global.System.Data.ConnectionState.Closed) Then
                    command.Connection.Close
                End If
            End Try
        End Function
    End Module
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the cantos table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class cantosTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "cantos"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "cantos"
            tableMapping.ColumnMappings.Add("cantos", "cantos")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT cantos FROM cantos", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO cantos (cantos) VALUES (?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cantos", OleDbType.WChar, 50, "cantos"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE cantos SET cantos = ? WHERE ((? = 1 AND cantos IS NULL) OR (cantos = ?))", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cantos", OleDbType.WChar, 50, "cantos"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_cantos", OleDbType.Integer, 0, "cantos"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_cantos", OleDbType.WChar, 50, "cantos"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM cantos WHERE ((? = 1 AND cantos IS NULL) OR (cantos = ?))", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_cantos", OleDbType.Integer, 0, "cantos"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_cantos", OleDbType.WChar, 50, "cantos"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.cantosDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.cantosDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "cantos")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal cantos As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {cantos})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_cantos As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {If(Original_cantos Is Nothing, 1, 0), Original_cantos})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the doencas table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class doencasTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "doencas"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "doencas"
            tableMapping.ColumnMappings.Add("Código", "Código")
            tableMapping.ColumnMappings.Add("nomedoenca", "nomedoenca")
            tableMapping.ColumnMappings.Add("causa", "causa")
            tableMapping.ColumnMappings.Add("sintomas", "sintomas")
            tableMapping.ColumnMappings.Add("tratamento", "tratamento")
            tableMapping.ColumnMappings.Add("prevencao", "prevencao")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT Código, nomedoenca, causa, sintomas, tratamento, prevencao FROM doencas", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO doencas (nomedoenca, causa, sintomas, tratamento, prevencao) VALUES (?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nomedoenca", OleDbType.WChar, 50, "nomedoenca"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("causa", OleDbType.LongVarWChar, 0, "causa"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("sintomas", OleDbType.LongVarWChar, 0, "sintomas"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("tratamento", OleDbType.LongVarWChar, 0, "tratamento"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("prevencao", OleDbType.LongVarWChar, 0, "prevencao"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE doencas SET nomedoenca = ?, causa = ?, sintomas = ?, tratamento = ?, prevencao = ? WHERE Código = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nomedoenca", OleDbType.WChar, 50, "nomedoenca"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("causa", OleDbType.LongVarWChar, 0, "causa"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("sintomas", OleDbType.LongVarWChar, 0, "sintomas"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("tratamento", OleDbType.LongVarWChar, 0, "tratamento"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("prevencao", OleDbType.LongVarWChar, 0, "prevencao"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_Código", OleDbType.Integer, 0, "Código"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM doencas WHERE Código = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_Código", OleDbType.Integer, 0, "Código"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
            'Jet numbers the new record itself: the row takes that number, so later edits find it.
            If ((e.StatementType = Global.System.Data.StatementType.Insert) AndAlso (e.Status = Global.System.Data.UpdateStatus.Continue)) Then
                Dim identity As OleDbCommand = New OleDbCommand("SELECT @@IDENTITY", e.Command.Connection)
                identity.Transaction = e.Command.Transaction
                e.Row("Código") = identity.ExecuteScalar
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.doencasDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.doencasDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "doencas")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal nomedoenca As String, ByVal causa As String, ByVal sintomas As String, ByVal tratamento As String, ByVal prevencao As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {nomedoenca, causa, sintomas, tratamento, prevencao})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_Código As Integer) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_Código})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the pessoas table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class pessoasTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "pessoas"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "pessoas"
            tableMapping.ColumnMappings.Add("reg_ctf", "reg_ctf")
            tableMapping.ColumnMappings.Add("nome", "nome")
            tableMapping.ColumnMappings.Add("cpf", "cpf")
            tableMapping.ColumnMappings.Add("endereco", "endereco")
            tableMapping.ColumnMappings.Add("bairro", "bairro")
            tableMapping.ColumnMappings.Add("cidade", "cidade")
            tableMapping.ColumnMappings.Add("estado", "estado")
            tableMapping.ColumnMappings.Add("cep", "cep")
            tableMapping.ColumnMappings.Add("ddd1", "ddd1")
            tableMapping.ColumnMappings.Add("fone1", "fone1")
            tableMapping.ColumnMappings.Add("ddd2", "ddd2")
            tableMapping.ColumnMappings.Add("fone2", "fone2")
            tableMapping.ColumnMappings.Add("email", "email")
            tableMapping.ColumnMappings.Add("site", "site")
            tableMapping.ColumnMappings.Add("obs", "obs")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT reg_ctf, nome, cpf, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs FROM pessoas", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO pessoas (reg_ctf, nome, cpf, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("reg_ctf", OleDbType.WChar, 7, "reg_ctf"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cpf", OleDbType.WChar, 20, "cpf"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("endereco", OleDbType.WChar, 50, "endereco"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("bairro", OleDbType.WChar, 50, "bairro"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cidade", OleDbType.WChar, 50, "cidade"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("estado", OleDbType.WChar, 2, "estado"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cep", OleDbType.WChar, 9, "cep"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("ddd1", OleDbType.WChar, 2, "ddd1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("fone1", OleDbType.WChar, 9, "fone1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("ddd2", OleDbType.WChar, 2, "ddd2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("fone2", OleDbType.WChar, 9, "fone2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("email", OleDbType.LongVarWChar, 0, "email"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("site", OleDbType.LongVarWChar, 0, "site"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE pessoas SET nome = ?, cpf = ?, endereco = ?, bairro = ?, cidade = ?, estado = ?, cep = ?, ddd1 = ?, fone1 = ?, ddd2 = ?, fone2 = ?, email = ?, site = ?, obs = ? WHERE reg_ctf = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cpf", OleDbType.WChar, 20, "cpf"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("endereco", OleDbType.WChar, 50, "endereco"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("bairro", OleDbType.WChar, 50, "bairro"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cidade", OleDbType.WChar, 50, "cidade"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("estado", OleDbType.WChar, 2, "estado"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cep", OleDbType.WChar, 9, "cep"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("ddd1", OleDbType.WChar, 2, "ddd1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("fone1", OleDbType.WChar, 9, "fone1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("ddd2", OleDbType.WChar, 2, "ddd2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("fone2", OleDbType.WChar, 9, "fone2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("email", OleDbType.LongVarWChar, 0, "email"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("site", OleDbType.LongVarWChar, 0, "site"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_reg_ctf", OleDbType.WChar, 7, "reg_ctf"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM pessoas WHERE reg_ctf = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_reg_ctf", OleDbType.WChar, 7, "reg_ctf"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.pessoasDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.pessoasDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "pessoas")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal reg_ctf As String, ByVal nome As String, ByVal cpf As String, ByVal endereco As String, ByVal bairro As String, ByVal cidade As String, ByVal estado As String, ByVal cep As String, ByVal ddd1 As String, ByVal fone1 As String, ByVal ddd2 As String, ByVal fone2 As String, ByVal email As String, ByVal site As String, ByVal obs As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {reg_ctf, nome, cpf, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_reg_ctf As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_reg_ctf})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the plantel table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class plantelTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "plantel"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "plantel"
            tableMapping.ColumnMappings.Add("anilha", "anilha")
            tableMapping.ColumnMappings.Add("nome", "nome")
            tableMapping.ColumnMappings.Add("sexo", "sexo")
            tableMapping.ColumnMappings.Add("dt_nascimento", "dt_nascimento")
            tableMapping.ColumnMappings.Add("subespecie", "subespecie")
            tableMapping.ColumnMappings.Add("genetica", "genetica")
            tableMapping.ColumnMappings.Add("porte", "porte")
            tableMapping.ColumnMappings.Add("pai_anilha", "pai_anilha")
            tableMapping.ColumnMappings.Add("pai_nome", "pai_nome")
            tableMapping.ColumnMappings.Add("mae_anilha", "mae_anilha")
            tableMapping.ColumnMappings.Add("mae_nome", "mae_nome")
            tableMapping.ColumnMappings.Add("adquirido_data", "adquirido_data")
            tableMapping.ColumnMappings.Add("adquirido_nome", "adquirido_nome")
            tableMapping.ColumnMappings.Add("adquirido_valor", "adquirido_valor")
            tableMapping.ColumnMappings.Add("cedido_data", "cedido_data")
            tableMapping.ColumnMappings.Add("cedido_nome", "cedido_nome")
            tableMapping.ColumnMappings.Add("cedido_valor", "cedido_valor")
            tableMapping.ColumnMappings.Add("f_temperamento", "f_temperamento")
            tableMapping.ColumnMappings.Add("f_aptidao_materna", "f_aptidao_materna")
            tableMapping.ColumnMappings.Add("f_facilidade_copula", "f_facilidade_copula")
            tableMapping.ColumnMappings.Add("m_canto", "m_canto")
            tableMapping.ColumnMappings.Add("m_voz", "m_voz")
            tableMapping.ColumnMappings.Add("m_andamento", "m_andamento")
            tableMapping.ColumnMappings.Add("m_melodia", "m_melodia")
            tableMapping.ColumnMappings.Add("repeticao", "repeticao")
            tableMapping.ColumnMappings.Add("fibra", "fibra")
            tableMapping.ColumnMappings.Add("obs", "obs")
            tableMapping.ColumnMappings.Add("saida_data", "saida_data")
            tableMapping.ColumnMappings.Add("saida_motivo", "saida_motivo")
            tableMapping.ColumnMappings.Add("foto", "foto")
            tableMapping.ColumnMappings.Add("seg", "seg")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT anilha, nome, sexo, dt_nascimento, subespecie, genetica, porte, pai_anilha, pai_nome, mae_anilha, mae_nome, adquirido_data, adquirido_nome, adquirido_valor, cedido_data, cedido_nome, cedido_valor, f_temperamento, f_aptidao_materna, f_facilidade_copula, m_canto, m_voz, m_andamento, m_melodia, repeticao, fibra, obs, saida_data, saida_motivo, foto, seg FROM plantel", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO plantel (anilha, nome, sexo, dt_nascimento, subespecie, genetica, porte, pai_anilha, pai_nome, mae_anilha, mae_nome, adquirido_data, adquirido_nome, adquirido_valor, cedido_data, cedido_nome, cedido_valor, f_temperamento, f_aptidao_materna, f_facilidade_copula, m_canto, m_voz, m_andamento, m_melodia, repeticao, fibra, obs, saida_data, saida_motivo, foto, seg) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("sexo", OleDbType.WChar, 1, "sexo"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("dt_nascimento", OleDbType.Date, 0, "dt_nascimento"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("subespecie", OleDbType.WChar, 50, "subespecie"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("genetica", OleDbType.WChar, 2, "genetica"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("porte", OleDbType.WChar, 3, "porte"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("pai_anilha", OleDbType.WChar, 11, "pai_anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("pai_nome", OleDbType.WChar, 50, "pai_nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("mae_anilha", OleDbType.WChar, 11, "mae_anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("mae_nome", OleDbType.WChar, 50, "mae_nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("adquirido_data", OleDbType.Date, 0, "adquirido_data"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("adquirido_nome", OleDbType.WChar, 50, "adquirido_nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("adquirido_valor", OleDbType.Currency, 0, "adquirido_valor"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cedido_data", OleDbType.Date, 0, "cedido_data"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cedido_nome", OleDbType.WChar, 50, "cedido_nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cedido_valor", OleDbType.Currency, 0, "cedido_valor"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("f_temperamento", OleDbType.WChar, 2, "f_temperamento"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("f_aptidao_materna", OleDbType.WChar, 2, "f_aptidao_materna"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("f_facilidade_copula", OleDbType.WChar, 2, "f_facilidade_copula"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("m_canto", OleDbType.WChar, 50, "m_canto"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("m_voz", OleDbType.WChar, 2, "m_voz"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("m_andamento", OleDbType.WChar, 2, "m_andamento"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("m_melodia", OleDbType.WChar, 2, "m_melodia"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("repeticao", OleDbType.WChar, 3, "repeticao"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("fibra", OleDbType.WChar, 3, "fibra"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("saida_data", OleDbType.Date, 0, "saida_data"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("saida_motivo", OleDbType.WChar, 50, "saida_motivo"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("foto", OleDbType.LongVarBinary, 0, "foto"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("seg", OleDbType.WChar, 2, "seg"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE plantel SET nome = ?, sexo = ?, dt_nascimento = ?, subespecie = ?, genetica = ?, porte = ?, pai_anilha = ?, pai_nome = ?, mae_anilha = ?, mae_nome = ?, adquirido_data = ?, adquirido_nome = ?, adquirido_valor = ?, cedido_data = ?, cedido_nome = ?, cedido_valor = ?, f_temperamento = ?, f_aptidao_materna = ?, f_facilidade_copula = ?, m_canto = ?, m_voz = ?, m_andamento = ?, m_melodia = ?, repeticao = ?, fibra = ?, obs = ?, saida_data = ?, saida_motivo = ?, foto = ?, seg = ? WHERE anilha = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("sexo", OleDbType.WChar, 1, "sexo"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("dt_nascimento", OleDbType.Date, 0, "dt_nascimento"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("subespecie", OleDbType.WChar, 50, "subespecie"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("genetica", OleDbType.WChar, 2, "genetica"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("porte", OleDbType.WChar, 3, "porte"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("pai_anilha", OleDbType.WChar, 11, "pai_anilha"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("pai_nome", OleDbType.WChar, 50, "pai_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("mae_anilha", OleDbType.WChar, 11, "mae_anilha"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("mae_nome", OleDbType.WChar, 50, "mae_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("adquirido_data", OleDbType.Date, 0, "adquirido_data"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("adquirido_nome", OleDbType.WChar, 50, "adquirido_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("adquirido_valor", OleDbType.Currency, 0, "adquirido_valor"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cedido_data", OleDbType.Date, 0, "cedido_data"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cedido_nome", OleDbType.WChar, 50, "cedido_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cedido_valor", OleDbType.Currency, 0, "cedido_valor"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("f_temperamento", OleDbType.WChar, 2, "f_temperamento"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("f_aptidao_materna", OleDbType.WChar, 2, "f_aptidao_materna"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("f_facilidade_copula", OleDbType.WChar, 2, "f_facilidade_copula"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("m_canto", OleDbType.WChar, 50, "m_canto"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("m_voz", OleDbType.WChar, 2, "m_voz"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("m_andamento", OleDbType.WChar, 2, "m_andamento"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("m_melodia", OleDbType.WChar, 2, "m_melodia"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("repeticao", OleDbType.WChar, 3, "repeticao"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("fibra", OleDbType.WChar, 3, "fibra"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("saida_data", OleDbType.Date, 0, "saida_data"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("saida_motivo", OleDbType.WChar, 50, "saida_motivo"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("foto", OleDbType.LongVarBinary, 0, "foto"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("seg", OleDbType.WChar, 2, "seg"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM plantel WHERE anilha = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.plantelDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.plantelDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "plantel")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal anilha As String, ByVal nome As String, ByVal sexo As String, ByVal dt_nascimento As Global.System.Nullable(Of Date), ByVal subespecie As String, ByVal genetica As String, ByVal porte As String, ByVal pai_anilha As String, ByVal pai_nome As String, ByVal mae_anilha As String, ByVal mae_nome As String, ByVal adquirido_data As Global.System.Nullable(Of Date), ByVal adquirido_nome As String, ByVal adquirido_valor As Global.System.Nullable(Of Decimal), ByVal cedido_data As Global.System.Nullable(Of Date), ByVal cedido_nome As String, ByVal cedido_valor As Global.System.Nullable(Of Decimal), ByVal f_temperamento As String, ByVal f_aptidao_materna As String, ByVal f_facilidade_copula As String, ByVal m_canto As String, ByVal m_voz As String, ByVal m_andamento As String, ByVal m_melodia As String, ByVal repeticao As String, ByVal fibra As String, ByVal obs As String, ByVal saida_data As Global.System.Nullable(Of Date), ByVal saida_motivo As String, ByVal foto As Byte(), ByVal seg As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {anilha, nome, sexo, dt_nascimento, subespecie, genetica, porte, pai_anilha, pai_nome, mae_anilha, mae_nome, adquirido_data, adquirido_nome, adquirido_valor, cedido_data, cedido_nome, cedido_valor, f_temperamento, f_aptidao_materna, f_facilidade_copula, m_canto, m_voz, m_andamento, m_melodia, repeticao, fibra, obs, saida_data, saida_motivo, foto, seg})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_anilha As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_anilha})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the reproducao table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class reproducaoTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "reproducao"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "reproducao"
            tableMapping.ColumnMappings.Add("n_registro", "n_registro")
            tableMapping.ColumnMappings.Add("rep_anilha_pai", "rep_anilha_pai")
            tableMapping.ColumnMappings.Add("rep_anilha_mae", "rep_anilha_mae")
            tableMapping.ColumnMappings.Add("gala_data1", "gala_data1")
            tableMapping.ColumnMappings.Add("gala_hora1", "gala_hora1")
            tableMapping.ColumnMappings.Add("gala_data2", "gala_data2")
            tableMapping.ColumnMappings.Add("gala_hora2", "gala_hora2")
            tableMapping.ColumnMappings.Add("gala_data3", "gala_data3")
            tableMapping.ColumnMappings.Add("gala_hora3", "gala_hora3")
            tableMapping.ColumnMappings.Add("gala_data4", "gala_data4")
            tableMapping.ColumnMappings.Add("gala_hora4", "gala_hora4")
            tableMapping.ColumnMappings.Add("qtde_totovos", "qtde_totovos")
            tableMapping.ColumnMappings.Add("qtde_cascamole", "qtde_cascamole")
            tableMapping.ColumnMappings.Add("qtde_quebrados", "qtde_quebrados")
            tableMapping.ColumnMappings.Add("qtde_inferteis", "qtde_inferteis")
            tableMapping.ColumnMappings.Add("data_pri_ovo", "data_pri_ovo")
            tableMapping.ColumnMappings.Add("data_nascimento", "data_nascimento")
            tableMapping.ColumnMappings.Add("data_saida_ninho", "data_saida_ninho")
            tableMapping.ColumnMappings.Add("data_sep_pais", "data_sep_pais")
            tableMapping.ColumnMappings.Add("arrancapenas_ninho", "arrancapenas_ninho")
            tableMapping.ColumnMappings.Add("arrancapenas_filhotes", "arrancapenas_filhotes")
            tableMapping.ColumnMappings.Add("bota_foraninho", "bota_foraninho")
            tableMapping.ColumnMappings.Add("choca_corretamente", "choca_corretamente")
            tableMapping.ColumnMappings.Add("trata_corretamente", "trata_corretamente")
            tableMapping.ColumnMappings.Add("agressiva_filhotes", "agressiva_filhotes")
            tableMapping.ColumnMappings.Add("filhote_anilha1", "filhote_anilha1")
            tableMapping.ColumnMappings.Add("filhote_anilha2", "filhote_anilha2")
            tableMapping.ColumnMappings.Add("filhote_anilha3", "filhote_anilha3")
            tableMapping.ColumnMappings.Add("obs", "obs")
            tableMapping.ColumnMappings.Add("filhote_anilha4", "filhote_anilha4")
            tableMapping.ColumnMappings.Add("filhote_anilha5", "filhote_anilha5")
            tableMapping.ColumnMappings.Add("filhote_anilha6", "filhote_anilha6")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT n_registro, rep_anilha_pai, rep_anilha_mae, gala_data1, gala_hora1, gala_data2, gala_hora2, gala_data3, gala_hora3, gala_data4, gala_hora4, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo, data_nascimento, data_saida_ninho, data_sep_pais, arrancapenas_ninho, arrancapenas_filhotes, bota_foraninho, choca_corretamente, trata_corretamente, agressiva_filhotes, filhote_anilha1, filhote_anilha2, filhote_anilha3, obs, filhote_anilha4, filhote_anilha5, filhote_anilha6 FROM reproducao", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO reproducao (n_registro, rep_anilha_pai, rep_anilha_mae, gala_data1, gala_hora1, gala_data2, gala_hora2, gala_data3, gala_hora3, gala_data4, gala_hora4, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo, data_nascimento, data_saida_ninho, data_sep_pais, arrancapenas_ninho, arrancapenas_filhotes, bota_foraninho, choca_corretamente, trata_corretamente, agressiva_filhotes, filhote_anilha1, filhote_anilha2, filhote_anilha3, obs, filhote_anilha4, filhote_anilha5, filhote_anilha6) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("n_registro", OleDbType.Integer, 0, "n_registro"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("rep_anilha_pai", OleDbType.WChar, 11, "rep_anilha_pai"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("rep_anilha_mae", OleDbType.WChar, 11, "rep_anilha_mae"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_data1", OleDbType.Date, 0, "gala_data1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_hora1", OleDbType.Date, 0, "gala_hora1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_data2", OleDbType.Date, 0, "gala_data2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_hora2", OleDbType.Date, 0, "gala_hora2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_data3", OleDbType.Date, 0, "gala_data3"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_hora3", OleDbType.Date, 0, "gala_hora3"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_data4", OleDbType.Date, 0, "gala_data4"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("gala_hora4", OleDbType.Date, 0, "gala_hora4"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("qtde_totovos", OleDbType.Integer, 0, "qtde_totovos"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("qtde_cascamole", OleDbType.Integer, 0, "qtde_cascamole"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("qtde_quebrados", OleDbType.Integer, 0, "qtde_quebrados"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("qtde_inferteis", OleDbType.Integer, 0, "qtde_inferteis"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("data_pri_ovo", OleDbType.Date, 0, "data_pri_ovo"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("data_nascimento", OleDbType.Date, 0, "data_nascimento"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("data_saida_ninho", OleDbType.Date, 0, "data_saida_ninho"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("data_sep_pais", OleDbType.Date, 0, "data_sep_pais"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("arrancapenas_ninho", OleDbType.WChar, 3, "arrancapenas_ninho"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("arrancapenas_filhotes", OleDbType.WChar, 3, "arrancapenas_filhotes"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("bota_foraninho", OleDbType.WChar, 3, "bota_foraninho"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("choca_corretamente", OleDbType.WChar, 3, "choca_corretamente"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("trata_corretamente", OleDbType.WChar, 3, "trata_corretamente"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("agressiva_filhotes", OleDbType.WChar, 3, "agressiva_filhotes"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha1", OleDbType.WChar, 11, "filhote_anilha1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha2", OleDbType.WChar, 11, "filhote_anilha2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha3", OleDbType.WChar, 11, "filhote_anilha3"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha4", OleDbType.WChar, 11, "filhote_anilha4"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha5", OleDbType.WChar, 11, "filhote_anilha5"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("filhote_anilha6", OleDbType.WChar, 11, "filhote_anilha6"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE reproducao SET rep_anilha_pai = ?, rep_anilha_mae = ?, gala_data1 = ?, gala_hora1 = ?, gala_data2 = ?, gala_hora2 = ?, gala_data3 = ?, gala_hora3 = ?, gala_data4 = ?, gala_hora4 = ?, qtde_totovos = ?, qtde_cascamole = ?, qtde_quebrados = ?, qtde_inferteis = ?, data_pri_ovo = ?, data_nascimento = ?, data_saida_ninho = ?, data_sep_pais = ?, arrancapenas_ninho = ?, arrancapenas_filhotes = ?, bota_foraninho = ?, choca_corretamente = ?, trata_corretamente = ?, agressiva_filhotes = ?, filhote_anilha1 = ?, filhote_anilha2 = ?, filhote_anilha3 = ?, obs = ?, filhote_anilha4 = ?, filhote_anilha5 = ?, filhote_anilha6 = ? WHERE n_registro = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("rep_anilha_pai", OleDbType.WChar, 11, "rep_anilha_pai"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("rep_anilha_mae", OleDbType.WChar, 11, "rep_anilha_mae"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_data1", OleDbType.Date, 0, "gala_data1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_hora1", OleDbType.Date, 0, "gala_hora1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_data2", OleDbType.Date, 0, "gala_data2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_hora2", OleDbType.Date, 0, "gala_hora2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_data3", OleDbType.Date, 0, "gala_data3"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_hora3", OleDbType.Date, 0, "gala_hora3"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_data4", OleDbType.Date, 0, "gala_data4"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("gala_hora4", OleDbType.Date, 0, "gala_hora4"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("qtde_totovos", OleDbType.Integer, 0, "qtde_totovos"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("qtde_cascamole", OleDbType.Integer, 0, "qtde_cascamole"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("qtde_quebrados", OleDbType.Integer, 0, "qtde_quebrados"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("qtde_inferteis", OleDbType.Integer, 0, "qtde_inferteis"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("data_pri_ovo", OleDbType.Date, 0, "data_pri_ovo"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("data_nascimento", OleDbType.Date, 0, "data_nascimento"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("data_saida_ninho", OleDbType.Date, 0, "data_saida_ninho"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("data_sep_pais", OleDbType.Date, 0, "data_sep_pais"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("arrancapenas_ninho", OleDbType.WChar, 3, "arrancapenas_ninho"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("arrancapenas_filhotes", OleDbType.WChar, 3, "arrancapenas_filhotes"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("bota_foraninho", OleDbType.WChar, 3, "bota_foraninho"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("choca_corretamente", OleDbType.WChar, 3, "choca_corretamente"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("trata_corretamente", OleDbType.WChar, 3, "trata_corretamente"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("agressiva_filhotes", OleDbType.WChar, 3, "agressiva_filhotes"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha1", OleDbType.WChar, 11, "filhote_anilha1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha2", OleDbType.WChar, 11, "filhote_anilha2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha3", OleDbType.WChar, 11, "filhote_anilha3"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha4", OleDbType.WChar, 11, "filhote_anilha4"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha5", OleDbType.WChar, 11, "filhote_anilha5"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("filhote_anilha6", OleDbType.WChar, 11, "filhote_anilha6"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_n_registro", OleDbType.Integer, 0, "n_registro"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM reproducao WHERE n_registro = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_n_registro", OleDbType.Integer, 0, "n_registro"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.reproducaoDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.reproducaoDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "reproducao")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal n_registro As Global.System.Nullable(Of Integer), ByVal rep_anilha_pai As String, ByVal rep_anilha_mae As String, ByVal gala_data1 As Global.System.Nullable(Of Date), ByVal gala_hora1 As Global.System.Nullable(Of Date), ByVal gala_data2 As Global.System.Nullable(Of Date), ByVal gala_hora2 As Global.System.Nullable(Of Date), ByVal gala_data3 As Global.System.Nullable(Of Date), ByVal gala_hora3 As Global.System.Nullable(Of Date), ByVal gala_data4 As Global.System.Nullable(Of Date), ByVal gala_hora4 As Global.System.Nullable(Of Date), ByVal qtde_totovos As Global.System.Nullable(Of Integer), ByVal qtde_cascamole As Global.System.Nullable(Of Integer), ByVal qtde_quebrados As Global.System.Nullable(Of Integer), ByVal qtde_inferteis As Global.System.Nullable(Of Integer), ByVal data_pri_ovo As Global.System.Nullable(Of Date), ByVal data_nascimento As Global.System.Nullable(Of Date), ByVal data_saida_ninho As Global.System.Nullable(Of Date), ByVal data_sep_pais As Global.System.Nullable(Of Date), ByVal arrancapenas_ninho As String, ByVal arrancapenas_filhotes As String, ByVal bota_foraninho As String, ByVal choca_corretamente As String, ByVal trata_corretamente As String, ByVal agressiva_filhotes As String, ByVal filhote_anilha1 As String, ByVal filhote_anilha2 As String, ByVal filhote_anilha3 As String, ByVal obs As String, ByVal filhote_anilha4 As String, ByVal filhote_anilha5 As String, ByVal filhote_anilha6 As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {n_registro, rep_anilha_pai, rep_anilha_mae, gala_data1, gala_hora1, gala_data2, gala_hora2, gala_data3, gala_hora3, gala_data4, gala_hora4, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo, data_nascimento, data_saida_ninho, data_sep_pais, arrancapenas_ninho, arrancapenas_filhotes, bota_foraninho, choca_corretamente, trata_corretamente, agressiva_filhotes, filhote_anilha1, filhote_anilha2, filhote_anilha3, obs, filhote_anilha4, filhote_anilha5, filhote_anilha6})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_n_registro As Integer) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_n_registro})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the subespecies table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class subespeciesTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "subespecies"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "subespecies"
            tableMapping.ColumnMappings.Add("nome_cientifico", "nome_cientifico")
            tableMapping.ColumnMappings.Add("nome_comum", "nome_comum")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT nome_cientifico, nome_comum FROM subespecies", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO subespecies (nome_cientifico, nome_comum) VALUES (?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome_cientifico", OleDbType.WChar, 50, "nome_cientifico"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome_comum", OleDbType.WChar, 50, "nome_comum"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE subespecies SET nome_cientifico = ?, nome_comum = ? WHERE ((? = 1 AND nome_cientifico IS NULL) OR (nome_cientifico = ?)) AND ((? = 1 AND nome_comum IS NULL) OR (nome_comum = ?))", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome_cientifico", OleDbType.WChar, 50, "nome_cientifico"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome_comum", OleDbType.WChar, 50, "nome_comum"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_nome_cientifico", OleDbType.Integer, 0, "nome_cientifico"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_nome_cientifico", OleDbType.WChar, 50, "nome_cientifico"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_nome_comum", OleDbType.Integer, 0, "nome_comum"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_nome_comum", OleDbType.WChar, 50, "nome_comum"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM subespecies WHERE ((? = 1 AND nome_cientifico IS NULL) OR (nome_cientifico = ?)) AND ((? = 1 AND nome_comum IS NULL) OR (nome_comum = ?))", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_nome_cientifico", OleDbType.Integer, 0, "nome_cientifico"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_nome_cientifico", OleDbType.WChar, 50, "nome_cientifico"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_nome_comum", OleDbType.Integer, 0, "nome_comum"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_nome_comum", OleDbType.WChar, 50, "nome_comum"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.subespeciesDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.subespeciesDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "subespecies")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal nome_cientifico As String, ByVal nome_comum As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {nome_cientifico, nome_comum})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_nome_cientifico As String, ByVal Original_nome_comum As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {If(Original_nome_cientifico Is Nothing, 1, 0), Original_nome_cientifico, If(Original_nome_comum Is Nothing, 1, 0), Original_nome_comum})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the caracteristicas table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class caracteristicasTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "caracteristicas"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "caracteristicas"
            tableMapping.ColumnMappings.Add("sigla", "sigla")
            tableMapping.ColumnMappings.Add("descricao", "descricao")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT sigla, descricao FROM caracteristicas", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO caracteristicas (sigla, descricao) VALUES (?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("sigla", OleDbType.WChar, 3, "sigla"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE caracteristicas SET sigla = ?, descricao = ? WHERE ((? = 1 AND sigla IS NULL) OR (sigla = ?)) AND ((? = 1 AND descricao IS NULL) OR (descricao = ?))", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("sigla", OleDbType.WChar, 3, "sigla"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_sigla", OleDbType.Integer, 0, "sigla"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_sigla", OleDbType.WChar, 3, "sigla"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_descricao", OleDbType.Integer, 0, "descricao"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM caracteristicas WHERE ((? = 1 AND sigla IS NULL) OR (sigla = ?)) AND ((? = 1 AND descricao IS NULL) OR (descricao = ?))", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_sigla", OleDbType.Integer, 0, "sigla"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_sigla", OleDbType.WChar, 3, "sigla"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_descricao", OleDbType.Integer, 0, "descricao"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.caracteristicasDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.caracteristicasDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "caracteristicas")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal sigla As String, ByVal descricao As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {sigla, descricao})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_sigla As String, ByVal Original_descricao As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {If(Original_sigla Is Nothing, 1, 0), Original_sigla, If(Original_descricao Is Nothing, 1, 0), Original_descricao})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the despesas table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class despesasTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "despesas"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "despesas"
            tableMapping.ColumnMappings.Add("data", "data")
            tableMapping.ColumnMappings.Add("descricao", "descricao")
            tableMapping.ColumnMappings.Add("tipo", "tipo")
            tableMapping.ColumnMappings.Add("valor", "valor")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT data, descricao, tipo, valor FROM despesas", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO despesas (data, descricao, tipo, valor) VALUES (?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("data", OleDbType.Date, 0, "data"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("tipo", OleDbType.WChar, 7, "tipo"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("valor", OleDbType.Currency, 0, "valor"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE despesas SET data = ?, descricao = ?, tipo = ?, valor = ? WHERE ((? = 1 AND data IS NULL) OR (data = ?)) AND ((? = 1 AND descricao IS NULL) OR (descricao = ?)) AND ((? = 1 AND tipo IS NULL) OR (tipo = ?)) AND ((? = 1 AND valor IS NULL) OR (valor = ?))", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("data", OleDbType.Date, 0, "data"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("tipo", OleDbType.WChar, 7, "tipo"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("valor", OleDbType.Currency, 0, "valor"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_data", OleDbType.Integer, 0, "data"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_data", OleDbType.Date, 0, "data"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_descricao", OleDbType.Integer, 0, "descricao"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_tipo", OleDbType.Integer, 0, "tipo"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_tipo", OleDbType.WChar, 7, "tipo"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("IsNull_valor", OleDbType.Integer, 0, "valor"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_valor", OleDbType.Currency, 0, "valor"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM despesas WHERE ((? = 1 AND data IS NULL) OR (data = ?)) AND ((? = 1 AND descricao IS NULL) OR (descricao = ?)) AND ((? = 1 AND tipo IS NULL) OR (tipo = ?)) AND ((? = 1 AND valor IS NULL) OR (valor = ?))", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_data", OleDbType.Integer, 0, "data"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_data", OleDbType.Date, 0, "data"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_descricao", OleDbType.Integer, 0, "descricao"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_descricao", OleDbType.WChar, 50, "descricao"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_tipo", OleDbType.Integer, 0, "tipo"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_tipo", OleDbType.WChar, 7, "tipo"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("IsNull_valor", OleDbType.Integer, 0, "valor"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceColumnNullMapping = true
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_valor", OleDbType.Currency, 0, "valor"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.despesasDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.despesasDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "despesas")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal data As Global.System.Nullable(Of Date), ByVal descricao As String, ByVal tipo As String, ByVal valor As Global.System.Nullable(Of Decimal)) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {data, descricao, tipo, valor})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_data As Global.System.Nullable(Of Date), ByVal Original_descricao As String, ByVal Original_tipo As String, ByVal Original_valor As Global.System.Nullable(Of Decimal)) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {If(Original_data Is Nothing, 1, 0), Original_data, If(Original_descricao Is Nothing, 1, 0), Original_descricao, If(Original_tipo Is Nothing, 1, 0), Original_tipo, If(Original_valor Is Nothing, 1, 0), Original_valor})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the outrocriatorio table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class outrocriatorioTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "outrocriatorio"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "outrocriatorio"
            tableMapping.ColumnMappings.Add("anilha", "anilha")
            tableMapping.ColumnMappings.Add("nome", "nome")
            tableMapping.ColumnMappings.Add("sexo", "sexo")
            tableMapping.ColumnMappings.Add("pai_anilha", "pai_anilha")
            tableMapping.ColumnMappings.Add("pai_nome", "pai_nome")
            tableMapping.ColumnMappings.Add("mae_anilha", "mae_anilha")
            tableMapping.ColumnMappings.Add("mae_nome", "mae_nome")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT anilha, nome, sexo, pai_anilha, pai_nome, mae_anilha, mae_nome FROM outrocriatorio", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO outrocriatorio (anilha, nome, sexo, pai_anilha, pai_nome, mae_anilha, mae_nome) VALUES (?, ?, ?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("sexo", OleDbType.WChar, 1, "sexo"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("pai_anilha", OleDbType.WChar, 11, "pai_anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("pai_nome", OleDbType.WChar, 50, "pai_nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("mae_anilha", OleDbType.WChar, 11, "mae_anilha"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("mae_nome", OleDbType.WChar, 50, "mae_nome"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE outrocriatorio SET nome = ?, sexo = ?, pai_anilha = ?, pai_nome = ?, mae_anilha = ?, mae_nome = ? WHERE anilha = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("sexo", OleDbType.WChar, 1, "sexo"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("pai_anilha", OleDbType.WChar, 11, "pai_anilha"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("pai_nome", OleDbType.WChar, 50, "pai_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("mae_anilha", OleDbType.WChar, 11, "mae_anilha"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("mae_nome", OleDbType.WChar, 50, "mae_nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM outrocriatorio WHERE anilha = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_anilha", OleDbType.WChar, 11, "anilha"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.outrocriatorioDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.outrocriatorioDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "outrocriatorio")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal anilha As String, ByVal nome As String, ByVal sexo As String, ByVal pai_anilha As String, ByVal pai_nome As String, ByVal mae_anilha As String, ByVal mae_nome As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {anilha, nome, sexo, pai_anilha, pai_nome, mae_anilha, mae_nome})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_anilha As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_anilha})
        End Function
    End Class
    
    '''<summary>
    '''Represents the connection and commands used to retrieve and save data of the nf table.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true),  _
     Global.System.ComponentModel.DataObjectAttribute(true)>  _
    Partial Public Class nfTableAdapter
        Inherits Global.System.ComponentModel.Component
        Implements IManagedTableAdapter
        
        Private WithEvents _adapter As OleDbDataAdapter
        
        Private _connection As OleDbConnection
        
        Private _transaction As OleDbTransaction
        
        Private _clearBeforeFill As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.ClearBeforeFill = true
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend ReadOnly Property TableName() As String Implements IManagedTableAdapter.TableName
            Get
                Return "nf"
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Friend ReadOnly Property Adapter() As OleDbDataAdapter Implements IManagedTableAdapter.Adapter
            Get
                If (Me._adapter Is Nothing) Then
                    Me.InitAdapter
                End If
                Return Me._adapter
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Connection() As OleDbConnection Implements IManagedTableAdapter.Connection
            Get
                If (Me._connection Is Nothing) Then
                    Me._connection = TableAdapterConnection.Create
                End If
                Return Me._connection
            End Get
            Set
                Me._connection = value
                For Each command As OleDbCommand In Me.Commands
                    command.Connection = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Property Transaction() As OleDbTransaction Implements IManagedTableAdapter.Transaction
            Get
                Return Me._transaction
            End Get
            Set
                Me._transaction = value
                For Each command As OleDbCommand In Me.Commands
                    command.Transaction = value
                Next
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ClearBeforeFill() As Boolean
            Get
                Return Me._clearBeforeFill
            End Get
            Set
                Me._clearBeforeFill = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private ReadOnly Iterator Property Commands() As Global.System.Collections.Generic.IEnumerable(Of OleDbCommand)
            Get
                Yield Me.Adapter.SelectCommand
                Yield Me.Adapter.InsertCommand
                Yield Me.Adapter.UpdateCommand
                Yield Me.Adapter.DeleteCommand
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub InitAdapter()
            Me._adapter = New OleDbDataAdapter()
            Dim tableMapping As Global.System.Data.Common.DataTableMapping = New Global.System.Data.Common.DataTableMapping()
            tableMapping.SourceTable = "Table"
            tableMapping.DataSetTable = "nf"
            tableMapping.ColumnMappings.Add("nf", "nf")
            tableMapping.ColumnMappings.Add("nome", "nome")
            tableMapping.ColumnMappings.Add("cpf_cnpj", "cpf_cnpj")
            tableMapping.ColumnMappings.Add("ie_rg", "ie_rg")
            tableMapping.ColumnMappings.Add("dataemissao", "dataemissao")
            tableMapping.ColumnMappings.Add("valortotal", "valortotal")
            tableMapping.ColumnMappings.Add("endereco", "endereco")
            tableMapping.ColumnMappings.Add("bairro", "bairro")
            tableMapping.ColumnMappings.Add("cidade", "cidade")
            tableMapping.ColumnMappings.Add("estado", "estado")
            tableMapping.ColumnMappings.Add("cep", "cep")
            tableMapping.ColumnMappings.Add("ddd1", "ddd1")
            tableMapping.ColumnMappings.Add("fone1", "fone1")
            tableMapping.ColumnMappings.Add("ddd2", "ddd2")
            tableMapping.ColumnMappings.Add("fone2", "fone2")
            tableMapping.ColumnMappings.Add("email", "email")
            tableMapping.ColumnMappings.Add("site", "site")
            tableMapping.ColumnMappings.Add("obs", "obs")
            Me._adapter.TableMappings.Add(tableMapping)
            Me._adapter.SelectCommand = New OleDbCommand("SELECT nf, nome, cpf_cnpj, ie_rg, dataemissao, valortotal, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs FROM nf", Me.Connection)
            Me._adapter.InsertCommand = New OleDbCommand("INSERT INTO nf (nf, nome, cpf_cnpj, ie_rg, dataemissao, valortotal, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", Me.Connection)
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nf", OleDbType.WChar, 7, "nf"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cpf_cnpj", OleDbType.WChar, 50, "cpf_cnpj"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("ie_rg", OleDbType.WChar, 50, "ie_rg"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("dataemissao", OleDbType.Date, 0, "dataemissao"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("valortotal", OleDbType.Currency, 0, "valortotal"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("endereco", OleDbType.WChar, 50, "endereco"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("bairro", OleDbType.WChar, 50, "bairro"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cidade", OleDbType.WChar, 50, "cidade"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("estado", OleDbType.WChar, 2, "estado"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("cep", OleDbType.WChar, 9, "cep"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("ddd1", OleDbType.WChar, 2, "ddd1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("fone1", OleDbType.WChar, 9, "fone1"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("ddd2", OleDbType.WChar, 2, "ddd2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("fone2", OleDbType.WChar, 9, "fone2"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("email", OleDbType.LongVarWChar, 0, "email"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("site", OleDbType.LongVarWChar, 0, "site"))
            Me._adapter.InsertCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand = New OleDbCommand("UPDATE nf SET nome = ?, cpf_cnpj = ?, ie_rg = ?, dataemissao = ?, valortotal = ?, endereco = ?, bairro = ?, cidade = ?, estado = ?, cep = ?, ddd1 = ?, fone1 = ?, ddd2 = ?, fone2 = ?, email = ?, site = ?, obs = ? WHERE nf = ?", Me.Connection)
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("nome", OleDbType.WChar, 50, "nome"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cpf_cnpj", OleDbType.WChar, 50, "cpf_cnpj"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("ie_rg", OleDbType.WChar, 50, "ie_rg"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("dataemissao", OleDbType.Date, 0, "dataemissao"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("valortotal", OleDbType.Currency, 0, "valortotal"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("endereco", OleDbType.WChar, 50, "endereco"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("bairro", OleDbType.WChar, 50, "bairro"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cidade", OleDbType.WChar, 50, "cidade"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("estado", OleDbType.WChar, 2, "estado"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("cep", OleDbType.WChar, 9, "cep"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("ddd1", OleDbType.WChar, 2, "ddd1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("fone1", OleDbType.WChar, 9, "fone1"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("ddd2", OleDbType.WChar, 2, "ddd2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("fone2", OleDbType.WChar, 9, "fone2"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("email", OleDbType.LongVarWChar, 0, "email"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("site", OleDbType.LongVarWChar, 0, "site"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("obs", OleDbType.LongVarWChar, 0, "obs"))
            Me._adapter.UpdateCommand.Parameters.Add(New OleDbParameter("Original_nf", OleDbType.WChar, 7, "nf"))
            Me._adapter.UpdateCommand.Parameters(Me._adapter.UpdateCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
            Me._adapter.DeleteCommand = New OleDbCommand("DELETE FROM nf WHERE nf = ?", Me.Connection)
            Me._adapter.DeleteCommand.Parameters.Add(New OleDbParameter("Original_nf", OleDbType.WChar, 7, "nf"))
            Me._adapter.DeleteCommand.Parameters(Me._adapter.DeleteCommand.Parameters.Count - 1).SourceVersion = Global.System.Data.DataRowVersion.Original
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub _adapter_RowUpdated(ByVal sender As Object, ByVal e As OleDbRowUpdatedEventArgs) Handles _adapter.RowUpdated
            'The form deletes the record itself before its navigator removes the row: a row already gone is no conflict.
            If ((e.StatementType = Global.System.Data.StatementType.Delete) AndAlso (e.RecordsAffected = 0)) Then
                e.Status = Global.System.Data.UpdateStatus.Continue
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Fill(ByVal dataTable As bdccpDataSet.nfDataTable) As Integer
            If (Me.ClearBeforeFill = true) Then
                dataTable.Clear
            End If
            Dim returnValue As Integer = Me.Adapter.Fill(dataTable)
            Return returnValue
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataTable As bdccpDataSet.nfDataTable) As Integer
            Return Me.Adapter.Update(dataTable)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataSet As bdccpDataSet) As Integer
            Return Me.Adapter.Update(dataSet, "nf")
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Update(ByVal dataRows() As Global.System.Data.DataRow) As Integer
            Return Me.Adapter.Update(dataRows)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Insert(ByVal nf As String, ByVal nome As String, ByVal cpf_cnpj As String, ByVal ie_rg As String, ByVal dataemissao As Global.System.Nullable(Of Date), ByVal valortotal As Global.System.Nullable(Of Decimal), ByVal endereco As String, ByVal bairro As String, ByVal cidade As String, ByVal estado As String, ByVal cep As String, ByVal ddd1 As String, ByVal fone1 As String, ByVal ddd2 As String, ByVal fone2 As String, ByVal email As String, ByVal site As String, ByVal obs As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.InsertCommand, New Object() {nf, nome, cpf_cnpj, ie_rg, dataemissao, valortotal, endereco, bairro, cidade, estado, cep, ddd1, fone1, ddd2, fone2, email, site, obs})
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overloads Overridable Function Delete(ByVal Original_nf As String) As Integer
            Return TableAdapterConnection.Execute(Me.Adapter.DeleteCommand, New Object() {Original_nf})
        End Function
    End Class
    
End Namespace
