Option Strict Off
Option Explicit On

Namespace CYDEVEX
Partial Public Class bdccpDataSet
    Inherits Global.System.Data.DataSet
    
    Partial Public Class plantelDataTable
        Inherits Global.System.Data.TypedTableBase(Of plantelRow)
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanged(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanged(e)
            If (Not (Me.plantelRowChangedEvent) Is Nothing) Then
                RaiseEvent plantelRowChanged(Me, New plantelRowChangeEvent(CType(e.Row,plantelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowChanging(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowChanging(e)
            If (Not (Me.plantelRowChangingEvent) Is Nothing) Then
                RaiseEvent plantelRowChanging(Me, New plantelRowChangeEvent(CType(e.Row,plantelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleted(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleted(e)
            If (Not (Me.plantelRowDeletedEvent) Is Nothing) Then
                RaiseEvent plantelRowDeleted(Me, New plantelRowChangeEvent(CType(e.Row,plantelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Sub OnRowDeleting(ByVal e As Global.System.Data.DataRowChangeEventArgs)
            MyBase.OnRowDeleting(e)
            If (Not (Me.plantelRowDeletingEvent) Is Nothing) Then
                RaiseEvent plantelRowDeleting(Me, New plantelRowChangeEvent(CType(e.Row,plantelRow), e.Action))
            End If
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub RemoveplantelRow(ByVal row As plantelRow)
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
            attribute2.FixedValue = "plantelDataTable"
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
    Partial Public Class reproducaoDataTable
        Inherits Global.System.Data.TypedTableBase(Of reproducaoRow)
        
        Private columnn_registro As Global.System.Data.DataColumn
        
        Private columnrep_anilha_pai As Global.System.Data.DataColumn
        
        Private columnrep_anilha_mae As Global.System.Data.DataColumn
        
        Private columngala_data1 As Global.System.Data.DataColumn
        
        Private columngala_hora1 As Global.System.Data.DataColumn
        
        Private columngala_data2 As Global.System.Data.DataColumn
        
        Private columngala_hora2 As Global.System.Data.DataColumn
        
        Private columngala_data3 As Global.System.Data.DataColumn
        
        Private columngala_hora3 As Global.System.Data.DataColumn
        
        Private columngala_data4 As Global.System.Data.DataColumn
        
        Private columngala_hora4 As Global.System.Data.DataColumn
        
        Private columnqtde_totovos As Global.System.Data.DataColumn
        
        Private columnqtde_cascamole As Global.System.Data.DataColumn
        
        Private columnqtde_quebrados As Global.System.Data.DataColumn
        
        Private columnqtde_inferteis As Global.System.Data.DataColumn
        
        Private columndata_pri_ovo As Global.System.Data.DataColumn
        
        Private columndata_nascimento As Global.System.Data.DataColumn
        
        Private columndata_saida_ninho As Global.System.Data.DataColumn
        
        Private columndata_sep_pais As Global.System.Data.DataColumn
        
        Private columnarrancapenas_ninho As Global.System.Data.DataColumn
        
        Private columnarrancapenas_filhotes As Global.System.Data.DataColumn
        
        Private columnbota_foraninho As Global.System.Data.DataColumn
        
        Private columnchoca_corretamente As Global.System.Data.DataColumn
        
        Private columntrata_corretamente As Global.System.Data.DataColumn
        
        Private columnagressiva_filhotes As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha1 As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha2 As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha3 As Global.System.Data.DataColumn
        
        Private columnobs As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha4 As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha5 As Global.System.Data.DataColumn
        
        Private columnfilhote_anilha6 As Global.System.Data.DataColumn
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Sub New()
            MyBase.New
            Me.TableName = "reproducao"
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
        Public ReadOnly Property n_registroColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnn_registro
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property rep_anilha_paiColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrep_anilha_pai
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property rep_anilha_maeColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnrep_anilha_mae
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_data1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_data1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_hora1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_hora1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_data2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_data2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_hora2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_hora2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_data3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_data3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_hora3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_hora3
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_data4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_data4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property gala_hora4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columngala_hora4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property qtde_totovosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnqtde_totovos
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property qtde_cascamoleColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnqtde_cascamole
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property qtde_quebradosColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnqtde_quebrados
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property qtde_inferteisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnqtde_inferteis
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property data_pri_ovoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndata_pri_ovo
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property data_nascimentoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndata_nascimento
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property data_saida_ninhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndata_saida_ninho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property data_sep_paisColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndata_sep_pais
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property arrancapenas_ninhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnarrancapenas_ninho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property arrancapenas_filhotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnarrancapenas_filhotes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property bota_foraninhoColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbota_foraninho
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property choca_corretamenteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnchoca_corretamente
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property trata_corretamenteColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columntrata_corretamente
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property agressiva_filhotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnagressiva_filhotes
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property filhote_anilha1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha1
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property filhote_anilha2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha2
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property filhote_anilha3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha3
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
        Public ReadOnly Property filhote_anilha4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha4
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property filhote_anilha5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha5
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public ReadOnly Property filhote_anilha6Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnfilhote_anilha6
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
        Public Default ReadOnly Property Item(ByVal index As Integer) As reproducaoRow
            Get
                Return CType(Me.Rows(index),reproducaoRow)
            End Get
        End Property
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event reproducaoRowChanging As reproducaoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event reproducaoRowChanged As reproducaoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event reproducaoRowDeleting As reproducaoRowChangeEventHandler
        
        <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Event reproducaoRowDeleted As reproducaoRowChangeEventHandler
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Sub AddreproducaoRow(ByVal row As reproducaoRow)
            Me.Rows.Add(row)
        End Sub
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overloads Function AddreproducaoRow( _
                    ByVal n_registro As Integer,  _
                    ByVal rep_anilha_pai As String,  _
                    ByVal rep_anilha_mae As String,  _
                    ByVal gala_data1 As Date,  _
                    ByVal gala_hora1 As Date,  _
                    ByVal gala_data2 As Date,  _
                    ByVal gala_hora2 As Date,  _
                    ByVal gala_data3 As Date,  _
                    ByVal gala_hora3 As Date,  _
                    ByVal gala_data4 As Date,  _
                    ByVal gala_hora4 As Date,  _
                    ByVal qtde_totovos As Integer,  _
                    ByVal qtde_cascamole As Integer,  _
                    ByVal qtde_quebrados As Integer,  _
                    ByVal qtde_inferteis As Integer,  _
                    ByVal data_pri_ovo As Date,  _
                    ByVal data_nascimento As Date,  _
                    ByVal data_saida_ninho As Date,  _
                    ByVal data_sep_pais As Date,  _
                    ByVal arrancapenas_ninho As String,  _
                    ByVal arrancapenas_filhotes As String,  _
                    ByVal bota_foraninho As String,  _
                    ByVal choca_corretamente As String,  _
                    ByVal trata_corretamente As String,  _
                    ByVal agressiva_filhotes As String,  _
                    ByVal filhote_anilha1 As String,  _
                    ByVal filhote_anilha2 As String,  _
                    ByVal filhote_anilha3 As String,  _
                    ByVal obs As String,  _
                    ByVal filhote_anilha4 As String,  _
                    ByVal filhote_anilha5 As String,  _
                    ByVal filhote_anilha6 As String) As reproducaoRow
            Dim rowreproducaoRow As reproducaoRow = CType(Me.NewRow,reproducaoRow)
            Dim columnValuesArray() As Object = New Object() {n_registro, rep_anilha_pai, rep_anilha_mae, gala_data1, gala_hora1, gala_data2, gala_hora2, gala_data3, gala_hora3, gala_data4, gala_hora4, qtde_totovos, qtde_cascamole, qtde_quebrados, qtde_inferteis, data_pri_ovo, data_nascimento, data_saida_ninho, data_sep_pais, arrancapenas_ninho, arrancapenas_filhotes, bota_foraninho, choca_corretamente, trata_corretamente, agressiva_filhotes, filhote_anilha1, filhote_anilha2, filhote_anilha3, obs, filhote_anilha4, filhote_anilha5, filhote_anilha6}
            rowreproducaoRow.ItemArray = columnValuesArray
            Me.Rows.Add(rowreproducaoRow)
            Return rowreproducaoRow
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Function FindByn_registro(ByVal n_registro As Integer) As reproducaoRow
            Return CType(Me.Rows.Find(New Object() {n_registro}),reproducaoRow)
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As reproducaoDataTable = CType(MyBase.Clone,reproducaoDataTable)
            cln.InitVars
            Return cln
        End Function
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "4.0.0.0")>  _
        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New reproducaoDataTable()
        End Function
        
    End Class
    
End Class
End Namespace
