' Stand-in for the Jet 4.0 engine behind System.Data.OleDb: the SQL the program writes for Jet (format(), CDATE(), delete * from, saved queries, positional ?) made to run on SQLite, and the .mdb made from its schema when absent.
Imports System.Globalization
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace System.Data.OleDb

    Friend Module JetSql

        ''' <summary>How dates are stored: text that sorts and compares in date order.</summary>
        Friend Const StoredDateFormat As String = "yyyy-MM-dd HH:mm:ss"

        ''' <summary>Jet reads date text with the regional settings of a Brazilian machine: day first.</summary>
        Friend ReadOnly DayFirst As CultureInfo = CultureInfo.GetCultureInfo("pt-BR")

        Private ReadOnly CreateLock As New Object()

        Friend Sub RegisterFunctions()
            SqliteFunction.RegisterFunction(GetType(JetFormatFunction))
            SqliteFunction.RegisterFunction(GetType(JetCDateFunction))
            SqliteFunction.RegisterFunction(GetType(JetTextCollation))
        End Sub

        Friend Function DataSourcePath(ByVal connectionString As String) As String
            Dim m As Match = Regex.Match(If(connectionString, ""), "Data Source\s*=\s*([^;]*)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return ""
            Dim file As String = m.Groups(1).Value.Trim().Trim(""""c)
            If Path.DirectorySeparatorChar <> "\"c Then file = file.Replace("\"c, Path.DirectorySeparatorChar)
            Return file
        End Function

        ''' <summary>A missing database is made from the schema SQL shipped beside it or beside the program (bdccp.mdb from bdccp.sql).</summary>
        Friend Sub CreateIfAbsent(ByVal file As String)
            SyncLock CreateLock
                If IO.File.Exists(file) Then Return
                Dim schemaName As String = Path.GetFileNameWithoutExtension(file) & ".sql"
                Dim schema As String = Path.Combine(Path.GetDirectoryName(Path.GetFullPath(file)), schemaName)
                If Not IO.File.Exists(schema) Then schema = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, schemaName)
                If Not IO.File.Exists(schema) Then Throw New FileNotFoundException("Could not find file '" & file & "'.", file)
                Dim temp As String = file & ".new"
                If IO.File.Exists(temp) Then IO.File.Delete(temp)
                Using connection As New SqliteConnection("Data Source=" & temp)
                    connection.Open()
                    Using command As SqliteCommand = connection.CreateCommand()
                        command.CommandText = IO.File.ReadAllText(schema, Encoding.UTF8)
                        command.ExecuteNonQuery()
                    End Using
                End Using
                IO.File.Move(temp, file)
            End SyncLock
        End Sub

        ''' <summary>Jet SQL to SQLite: EXECUTE runs the saved query, delete * from, @@IDENTITY, and each ? numbered @p1, @p2... by position.</summary>
        Friend Function Translate(ByVal commandText As String, ByVal connection As SqliteConnection) As String
            Dim sql As String = commandText.Trim()
            Dim saved As Match = Regex.Match(sql, "^EXEC(UTE)?\s+\[?(\w+)\]?\s*;?$", RegexOptions.IgnoreCase)
            If saved.Success Then sql = SavedQuery(saved.Groups(2).Value, connection)
            sql = Regex.Replace(sql, "\bDELETE\s+\*\s+FROM\b", "DELETE FROM", RegexOptions.IgnoreCase)
            sql = Regex.Replace(sql, "@@IDENTITY", "last_insert_rowid()", RegexOptions.IgnoreCase)
            Return NumberPlaceholders(sql)
        End Function

        Private Function SavedQuery(ByVal name As String, ByVal connection As SqliteConnection) As String
            Using command As SqliteCommand = connection.CreateCommand()
                command.CommandText = "SELECT sql FROM saved_queries WHERE name = @name"
                command.Parameters.Add(New SqliteParameter("@name", name))
                Dim sql As Object = command.ExecuteScalar()
                If sql Is Nothing OrElse TypeOf sql Is DBNull Then
                    Throw New InvalidOperationException("The Microsoft Jet database engine cannot find the input table or query '" & name & "'.")
                End If
                Return CStr(sql)
            End Using
        End Function

        Private Function NumberPlaceholders(ByVal sql As String) As String
            Dim result As New StringBuilder(sql.Length + 16)
            Dim quote As Char = Nothing
            Dim n As Integer = 0
            For Each c As Char In sql
                If quote <> Nothing Then
                    If c = quote Then quote = Nothing
                    result.Append(c)
                ElseIf c = "'"c OrElse c = """"c Then
                    quote = c
                    result.Append(c)
                ElseIf c = "["c Then
                    quote = "]"c
                    result.Append(c)
                ElseIf c = "?"c Then
                    n += 1
                    result.Append("@p").Append(n)
                Else
                    result.Append(c)
                End If
            Next
            Return result.ToString()
        End Function

        ''' <summary>The values for @p1..@pN: dates as stored text, and date text going into a date column of an INSERT read as Jet reads it.</summary>
        Friend Function ParameterValues(ByVal sql As String, ByVal parameters As OleDbParameterCollection, ByVal connection As SqliteConnection) As Object()
            Dim count As Integer = Regex.Matches(sql, "@p\d+\b").Count
            If parameters.Count < count Then Throw New InvalidOperationException("No value given for one or more required parameters.")
            Dim dateParams As HashSet(Of Integer) = InsertedDateParameters(sql, connection)
            Dim values(count - 1) As Object
            For i As Integer = 0 To count - 1
                Dim value As Object = parameters(i).Value
                If value Is Nothing Then value = DBNull.Value
                If TypeOf value Is String AndAlso dateParams.Contains(i + 1) Then
                    Dim d As Date
                    If Date.TryParse(CStr(value), CultureInfo.CurrentCulture, DateTimeStyles.None, d) OrElse Date.TryParse(CStr(value), DayFirst, DateTimeStyles.None, d) Then value = d
                End If
                If TypeOf value Is Date Then value = CDate(value).ToString(StoredDateFormat, CultureInfo.InvariantCulture)
                values(i) = value
            Next
            Return values
        End Function

        Private Function InsertedDateParameters(ByVal sql As String, ByVal connection As SqliteConnection) As HashSet(Of Integer)
            Dim result As New HashSet(Of Integer)()
            Dim m As Match = Regex.Match(sql, "^\s*INSERT\s+INTO\s+\[?(\w+)\]?\s*\(([^)]*)\)\s*VALUES\s*\(([^)]*)\)", RegexOptions.IgnoreCase)
            If Not m.Success Then Return result
            Dim dateColumns As New HashSet(Of String)(StringComparer.OrdinalIgnoreCase)
            Using command As SqliteCommand = connection.CreateCommand()
                command.CommandText = "PRAGMA table_info(" & m.Groups(1).Value & ")"
                Using reader As SqliteDataReader = command.ExecuteReader()
                    While reader.Read()
                        Dim type As String = reader("type").ToString().ToUpperInvariant()
                        If type.Contains("DATE") OrElse type.Contains("TIME") Then dateColumns.Add(reader("name").ToString())
                    End While
                End Using
            End Using
            Dim columns As String() = m.Groups(2).Value.Split(","c)
            Dim values As String() = m.Groups(3).Value.Split(","c)
            For i As Integer = 0 To Math.Min(columns.Length, values.Length) - 1
                Dim p As Match = Regex.Match(values(i).Trim(), "^@p(\d+)$")
                If p.Success AndAlso dateColumns.Contains(columns(i).Trim().Trim("["c, "]"c)) Then result.Add(CInt(p.Groups(1).Value))
            Next
            Return result
        End Function

        ''' <summary>A stored or given value as a date: stored text, a Date, or day-first text.</summary>
        Friend Function ToDate(ByVal value As Object, ByRef result As Date) As Boolean
            If TypeOf value Is Date Then
                result = CDate(value)
                Return True
            End If
            Dim text As String = TryCast(value, String)
            If text Is Nothing Then Return False
            Return Date.TryParseExact(text, New String() {StoredDateFormat, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss.FFFFFFF", "yyyy-MM-ddTHH:mm:ss.FFFFFFF"}, CultureInfo.InvariantCulture, DateTimeStyles.None, result) _
                OrElse Date.TryParse(text, DayFirst, DateTimeStyles.None, result)
        End Function

    End Module

    ''' <summary>Jet's Format(value, 'DD/MM/YYYY') for dates: d day, m month (minute after h), y year, h hour, n minute, s second.</summary>
    <SqliteFunction(Name:="FORMAT", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetFormatFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Object = args(0)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            Dim d As Date
            If Not JetSql.ToDate(value, d) Then Return Convert.ToString(value, CultureInfo.InvariantCulture)
            Dim pattern As New StringBuilder()
            Dim afterHour As Boolean = False
            For Each c As Char In Convert.ToString(args(1))
                Select Case Char.ToLowerInvariant(c)
                    Case "d"c : pattern.Append("d") : afterHour = False
                    Case "y"c : pattern.Append("y") : afterHour = False
                    Case "m"c : pattern.Append(If(afterHour, "m", "M"))
                    Case "h"c : pattern.Append("H") : afterHour = True
                    Case "n"c : pattern.Append("m")
                    Case "s"c : pattern.Append("s") : afterHour = False
                    Case Else : pattern.Append("\").Append(c)
                End Select
            Next
            Return d.ToString(pattern.ToString(), CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Jet's CDATE(text): day-first date text to a stored date.</summary>
    <SqliteFunction(Name:="CDATE", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend NotInheritable Class JetCDateFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim value As Object = args(0)
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return DBNull.Value
            Dim d As Date
            If Not JetSql.ToDate(value, d) Then Throw New InvalidCastException("Data type mismatch in criteria expression.")
            Return d.ToString(JetSql.StoredDateFormat, CultureInfo.InvariantCulture)
        End Function
    End Class

    ''' <summary>Jet's comparison of text, for the columns bdccp.sql marks COLLATE NOCASE: case is ignored for every letter
    ''' (SQLite's own NOCASE folds only A-Z), and so are trailing spaces (the chicks reproducao adds hold " " as
    ''' cedido_nome and saida_motivo, and count as still in the plantel, where those are '').</summary>
    <SqliteFunction(Name:="NOCASE", FuncType:=FunctionType.Collation)>
    Friend NotInheritable Class JetTextCollation
        Inherits SqliteFunction

        Public Overrides Function Compare(ByVal param1 As String, ByVal param2 As String) As Integer
            Return String.Compare(param1.TrimEnd(" "c), param2.TrimEnd(" "c), JetSql.DayFirst, CompareOptions.IgnoreCase)
        End Function
    End Class

End Namespace
