Option Strict Off
Option Explicit On

Namespace CYDEVEX
Partial Public Class bdccpDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class reproducaoDataTable
        Inherits Global.System.Data.TypedTableBase(Of reproducaoRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Overloads Sub InitVars()
            Me.columnn_registro = MyBase.Columns("n_registro")
            Me.columnrep_anilha_pai = MyBase.Columns("rep_anilha_pai")
            Me.columnrep_anilha_mae = MyBase.Columns("rep_anilha_mae")
            Me.columngala_data1 = MyBase.Columns("gala_data1")
            Me.columngala_hora1 = MyBase.Columns("gala_hora1")
            Me.columngala_data2 = MyBase.Columns("gala_data2")
            Me.columngala_hora2 = MyBase.Columns("gala_hora2")
            Me.columngala_data3 = MyBase.Columns("gala_data3")
            Me.columngala_hora3 = MyBase.Columns("gala_hora3")
            Me.columngala_data4 = MyBase.Columns("gala_data4")
            Me.columngala_hora4 = MyBase.Columns("gala_hora4")
            Me.columnqtde_totovos = MyBase.Columns("qtde_totovos")
            Me.columnqtde_cascamole = MyBase.Columns("qtde_cascamole")
            Me.columnqtde_quebrados = MyBase.Columns("qtde_quebrados")
            Me.columnqtde_inferteis = MyBase.Columns("qtde_inferteis")
            Me.columndata_pri_ovo = MyBase.Columns("data_pri_ovo")
            Me.columndata_nascimento = MyBase.Columns("data_nascimento")
            Me.columndata_saida_ninho = MyBase.Columns("data_saida_ninho")
            Me.columndata_sep_pais = MyBase.Columns("data_sep_pais")
            Me.columnarrancapenas_ninho = MyBase.Columns("arrancapenas_ninho")
            Me.columnarrancapenas_filhotes = MyBase.Columns("arrancapenas_filhotes")
            Me.columnbota_foraninho = MyBase.Columns("bota_foraninho")
            Me.columnchoca_corretamente = MyBase.Columns("choca_corretamente")
            Me.columntrata_corretamente = MyBase.Columns("trata_corretamente")
            Me.columnagressiva_filhotes = MyBase.Columns("agressiva_filhotes")
            Me.columnfilhote_anilha1 = MyBase.Columns("filhote_anilha1")
            Me.columnfilhote_anilha2 = MyBase.Columns("filhote_anilha2")
            Me.columnfilhote_anilha3 = MyBase.Columns("filhote_anilha3")
            Me.columnobs = MyBase.Columns("obs")
            Me.columnfilhote_anilha4 = MyBase.Columns("filhote_anilha4")
            Me.columnfilhote_anilha5 = MyBase.Columns("filhote_anilha5")
            Me.columnfilhote_anilha6 = MyBase.Columns("filhote_anilha6")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnn_registro = New Global.System.Data.DataColumn("n_registro", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnn_registro)
            Me.columnrep_anilha_pai = New Global.System.Data.DataColumn("rep_anilha_pai", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrep_anilha_pai)
            Me.columnrep_anilha_mae = New Global.System.Data.DataColumn("rep_anilha_mae", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnrep_anilha_mae)
            Me.columngala_data1 = New Global.System.Data.DataColumn("gala_data1", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_data1)
            Me.columngala_hora1 = New Global.System.Data.DataColumn("gala_hora1", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_hora1)
            Me.columngala_data2 = New Global.System.Data.DataColumn("gala_data2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_data2)
            Me.columngala_hora2 = New Global.System.Data.DataColumn("gala_hora2", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_hora2)
            Me.columngala_data3 = New Global.System.Data.DataColumn("gala_data3", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_data3)
            Me.columngala_hora3 = New Global.System.Data.DataColumn("gala_hora3", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_hora3)
            Me.columngala_data4 = New Global.System.Data.DataColumn("gala_data4", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_data4)
            Me.columngala_hora4 = New Global.System.Data.DataColumn("gala_hora4", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columngala_hora4)
            Me.columnqtde_totovos = New Global.System.Data.DataColumn("qtde_totovos", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqtde_totovos)
            Me.columnqtde_cascamole = New Global.System.Data.DataColumn("qtde_cascamole", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqtde_cascamole)
            Me.columnqtde_quebrados = New Global.System.Data.DataColumn("qtde_quebrados", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqtde_quebrados)
            Me.columnqtde_inferteis = New Global.System.Data.DataColumn("qtde_inferteis", GetType(Integer), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnqtde_inferteis)
            Me.columndata_pri_ovo = New Global.System.Data.DataColumn("data_pri_ovo", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_pri_ovo)
            Me.columndata_nascimento = New Global.System.Data.DataColumn("data_nascimento", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_nascimento)
            Me.columndata_saida_ninho = New Global.System.Data.DataColumn("data_saida_ninho", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_saida_ninho)
            Me.columndata_sep_pais = New Global.System.Data.DataColumn("data_sep_pais", GetType(Date), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columndata_sep_pais)
            Me.columnarrancapenas_ninho = New Global.System.Data.DataColumn("arrancapenas_ninho", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnarrancapenas_ninho)
            Me.columnarrancapenas_filhotes = New Global.System.Data.DataColumn("arrancapenas_filhotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnarrancapenas_filhotes)
            Me.columnbota_foraninho = New Global.System.Data.DataColumn("bota_foraninho", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnbota_foraninho)
            Me.columnchoca_corretamente = New Global.System.Data.DataColumn("choca_corretamente", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnchoca_corretamente)
            Me.columntrata_corretamente = New Global.System.Data.DataColumn("trata_corretamente", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columntrata_corretamente)
            Me.columnagressiva_filhotes = New Global.System.Data.DataColumn("agressiva_filhotes", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnagressiva_filhotes)
            Me.columnfilhote_anilha1 = New Global.System.Data.DataColumn("filhote_anilha1", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha1)
            Me.columnfilhote_anilha2 = New Global.System.Data.DataColumn("filhote_anilha2", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha2)
            Me.columnfilhote_anilha3 = New Global.System.Data.DataColumn("filhote_anilha3", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha3)
            Me.columnobs = New Global.System.Data.DataColumn("obs", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnobs)
            Me.columnfilhote_anilha4 = New Global.System.Data.DataColumn("filhote_anilha4", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha4)
            Me.columnfilhote_anilha5 = New Global.System.Data.DataColumn("filhote_anilha5", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha5)
            Me.columnfilhote_anilha6 = New Global.System.Data.DataColumn("filhote_anilha6", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnfilhote_anilha6)
            Me.Constraints.Add(New Global.System.Data.UniqueConstraint("Constraint1", New Global.System.Data.DataColumn() {Me.columnn_registro}, true))
            Me.columnn_registro.AllowDBNull = false
            Me.columnn_registro.Unique = true
            Me.columnrep_anilha_pai.MaxLength = 11
            Me.columnrep_anilha_mae.MaxLength = 11
            Me.columnarrancapenas_ninho.MaxLength = 3
            Me.columnarrancapenas_filhotes.MaxLength = 3
            Me.columnbota_foraninho.MaxLength = 3
            Me.columnchoca_corretamente.MaxLength = 3
            Me.columntrata_corretamente.MaxLength = 3
            Me.columnagressiva_filhotes.MaxLength = 3
            Me.columnfilhote_anilha1.MaxLength = 11
            Me.columnfilhote_anilha2.MaxLength = 11
            Me.columnfilhote_anilha3.MaxLength = 11
            Me.columnobs.MaxLength = 536870910
            Me.columnfilhote_anilha4.MaxLength = 11
            Me.columnfilhote_anilha5.MaxLength = 11
            Me.columnfilhote_anilha6.MaxLength = 11
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewreproducaoRow() As reproducaoRow
            Return CType(Me.NewRow,reproducaoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New reproducaoRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(reproducaoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent reproducaoRowChanged(Me, New reproducaoRowChangeEvent(CType(e.Row,reproducaoRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent reproducaoRowChanging(Me, New reproducaoRowChangeEvent(CType(e.Row,reproducaoRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            RaiseEvent reproducaoRowDeleted(Me, New reproducaoRowChangeEvent(CType(e.Row,reproducaoRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            RaiseEvent reproducaoRowDeleting(Me, New reproducaoRowChangeEvent(CType(e.Row,reproducaoRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemovereproducaoRow(ByVal row As reproducaoRow)
            Me.Rows.Remove(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Shared Function GetTypedTableSchema(ByVal xs As Global.System.Xml.Schema.XmlSchemaSet) As Global.System.Xml.Schema.XmlSchemaComplexType
            Dim type As Global.System.Xml.Schema.XmlSchemaComplexType = New Global.System.Xml.Schema.XmlSchemaComplexType()
            Dim sequence As Global.System.Xml.Schema.XmlSchemaSequence = New Global.System.Xml.Schema.XmlSchemaSequence()
            Dim ds As bdccpDataSet = New bdccpDataSet()
            Dim any1 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any1.Namespace = "http://www.w3.org/2001/XMLSchema"
            any1.MinOccurs = New Decimal(0)
            any1.MaxOccurs = Decimal.MaxValue
            any1.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any1)
            Dim any2 As Global.System.Xml.Schema.XmlSchemaAny = New Global.System.Xml.Schema.XmlSchemaAny()
            any2.Namespace = "urn:schemas-microsoft-com:xml-diffgram-v1"
            any2.MinOccurs = New Decimal(1)
            any2.ProcessContents = Global.System.Xml.Schema.XmlSchemaContentProcessing.Lax
            sequence.Items.Add(any2)
            Dim attribute1 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute1.Name = "namespace"
            attribute1.FixedValue = ds.Namespace
            type.Attributes.Add(attribute1)
            Dim attribute2 As Global.System.Xml.Schema.XmlSchemaAttribute = New Global.System.Xml.Schema.XmlSchemaAttribute()
            attribute2.Name = "tableTypeName"
            attribute2.FixedValue = "reproducaoDataTable"
            type.Attributes.Add(attribute2)
            type.Particle = sequence
            Dim dsSchema As Global.System.Xml.Schema.XmlSchema = ds.GetSchemaSerializable
            If xs.Contains(dsSchema.TargetNamespace) Then
                Dim s1 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Dim s2 As Global.System.IO.MemoryStream = New Global.System.IO.MemoryStream()
                Try 
                    Dim schema As Global.System.Xml.Schema.XmlSchema = Nothing
                    dsSchema.Write(s1)
                    Dim schemas As Global.System.Collections.IEnumerator = xs.Schemas(dsSchema.TargetNamespace).GetEnumerator
                    Do While schemas.MoveNext
                        schema = CType(schemas.Current,Global.System.Xml.Schema.XmlSchema)
                        s2.SetLength(0)
                        schema.Write(s2)
                        If (s1.Length = s2.Length) Then
                            s1.Position = 0
                            s2.Position = 0
                            
                            Do While ((s1.Position <> s1.Length)  _
                                        AndAlso (s1.ReadByte = s2.ReadByte))
                                
                                
                            Loop
                            If (s1.Position = s1.Length) Then
                                Return type
                            End If
                        End If
                        
                    Loop
                Finally
                    If (Not (s1) Is Nothing) Then
                        s1.Close
                    End If
                    If (Not (s2) Is Nothing) Then
                        s2.Close
                    End If
                End Try
            End If
            xs.Add(dsSchema)
            Return type
        End Function
    End Class
    
    '''<summary>
    '''Represents the strongly named DataTable class.
    '''</summary>
    <Global.System.Serializable(),  _
     Global.System.Xml.Serialization.XmlSchemaProviderAttribute("GetTypedTableSchema")>  _
    Partial Public Class subespeciesDataTable
        Inherits Global.System.Data.TypedTableBase(Of subespeciesRow)
        
        Private columnnome_cientifico As Global.System.Data.DataColumn
        
        Private columnnome_comum As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "subespecies"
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
        Public ReadOnly Property nome_cientificoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnome_cientifico
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property nome_comumColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnnome_comum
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As subespeciesRow
            Get
                Return CType(Me.Rows(index),subespeciesRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event subespeciesRowChanging As subespeciesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event subespeciesRowChanged As subespeciesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event subespeciesRowDeleting As subespeciesRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event subespeciesRowDeleted As subespeciesRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddsubespeciesRow(ByVal row As subespeciesRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddsubespeciesRow(ByVal nome_cientifico As String, ByVal nome_comum As String) As subespeciesRow
            Dim rowsubespeciesRow As subespeciesRow = CType(Me.NewRow,subespeciesRow)
            Dim columnValuesArray() As Object = New Object() {nome_cientifico, nome_comum}
            rowsubespeciesRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowsubespeciesRow)
            Return rowsubespeciesRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As subespeciesDataTable = CType(MyBase.Clone,subespeciesDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New subespeciesDataTable()
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Friend Sub InitVars()
            Me.columnnome_cientifico = MyBase.Columns("nome_cientifico")
            Me.columnnome_comum = MyBase.Columns("nome_comum")
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Private Sub InitClass()
            Me.columnnome_cientifico = New Global.System.Data.DataColumn("nome_cientifico", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnome_cientifico)
            Me.columnnome_comum = New Global.System.Data.DataColumn("nome_comum", GetType(String), Nothing, Global.System.Data.MappingType.Element)
            MyBase.Columns.Add(Me.columnnome_comum)
            Me.columnnome_cientifico.MaxLength = 50
            Me.columnnome_comum.MaxLength = 50
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function NewsubespeciesRow() As subespeciesRow
            Return CType(Me.NewRow,subespeciesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New subespeciesRow(builder)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(subespeciesRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            RaiseEvent subespeciesRowChanged(Me, New subespeciesRowChangeEvent(CType(e.Row,subespeciesRow), e.Action))
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            RaiseEvent subespeciesRowChanging(Me, New subespeciesRowChangeEvent(CType(e.Row,subespeciesRow), e.Action))
        End Sub
        
    End Class
    
End Class
End Namespace
