Option Strict Off
Option Explicit On

Imports System.Data.OleDb

Namespace CYDEVEX.bdccpDataSetTableAdapters
    
    '''<summary>
    '''Saves the changes of a bdccpDataSet through its table adapters, in one transaction.
    '''</summary>
    <Global.System.ComponentModel.DesignerCategoryAttribute("code"),  _
     Global.System.ComponentModel.ToolboxItem(true)>  _
    Partial Public Class TableAdapterManager
        Inherits Global.System.ComponentModel.Component
        
        Private _updateOrder As UpdateOrderOption
        
        Private _cantosTableAdapter As cantosTableAdapter
        
        Private _doencasTableAdapter As doencasTableAdapter
        
        Private _pessoasTableAdapter As pessoasTableAdapter
        
        Private _plantelTableAdapter As plantelTableAdapter
        
        Private _reproducaoTableAdapter As reproducaoTableAdapter
        
        Private _subespeciesTableAdapter As subespeciesTableAdapter
        
        Private _caracteristicasTableAdapter As caracteristicasTableAdapter
        
        Private _despesasTableAdapter As despesasTableAdapter
        
        Private _outrocriatorioTableAdapter As outrocriatorioTableAdapter
        
        Private _nfTableAdapter As nfTableAdapter
        
        Private _backupDataSetBeforeUpdate As Boolean
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property UpdateOrder() As UpdateOrderOption
            Get
                Return Me._updateOrder
            End Get
            Set
                Me._updateOrder = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property cantosTableAdapter() As cantosTableAdapter
            Get
                Return Me._cantosTableAdapter
            End Get
            Set
                Me._cantosTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property doencasTableAdapter() As doencasTableAdapter
            Get
                Return Me._doencasTableAdapter
            End Get
            Set
                Me._doencasTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property pessoasTableAdapter() As pessoasTableAdapter
            Get
                Return Me._pessoasTableAdapter
            End Get
            Set
                Me._pessoasTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property plantelTableAdapter() As plantelTableAdapter
            Get
                Return Me._plantelTableAdapter
            End Get
            Set
                Me._plantelTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property reproducaoTableAdapter() As reproducaoTableAdapter
            Get
                Return Me._reproducaoTableAdapter
            End Get
            Set
                Me._reproducaoTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property subespeciesTableAdapter() As subespeciesTableAdapter
            Get
                Return Me._subespeciesTableAdapter
            End Get
            Set
                Me._subespeciesTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property caracteristicasTableAdapter() As caracteristicasTableAdapter
            Get
                Return Me._caracteristicasTableAdapter
            End Get
            Set
                Me._caracteristicasTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property despesasTableAdapter() As despesasTableAdapter
            Get
                Return Me._despesasTableAdapter
            End Get
            Set
                Me._despesasTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property outrocriatorioTableAdapter() As outrocriatorioTableAdapter
            Get
                Return Me._outrocriatorioTableAdapter
            End Get
            Set
                Me._outrocriatorioTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property nfTableAdapter() As nfTableAdapter
            Get
                Return Me._nfTableAdapter
            End Get
            Set
                Me._nfTableAdapter = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property BackupDataSetBeforeUpdate() As Boolean
            Get
                Return Me._backupDataSetBeforeUpdate
            End Get
            Set
                Me._backupDataSetBeforeUpdate = value
            End Set
        End Property
        
        '''<summary>
        '''The table adapters set on this manager, in the order of the dataset's tables.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function TableAdapters() As Global.System.Collections.Generic.List(Of IManagedTableAdapter)
            Dim result As New Global.System.Collections.Generic.List(Of IManagedTableAdapter)()
            For Each adapter As IManagedTableAdapter In New IManagedTableAdapter() {Me._cantosTableAdapter, Me._doencasTableAdapter, Me._pessoasTableAdapter, Me._plantelTableAdapter, Me._reproducaoTableAdapter, Me._subespeciesTableAdapter, Me._caracteristicasTableAdapter, Me._despesasTableAdapter, Me._outrocriatorioTableAdapter, Me._nfTableAdapter}
                If (Not (adapter) Is Nothing) Then
                    result.Add(adapter)
                End If
            Next
            Return result
        End Function
        
        '''<summary>
        '''Writes the added, changed and deleted rows of every table that has an adapter here, inserts before
        '''updates unless UpdateOrder says otherwise, deletes last. All or nothing: on an error the transaction is
        '''rolled back, the rows keep their pending changes (or the backup copy comes back) and the error is thrown.
        '''</summary>
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function UpdateAll(ByVal dataSet As bdccpDataSet) As Integer
            If (dataSet Is Nothing) Then
                Throw New Global.System.ArgumentNullException("dataSet")
            End If
            If (dataSet.HasChanges = false) Then
                Return 0
            End If
            Dim adapters As Global.System.Collections.Generic.List(Of IManagedTableAdapter) = Me.TableAdapters
            If (adapters.Count = 0) Then
                Throw New Global.System.ApplicationException("TableAdapterManager contains no connection information. Set each TableAdapterManager TableAdapter property to a valid TableAdapter instance.")
            End If
            Dim workConnection As OleDbConnection = adapters(0).Connection
            For Each adapter As IManagedTableAdapter In adapters
                If (adapter.Connection.ConnectionString <> workConnection.ConnectionString) Then
                    Throw New Global.System.ArgumentException("All TableAdapters managed by a TableAdapterManager must use the same connection string.")
                End If
            Next
            Dim backupDataSet As Global.System.Data.DataSet = Nothing
            If Me.BackupDataSetBeforeUpdate Then
                backupDataSet = dataSet.Copy
            End If
            Dim order() As Global.System.Data.DataViewRowState
            If (Me.UpdateOrder = UpdateOrderOption.UpdateInsertDelete) Then
                order = New Global.System.Data.DataViewRowState() {Global.System.Data.DataViewRowState.ModifiedCurrent, Global.System.Data.DataViewRowState.Added, Global.System.Data.DataViewRowState.Deleted}
            Else
                order = New Global.System.Data.DataViewRowState() {Global.System.Data.DataViewRowState.Added, Global.System.Data.DataViewRowState.ModifiedCurrent, Global.System.Data.DataViewRowState.Deleted}
            End If
            Dim revertConnections As New Global.System.Collections.Generic.Dictionary(Of IManagedTableAdapter, OleDbConnection)()
            Dim savedRows As New Global.System.Collections.Generic.List(Of Global.System.Data.DataRow)()
            Dim result As Integer = 0
            Dim workConnOpened As Boolean = false
            If (workConnection.State = Global.System.Data.ConnectionState.Closed) Then
                workConnection.Open
                workConnOpened = true
            End If
            Dim workTransaction As OleDbTransaction = workConnection.BeginTransaction
            Try 
                For Each adapter As IManagedTableAdapter In adapters
                    revertConnections.Add(adapter, adapter.Connection)
                    adapter.Connection = workConnection
                    adapter.Transaction = workTransaction
                    adapter.Adapter.AcceptChangesDuringUpdate = false
                Next
                For Each state As Global.System.Data.DataViewRowState In order
                    For Each adapter As IManagedTableAdapter In adapters
                        Dim rows() As Global.System.Data.DataRow = dataSet.Tables(adapter.TableName).Select(Nothing, Nothing, state)
                        If (0 < rows.Length) Then
                            result = (result + adapter.Adapter.Update(rows))
                            savedRows.AddRange(rows)
                        End If
                    Next
                Next
                workTransaction.Commit
                For Each row As Global.System.Data.DataRow In savedRows
                    row.AcceptChanges
                Next
            Catch ex As Global.System.Exception
                workTransaction.Rollback
                If Me.BackupDataSetBeforeUpdate Then
                    dataSet.Clear
                    dataSet.Merge(backupDataSet)
                End If
                Throw
            Finally
                For Each adapter As IManagedTableAdapter In revertConnections.Keys
                    adapter.Connection = revertConnections(adapter)
                    adapter.Transaction = Nothing
                    adapter.Adapter.AcceptChangesDuringUpdate = true
                Next
                If workConnOpened Then
                    workConnection.Close
                End If
            End Try
            Return result
        End Function
        
        '''<summary>
        '''Update Order Option
        '''</summary>
        Public Enum UpdateOrderOption
            
            InsertUpdateDelete = 0
            
            UpdateInsertDelete = 1
        End Enum
    End Class
End Namespace
