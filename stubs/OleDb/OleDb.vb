' Stand-in for the Jet OLE DB provider (Microsoft.Jet.OLEDB.4.0), which Mono does not have. It declares
' only what frmCatalogo calls and hands the work on to SQLite through Mono.Data.Sqlite: the file named by
' "Data source" is opened as an SQLite database and, where it does not exist yet, created from the schema
' beside it (catalogo.mdb from catalogo.sql). Jet's "Delete * From" becomes "Delete From".
Namespace System.Data.OleDb

    Friend Class OleDbConnection

        Public Property ConnectionString As String
        Friend Sqlite As Mono.Data.Sqlite.SqliteConnection

        Public Sub Open()
            Dim Arquivo As String = Text.RegularExpressions.Regex.Match(ConnectionString, "Data source=([^;]*)", Text.RegularExpressions.RegexOptions.IgnoreCase).Groups(1).Value
            Arquivo = Arquivo.Replace("\", IO.Path.DirectorySeparatorChar)
            Dim Novo As Boolean = Not IO.File.Exists(Arquivo)
            Sqlite = New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Arquivo)
            Sqlite.Open()
            If Novo Then
                Dim Cmd As Mono.Data.Sqlite.SqliteCommand = Sqlite.CreateCommand()
                Cmd.CommandText = IO.File.ReadAllText(IO.Path.ChangeExtension(Arquivo, ".sql"))
                Cmd.ExecuteNonQuery()
            End If
        End Sub

        Public Sub Close()
            If Sqlite IsNot Nothing Then Sqlite.Close()
            Sqlite = Nothing
        End Sub

    End Class

    Friend Class OleDbParameter
        Public ParameterName As String
        Public Value As Object
    End Class

    Friend Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of OleDbParameter)

        Public Overloads Function Add(ByVal Nome As String, ByVal Valor As Object) As OleDbParameter
            Dim P As New OleDbParameter With {.ParameterName = Nome, .Value = Valor}
            Add(P)
            Return P
        End Function

    End Class

    Friend Class OleDbCommand

        Public Property CommandText As String
        ''' <summary>
        ''' CommandType is stored but never read here, whereas the real OleDbCommand uses it to
        ''' treat CommandText as a table name or stored procedure.
        ''' </summary>
        Public Property CommandType As CommandType
        Public ReadOnly Property Parameters As New OleDbParameterCollection
        Private ReadOnly Conexao As OleDbConnection

        Public Sub New(ByVal Sql As String, ByVal Conexao As OleDbConnection)
            CommandText = Sql
            Me.Conexao = Conexao
        End Sub

        Private Function Preparar() As Mono.Data.Sqlite.SqliteCommand
            Dim Cmd As Mono.Data.Sqlite.SqliteCommand = Conexao.Sqlite.CreateCommand()
            Cmd.CommandText = Text.RegularExpressions.Regex.Replace(CommandText, "^\s*Delete\s+\*\s+From", "Delete From", Text.RegularExpressions.RegexOptions.IgnoreCase)
            For Each P As OleDbParameter In Parameters
                ' Parameters are bound to SQLite by their names, whereas the real OleDb provider
                ' ignores names and binds parameters in the order they were added.
                Cmd.Parameters.AddWithValue(P.ParameterName, P.Value)
            Next
            Return Cmd
        End Function

        Public Function ExecuteNonQuery() As Integer
            Return Preparar().ExecuteNonQuery()
        End Function

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Preparar().ExecuteReader())
        End Function

    End Class

    Friend Class OleDbDataReader

        Private ReadOnly Leitor As Mono.Data.Sqlite.SqliteDataReader

        Public Sub New(ByVal Leitor As Mono.Data.Sqlite.SqliteDataReader)
            Me.Leitor = Leitor
        End Sub

        Public Function Read() As Boolean
            Return Leitor.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Leitor.HasRows
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Nome As String) As Object
            Get
                Return Leitor(Nome)
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal Indice As Integer) As Object
            Get
                Return Leitor(Indice)
            End Get
        End Property

        Public Function GetValue(ByVal Indice As Integer) As Object
            Return Leitor.GetValue(Indice)
        End Function

        Public Sub Close()
            Leitor.Close()
        End Sub

    End Class

End Namespace
