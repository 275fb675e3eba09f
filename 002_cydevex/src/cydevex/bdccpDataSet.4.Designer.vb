Namespace CYDEVEX
Partial Public Class bdccpDataSet
    Inherits Global.System.Data.DataSet
    
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class plantelDataTable
        Inherits Global.System.Data.TypedTableBase(Of plantelRow)
        
        Private columnanilha As Global.System.Data.DataColumn
        
        Private columnnome As Global.System.Data.DataColumn
        
        Private columnsexo As Global.System.Data.DataColumn
        
        Private columndt_nascimento As Global.System.Data.DataColumn
        
        Private columnsubespecie As Global.System.Data.DataColumn
        
        Private columngenetica As Global.System.Data.DataColumn
        
        Private columnporte As Global.System.Data.DataColumn
        
        Private columnpai_anilha As Global.System.Data.DataColumn
        
        Private columnpai_nome As Global.System.Data.DataColumn
        
        Private columnmae_anilha As Global.System.Data.DataColumn
        
        Private columnmae_nome As Global.System.Data.DataColumn
        
        Private columnadquirido_data As Global.System.Data.DataColumn
        
        Private columnadquirido_nome As Global.System.Data.DataColumn
        
        Private columnadquirido_valor As Global.System.Data.DataColumn
        
        Private columncedido_data As Global.System.Data.DataColumn
        
        Private columncedido_nome As Global.System.Data.DataColumn
        
        Private columncedido_valor As Global.System.Data.DataColumn
        
        Private columnf_temperamento As Global.System.Data.DataColumn
        
        Private columnf_aptidao_materna As Global.System.Data.DataColumn
        
        Private columnf_facilidade_copula As Global.System.Data.DataColumn
        
        Private columnm_canto As Global.System.Data.DataColumn
        
        Private columnm_voz As Global.System.Data.DataColumn
        
        Private columnm_andamento As Global.System.Data.DataColumn
        
        Private columnm_melodia As Global.System.Data.DataColumn
        
        Private columnrepeticao As Global.System.Data.DataColumn
        
        Private columnfibra As Global.System.Data.DataColumn
        
        Private columnobs As Global.System.Data.DataColumn
        
        Private columnsaida_data As Global.System.Data.DataColumn
        
        Private columnsaida_motivo As Global.System.Data.DataColumn
        
        Private columnfoto As Global.System.Data.DataColumn
        
        Private columnseg As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "plantel"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
            If (table.CaseSensitive <> table.DataSet.CaseSensitive) Then
                Me.CaseSensitive = table.CaseSensitive
            End If
            If (table.Locale.ToString <> table.DataSet.Locale.ToString) Then
                Me.Locale = table.Locale
            End If
            If (table.Namespace <> table.DataSet.Namespace) Then
                Me.Namespace = table.Namespace
            End If
            Me.Prefix = table.Prefix
            Me.MinimumCapacity = table.MinimumCapacity
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property anilhaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnanilha
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property nomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property sexoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsexo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property dt_nascimentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndt_nascimento
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property subespecieColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsubespecie
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property geneticaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columngenetica
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property porteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnporte
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pai_anilhaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpai_anilha
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property pai_nomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnpai_nome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property mae_anilhaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmae_anilha
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property mae_nomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnmae_nome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property adquirido_dataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnadquirido_data
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property adquirido_nomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnadquirido_nome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property adquirido_valorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnadquirido_valor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property cedido_dataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncedido_data
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property cedido_nomeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncedido_nome
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property cedido_valorColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columncedido_valor
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property f_temperamentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnf_temperamento
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property f_aptidao_maternaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnf_aptidao_materna
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property f_facilidade_copulaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnf_facilidade_copula
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property m_cantoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm_canto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property m_vozColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm_voz
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property m_andamentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm_andamento
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property m_melodiaColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnm_melodia
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property repeticaoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrepeticao
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property fibraColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfibra
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property obsColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnobs
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property saida_dataColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaida_data
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property saida_motivoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnsaida_motivo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property fotoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnfoto
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property segColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnseg
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0"),  _
         Global.System.ComponentModel.Browsable(false)>  _
        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Default ReadOnly Property Item(ByVal index As Integer) As plantelRow
            Get
                Return CType(Me.Rows(index),plantelRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event plantelRowChanging As plantelRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event plantelRowChanged As plantelRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event plantelRowDeleting As plantelRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event plantelRowDeleted As plantelRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddplantelRow(ByVal row As plantelRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddplantelRow(ByVal anilha As String, ByVal nome As String, ByVal sexo As String, ByVal dt_nascimento As Date, ByVal subespecie As String, ByVal genetica As String, ByVal porte As String, ByVal pai_anilha As String, ByVal pai_nome As String, ByVal mae_anilha As String, ByVal mae_nome As String, ByVal adquirido_data As Date, ByVal adquirido_nome As String, ByVal adquirido_valor As Decimal, ByVal cedido_data As Date, ByVal cedido_nome As String, ByVal cedido_valor As Decimal, ByVal f_temperamento As String, ByVal f_aptidao_materna As String, ByVal f_facilidade_copula As String, ByVal m_canto As String, ByVal m_voz As String, ByVal m_andamento As String, ByVal m_melodia As String, ByVal repeticao As String, ByVal fibra As String, ByVal obs As String, ByVal saida_data As Date, ByVal saida_motivo As String, ByVal foto() As Byte, ByVal seg As String) As plantelRow
            Dim rowplantelRow As plantelRow = CType(Me.NewRow,plantelRow)
            Dim columnValuesArray() As Object = New Object() {anilha, nome, sexo, dt_nascimento, subespecie, genetica, porte, pai_anilha, pai_nome, mae_anilha, mae_nome, adquirido_data, adquirido_nome, adquirido_valor, cedido_data, cedido_nome, cedido_valor, f_temperamento, f_aptidao_materna, f_facilidade_copula, m_canto, m_voz, m_andamento, m_melodia, repeticao, fibra, obs, saida_data, saida_motivo, foto, seg}
            rowplantelRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowplantelRow)
            Return rowplantelRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByanilha(ByVal anilha As String) As plantelRow
            Return CType(Me.Rows.Find(New Object() {anilha}),plantelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As plantelDataTable = CType(MyBase.Clone,plantelDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New plantelDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnanilha = MyBase.Columns("anilha")
            Me.columnnome = MyBase.Columns("nome")
            Me.columnsexo = MyBase.Columns("sexo")
            Me.columndt_nascimento = MyBase.Columns("dt_nascimento")
            Me.columnsubespecie = MyBase.Columns("subespecie")
            Me.columngenetica = MyBase.Columns("genetica")
            Me.columnporte = MyBase.Columns("porte")
            Me.columnpai_anilha = MyBase.Columns("pai_anilha")
            Me.columnpai_nome = MyBase.Columns("pai_nome")
            Me.columnmae_anilha = MyBase.Columns("mae_anilha")
            Me.columnmae_nome = MyBase.Columns("mae_nome")
            Me.columnadquirido_data = MyBase.Columns("adquirido_data")
            Me.columnadquirido_nome = MyBase.Columns("adquirido_nome")
            Me.columnadquirido_valor = MyBase.Columns("adquirido_valor")
            Me.columncedido_data = MyBase.Columns("cedido_data")
            Me.columncedido_nome = MyBase.Columns("cedido_nome")
            Me.columncedido_valor = MyBase.Columns("cedido_valor")
            Me.columnf_temperamento = MyBase.Columns("f_temperamento")
            Me.columnf_aptidao_materna = MyBase.Columns("f_aptidao_materna")
            Me.columnf_facilidade_copula = MyBase.Columns("f_facilidade_copula")
            Me.columnm_canto = MyBase.Columns("m_canto")
            Me.columnm_voz = MyBase.Columns("m_voz")
            Me.columnm_andamento = MyBase.Columns("m_andamento")
            Me.columnm_melodia = MyBase.Columns("m_melodia")
            Me.columnrepeticao = MyBase.Columns("repeticao")
            Me.columnfibra = MyBase.Columns("fibra")
            Me.columnobs = MyBase.Columns("obs")
            Me.columnsaida_data = MyBase.Columns("saida_data")
            Me.columnsaida_motivo = MyBase.Columns("saida_motivo")
            Me.columnfoto = MyBase.Columns("foto")
            Me.columnseg = MyBase.Columns("seg")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnanilha = New Global.System.Data.DataColumn("anilha", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnanilha)
            Me.columnnome = New Global.System.Data.DataColumn("nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnome)
            Me.columnsexo = New Global.System.Data.DataColumn("sexo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsexo)
            Me.columndt_nascimento = New Global.System.Data.DataColumn("dt_nascimento", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndt_nascimento)
            Me.columnsubespecie = New Global.System.Data.DataColumn("subespecie", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsubespecie)
            Me.columngenetica = New Global.System.Data.DataColumn("genetica", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngenetica)
            Me.columnporte = New Global.System.Data.DataColumn("porte", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnporte)
            Me.columnpai_anilha = New Global.System.Data.DataColumn("pai_anilha", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpai_anilha)
            Me.columnpai_nome = New Global.System.Data.DataColumn("pai_nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnpai_nome)
            Me.columnmae_anilha = New Global.System.Data.DataColumn("mae_anilha", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmae_anilha)
            Me.columnmae_nome = New Global.System.Data.DataColumn("mae_nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnmae_nome)
            Me.columnadquirido_data = New Global.System.Data.DataColumn("adquirido_data", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnadquirido_data)
            Me.columnadquirido_nome = New Global.System.Data.DataColumn("adquirido_nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnadquirido_nome)
            Me.columnadquirido_valor = New Global.System.Data.DataColumn("adquirido_valor", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnadquirido_valor)
            Me.columncedido_data = New Global.System.Data.DataColumn("cedido_data", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncedido_data)
            Me.columncedido_nome = New Global.System.Data.DataColumn("cedido_nome", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncedido_nome)
            Me.columncedido_valor = New Global.System.Data.DataColumn("cedido_valor", GetType(Decimal), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columncedido_valor)
            Me.columnf_temperamento = New Global.System.Data.DataColumn("f_temperamento", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf_temperamento)
            Me.columnf_aptidao_materna = New Global.System.Data.DataColumn("f_aptidao_materna", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf_aptidao_materna)
            Me.columnf_facilidade_copula = New Global.System.Data.DataColumn("f_facilidade_copula", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnf_facilidade_copula)
            Me.columnm_canto = New Global.System.Data.DataColumn("m_canto", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm_canto)
            Me.columnm_voz = New Global.System.Data.DataColumn("m_voz", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm_voz)
            Me.columnm_andamento = New Global.System.Data.DataColumn("m_andamento", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm_andamento)
            Me.columnm_melodia = New Global.System.Data.DataColumn("m_melodia", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnm_melodia)
            Me.columnrepeticao = New Global.System.Data.DataColumn("repeticao", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrepeticao)
            Me.columnfibra = New Global.System.Data.DataColumn("fibra", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfibra)
            Me.columnobs = New Global.System.Data.DataColumn("obs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnobs)
            Me.columnsaida_data = New Global.System.Data.DataColumn("saida_data", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaida_data)
            Me.columnsaida_motivo = New Global.System.Data.DataColumn("saida_motivo", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnsaida_motivo)
            Me.columnfoto = New Global.System.Data.DataColumn("foto", GetType(Byte()), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfoto)
            Me.columnseg = New Global.System.Data.DataColumn("seg", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnseg)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnanilha}, true))
            Me.columnanilha.AllowDBNull = false
            Me.columnanilha.Unique = true
            Me.columnanilha.MaxLength = 11
            Me.columnnome.MaxLength = 50
            Me.columnsexo.MaxLength = 1
            Me.columnsubespecie.MaxLength = 50
            Me.columngenetica.MaxLength = 2
            Me.columnporte.MaxLength = 3
            Me.columnpai_anilha.MaxLength = 11
            Me.columnpai_nome.MaxLength = 50
            Me.columnmae_anilha.MaxLength = 11
            Me.columnmae_nome.MaxLength = 50
            Me.columnadquirido_nome.MaxLength = 50
            Me.columncedido_nome.DefaultValue = CType(" ",String)
            Me.columncedido_nome.MaxLength = 50
            Me.columnf_temperamento.MaxLength = 2
            Me.columnf_aptidao_materna.MaxLength = 2
            Me.columnf_facilidade_copula.MaxLength = 2
            Me.columnm_canto.MaxLength = 50
            Me.columnm_voz.MaxLength = 2
            Me.columnm_andamento.MaxLength = 2
            Me.columnm_melodia.MaxLength = 2
            Me.columnrepeticao.MaxLength = 3
            Me.columnfibra.MaxLength = 3
            Me.columnobs.MaxLength = 536870910
            Me.columnsaida_motivo.DefaultValue = CType(" ",String)
            Me.columnsaida_motivo.MaxLength = 50
            Me.columnseg.MaxLength = 2
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewplantelRow() As plantelRow
            Return CType(Me.NewRow,plantelRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New plantelRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(plantelRow)
        End Function
        
    End Class
    
End Class
End Namespace
