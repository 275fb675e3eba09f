' Stand-in for DAO.DBEngine (the Jet COM library): CompactDatabase writes a compacted copy of the SQLite database file.
Imports System.IO
Imports Mono.Data.Sqlite

Namespace DAO

    Public Class DBEngine

        ''' <summary>Like DAO, the copy must not exist yet; the source must.</summary>
        Public Sub CompactDatabase(ByVal SrcName As String, ByVal DstName As String)
            Dim source As String = Global.System.Data.OleDb.JetSql.DataSourcePath("Data Source=" & SrcName)
            Dim target As String = Path.GetFullPath(Global.System.Data.OleDb.JetSql.DataSourcePath("Data Source=" & DstName))
            If Not File.Exists(source) Then Throw New FileNotFoundException("Could not find file '" & SrcName & "'.", SrcName)
            If File.Exists(target) Then Throw New IOException("Database '" & DstName & "' already exists.")
            Using connection As New SqliteConnection("Data Source=" & source)
                connection.Open()
                Using command As SqliteCommand = connection.CreateCommand()
                    command.CommandText = "VACUUM INTO @target"
                    command.Parameters.Add(New SqliteParameter("@target", target))
                    command.ExecuteNonQuery()
                End Using
            End Using
        End Sub

    End Class

End Namespace
