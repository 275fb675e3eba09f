Option Strict Off
Option Explicit On

Namespace CYDEVEX
Partial Public Class bdccpDataSet
    Inherits Global.System.Data.DataSet
    
    Public Delegate Sub cantosRowChangeEventHandler(ByVal sender As Object, ByVal e As cantosRowChangeEvent)
    
    Public Delegate Sub doencasRowChangeEventHandler(ByVal sender As Object, ByVal e As doencasRowChangeEvent)
    
    Public Delegate Sub pessoasRowChangeEventHandler(ByVal sender As Object, ByVal e As pessoasRowChangeEvent)
    
    Public Delegate Sub plantelRowChangeEventHandler(ByVal sender As Object, ByVal e As plantelRowChangeEvent)
    
    Public Delegate Sub reproducaoRowChangeEventHandler(ByVal sender As Object, ByVal e As reproducaoRowChangeEvent)
    
    Public Delegate Sub subespeciesRowChangeEventHandler(ByVal sender As Object, ByVal e As subespeciesRowChangeEvent)
    
    Public Delegate Sub caracteristicasRowChangeEventHandler(ByVal sender As Object, ByVal e As caracteristicasRowChangeEvent)
    
    Public Delegate Sub despesasRowChangeEventHandler(ByVal sender As Object, ByVal e As despesasRowChangeEvent)
    
    Public Delegate Sub outrocriatorioRowChangeEventHandler(ByVal sender As Object, ByVal e As outrocriatorioRowChangeEvent)
    
    Public Delegate Sub nfRowChangeEventHandler(ByVal sender As Object, ByVal e As nfRowChangeEvent)
    
    Partial Public Class plantelRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetporteNull()
            Me(Me.tableplantel.porteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ispai_anilhaNull() As Boolean
            Return Me.IsNull(Me.tableplantel.pai_anilhaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setpai_anilhaNull()
            Me(Me.tableplantel.pai_anilhaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ispai_nomeNull() As Boolean
            Return Me.IsNull(Me.tableplantel.pai_nomeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setpai_nomeNull()
            Me(Me.tableplantel.pai_nomeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ismae_anilhaNull() As Boolean
            Return Me.IsNull(Me.tableplantel.mae_anilhaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setmae_anilhaNull()
            Me(Me.tableplantel.mae_anilhaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ismae_nomeNull() As Boolean
            Return Me.IsNull(Me.tableplantel.mae_nomeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setmae_nomeNull()
            Me(Me.tableplantel.mae_nomeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isadquirido_dataNull() As Boolean
            Return Me.IsNull(Me.tableplantel.adquirido_dataColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setadquirido_dataNull()
            Me(Me.tableplantel.adquirido_dataColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isadquirido_nomeNull() As Boolean
            Return Me.IsNull(Me.tableplantel.adquirido_nomeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setadquirido_nomeNull()
            Me(Me.tableplantel.adquirido_nomeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isadquirido_valorNull() As Boolean
            Return Me.IsNull(Me.tableplantel.adquirido_valorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setadquirido_valorNull()
            Me(Me.tableplantel.adquirido_valorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Iscedido_dataNull() As Boolean
            Return Me.IsNull(Me.tableplantel.cedido_dataColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setcedido_dataNull()
            Me(Me.tableplantel.cedido_dataColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Iscedido_nomeNull() As Boolean
            Return Me.IsNull(Me.tableplantel.cedido_nomeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setcedido_nomeNull()
            Me(Me.tableplantel.cedido_nomeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Iscedido_valorNull() As Boolean
            Return Me.IsNull(Me.tableplantel.cedido_valorColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setcedido_valorNull()
            Me(Me.tableplantel.cedido_valorColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isf_temperamentoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.f_temperamentoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setf_temperamentoNull()
            Me(Me.tableplantel.f_temperamentoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isf_aptidao_maternaNull() As Boolean
            Return Me.IsNull(Me.tableplantel.f_aptidao_maternaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setf_aptidao_maternaNull()
            Me(Me.tableplantel.f_aptidao_maternaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isf_facilidade_copulaNull() As Boolean
            Return Me.IsNull(Me.tableplantel.f_facilidade_copulaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setf_facilidade_copulaNull()
            Me(Me.tableplantel.f_facilidade_copulaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ism_cantoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.m_cantoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setm_cantoNull()
            Me(Me.tableplantel.m_cantoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ism_vozNull() As Boolean
            Return Me.IsNull(Me.tableplantel.m_vozColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setm_vozNull()
            Me(Me.tableplantel.m_vozColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ism_andamentoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.m_andamentoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setm_andamentoNull()
            Me(Me.tableplantel.m_andamentoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ism_melodiaNull() As Boolean
            Return Me.IsNull(Me.tableplantel.m_melodiaColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setm_melodiaNull()
            Me(Me.tableplantel.m_melodiaColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsrepeticaoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.repeticaoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetrepeticaoNull()
            Me(Me.tableplantel.repeticaoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsfibraNull() As Boolean
            Return Me.IsNull(Me.tableplantel.fibraColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetfibraNull()
            Me(Me.tableplantel.fibraColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsobsNull() As Boolean
            Return Me.IsNull(Me.tableplantel.obsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetobsNull()
            Me(Me.tableplantel.obsColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Issaida_dataNull() As Boolean
            Return Me.IsNull(Me.tableplantel.saida_dataColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setsaida_dataNull()
            Me(Me.tableplantel.saida_dataColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Issaida_motivoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.saida_motivoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setsaida_motivoNull()
            Me(Me.tableplantel.saida_motivoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsfotoNull() As Boolean
            Return Me.IsNull(Me.tableplantel.fotoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetfotoNull()
            Me(Me.tableplantel.fotoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IssegNull() As Boolean
            Return Me.IsNull(Me.tableplantel.segColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetsegNull()
            Me(Me.tableplantel.segColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    Partial Public Class reproducaoRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tablereproducao = CType(Me.Table,reproducaoDataTable)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property n_registro() As Integer
            Get
                Return CType(Me(Me.tablereproducao.n_registroColumn),Integer)
            End Get
            Set
                Me(Me.tablereproducao.n_registroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property rep_anilha_pai() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.rep_anilha_paiColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'rep_anilha_pai' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.rep_anilha_paiColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property rep_anilha_mae() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.rep_anilha_maeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'rep_anilha_mae' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.rep_anilha_maeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_data1() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_data1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_data1' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_data1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_hora1() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_hora1Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_hora1' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_hora1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_data2() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_data2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_data2' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_data2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_hora2() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_hora2Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_hora2' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_hora2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_data3() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_data3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_data3' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_data3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_hora3() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_hora3Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_hora3' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_hora3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_data4() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_data4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_data4' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_data4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property gala_hora4() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.gala_hora4Column),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'gala_hora4' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.gala_hora4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property qtde_totovos() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.qtde_totovosColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'qtde_totovos' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.qtde_totovosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property qtde_cascamole() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.qtde_cascamoleColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'qtde_cascamole' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.qtde_cascamoleColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property qtde_quebrados() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.qtde_quebradosColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'qtde_quebrados' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.qtde_quebradosColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property qtde_inferteis() As Integer
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.qtde_inferteisColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'qtde_inferteis' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.qtde_inferteisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property data_pri_ovo() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.data_pri_ovoColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'data_pri_ovo' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.data_pri_ovoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property data_nascimento() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.data_nascimentoColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'data_nascimento' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.data_nascimentoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property data_saida_ninho() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.data_saida_ninhoColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'data_saida_ninho' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.data_saida_ninhoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property data_sep_pais() As Date
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.data_sep_paisColumn),Date)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'data_sep_pais' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.data_sep_paisColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property arrancapenas_ninho() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.arrancapenas_ninhoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'arrancapenas_ninho' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.arrancapenas_ninhoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property arrancapenas_filhotes() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.arrancapenas_filhotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'arrancapenas_filhotes' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.arrancapenas_filhotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property bota_foraninho() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.bota_foraninhoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bota_foraninho' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.bota_foraninhoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property choca_corretamente() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.choca_corretamenteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'choca_corretamente' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.choca_corretamenteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property trata_corretamente() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.trata_corretamenteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'trata_corretamente' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.trata_corretamenteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property agressiva_filhotes() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.agressiva_filhotesColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'agressiva_filhotes' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.agressiva_filhotesColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha1() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha1' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha2() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha2' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha3() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha3Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha3' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha3Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property obs() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.obsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'obs' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.obsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha4() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha4Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha4' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha4Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha5() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha5Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha5' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha5Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property filhote_anilha6() As String
            Get
                Try 
                    Return CType(Me(Me.tablereproducao.filhote_anilha6Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'filhote_anilha6' in table 'reproducao' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablereproducao.filhote_anilha6Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isrep_anilha_paiNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.rep_anilha_paiColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setrep_anilha_paiNull()
            Me(Me.tablereproducao.rep_anilha_paiColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isrep_anilha_maeNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.rep_anilha_maeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setrep_anilha_maeNull()
            Me(Me.tablereproducao.rep_anilha_maeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_data1Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_data1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_data1Null()
            Me(Me.tablereproducao.gala_data1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_hora1Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_hora1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_hora1Null()
            Me(Me.tablereproducao.gala_hora1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_data2Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_data2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_data2Null()
            Me(Me.tablereproducao.gala_data2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_hora2Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_hora2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_hora2Null()
            Me(Me.tablereproducao.gala_hora2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_data3Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_data3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_data3Null()
            Me(Me.tablereproducao.gala_data3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_hora3Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_hora3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_hora3Null()
            Me(Me.tablereproducao.gala_hora3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_data4Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_data4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_data4Null()
            Me(Me.tablereproducao.gala_data4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isgala_hora4Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.gala_hora4Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setgala_hora4Null()
            Me(Me.tablereproducao.gala_hora4Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isqtde_totovosNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.qtde_totovosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setqtde_totovosNull()
            Me(Me.tablereproducao.qtde_totovosColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isqtde_cascamoleNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.qtde_cascamoleColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setqtde_cascamoleNull()
            Me(Me.tablereproducao.qtde_cascamoleColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isqtde_quebradosNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.qtde_quebradosColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setqtde_quebradosNull()
            Me(Me.tablereproducao.qtde_quebradosColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isqtde_inferteisNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.qtde_inferteisColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setqtde_inferteisNull()
            Me(Me.tablereproducao.qtde_inferteisColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isdata_pri_ovoNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.data_pri_ovoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setdata_pri_ovoNull()
            Me(Me.tablereproducao.data_pri_ovoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isdata_nascimentoNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.data_nascimentoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setdata_nascimentoNull()
            Me(Me.tablereproducao.data_nascimentoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isdata_saida_ninhoNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.data_saida_ninhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setdata_saida_ninhoNull()
            Me(Me.tablereproducao.data_saida_ninhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isdata_sep_paisNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.data_sep_paisColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setdata_sep_paisNull()
            Me(Me.tablereproducao.data_sep_paisColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isarrancapenas_ninhoNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.arrancapenas_ninhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setarrancapenas_ninhoNull()
            Me(Me.tablereproducao.arrancapenas_ninhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isarrancapenas_filhotesNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.arrancapenas_filhotesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setarrancapenas_filhotesNull()
            Me(Me.tablereproducao.arrancapenas_filhotesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isbota_foraninhoNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.bota_foraninhoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setbota_foraninhoNull()
            Me(Me.tablereproducao.bota_foraninhoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Ischoca_corretamenteNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.choca_corretamenteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setchoca_corretamenteNull()
            Me(Me.tablereproducao.choca_corretamenteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Istrata_corretamenteNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.trata_corretamenteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Settrata_corretamenteNull()
            Me(Me.tablereproducao.trata_corretamenteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isagressiva_filhotesNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.agressiva_filhotesColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setagressiva_filhotesNull()
            Me(Me.tablereproducao.agressiva_filhotesColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isfilhote_anilha1Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.filhote_anilha1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setfilhote_anilha1Null()
            Me(Me.tablereproducao.filhote_anilha1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isfilhote_anilha2Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.filhote_anilha2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setfilhote_anilha2Null()
            Me(Me.tablereproducao.filhote_anilha2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isfilhote_anilha3Null() As Boolean
            Return Me.IsNull(Me.tablereproducao.filhote_anilha3Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setfilhote_anilha3Null()
            Me(Me.tablereproducao.filhote_anilha3Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsobsNull() As Boolean
            Return Me.IsNull(Me.tablereproducao.obsColumn)
        End Function
    End Class
    
    Partial Public Class nfRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property bairro() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.bairroColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'bairro' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.bairroColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property cidade() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.cidadeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cidade' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.cidadeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property estado() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.estadoColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'estado' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.estadoColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property cep() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.cepColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'cep' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.cepColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ddd1() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.ddd1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ddd1' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.ddd1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property fone1() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.fone1Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fone1' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.fone1Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property ddd2() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.ddd2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ddd2' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.ddd2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property fone2() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.fone2Column),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'fone2' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.fone2Column) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property email() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.emailColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'email' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.emailColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property site() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.siteColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'site' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.siteColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property obs() As String
            Get
                Try 
                    Return CType(Me(Me.tablenf.obsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'obs' in table 'nf' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tablenf.obsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsnomeNull() As Boolean
            Return Me.IsNull(Me.tablenf.nomeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetnomeNull()
            Me(Me.tablenf.nomeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Iscpf_cnpjNull() As Boolean
            Return Me.IsNull(Me.tablenf.cpf_cnpjColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setcpf_cnpjNull()
            Me(Me.tablenf.cpf_cnpjColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isie_rgNull() As Boolean
            Return Me.IsNull(Me.tablenf.ie_rgColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setie_rgNull()
            Me(Me.tablenf.ie_rgColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsdataemissaoNull() As Boolean
            Return Me.IsNull(Me.tablenf.dataemissaoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetdataemissaoNull()
            Me(Me.tablenf.dataemissaoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsvalortotalNull() As Boolean
            Return Me.IsNull(Me.tablenf.valortotalColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetvalortotalNull()
            Me(Me.tablenf.valortotalColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsenderecoNull() As Boolean
            Return Me.IsNull(Me.tablenf.enderecoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetenderecoNull()
            Me(Me.tablenf.enderecoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsbairroNull() As Boolean
            Return Me.IsNull(Me.tablenf.bairroColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetbairroNull()
            Me(Me.tablenf.bairroColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscidadeNull() As Boolean
            Return Me.IsNull(Me.tablenf.cidadeColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcidadeNull()
            Me(Me.tablenf.cidadeColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsestadoNull() As Boolean
            Return Me.IsNull(Me.tablenf.estadoColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetestadoNull()
            Me(Me.tablenf.estadoColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IscepNull() As Boolean
            Return Me.IsNull(Me.tablenf.cepColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetcepNull()
            Me(Me.tablenf.cepColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isddd1Null() As Boolean
            Return Me.IsNull(Me.tablenf.ddd1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setddd1Null()
            Me(Me.tablenf.ddd1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isfone1Null() As Boolean
            Return Me.IsNull(Me.tablenf.fone1Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setfone1Null()
            Me(Me.tablenf.fone1Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isddd2Null() As Boolean
            Return Me.IsNull(Me.tablenf.ddd2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setddd2Null()
            Me(Me.tablenf.ddd2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function Isfone2Null() As Boolean
            Return Me.IsNull(Me.tablenf.fone2Column)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub Setfone2Null()
            Me(Me.tablenf.fone2Column) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsemailNull() As Boolean
            Return Me.IsNull(Me.tablenf.emailColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetemailNull()
            Me(Me.tablenf.emailColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IssiteNull() As Boolean
            Return Me.IsNull(Me.tablenf.siteColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetsiteNull()
            Me(Me.tablenf.siteColumn) = Global.System.Convert.DBNull
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Function IsobsNull() As Boolean
            Return Me.IsNull(Me.tablenf.obsColumn)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub SetobsNull()
            Me(Me.tablenf.obsColumn) = Global.System.Convert.DBNull
        End Sub
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class cantosRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As cantosRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As cantosRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As cantosRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class doencasRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As doencasRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As doencasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As doencasRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class pessoasRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As pessoasRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As pessoasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As pessoasRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class plantelRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As plantelRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As plantelRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As plantelRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class reproducaoRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As reproducaoRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As reproducaoRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As reproducaoRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class subespeciesRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As subespeciesRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As subespeciesRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As subespeciesRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class caracteristicasRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As caracteristicasRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As caracteristicasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As caracteristicasRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class despesasRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As despesasRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As despesasRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As despesasRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class outrocriatorioRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As outrocriatorioRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As outrocriatorioRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As outrocriatorioRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
    '''<summary>
    '''Row event argument class
    '''</summary>
    Public Class nfRowChangeEvent
        Inherits Global.System.EventArgs
        
        Private eventRow As nfRow
        
        Private eventAction As Global.System.Data.DataRowAction
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New(ByVal row As nfRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Row() As nfRow
            Get
                Return Me.eventRow
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class
    
End Class
End Namespace
