' Stand-in for System.Data.SqlClient (SQL Server can't be had here): the members that the
' Reformes service's DAOFactory calls, running on MySql.Data against MariaDB. Compiled into the
' project, it wins over the framework's classes of the same name. The SQL runs as written,
' rewriting only what MariaDB can't run: DATEDIFF(day,a,b) -> DATEDIFF(b,a), x + @p -> CONCAT(x,@p).
Imports System.Text.RegularExpressions
Imports MySql.Data.MySqlClient

Namespace Global.System.Data.SqlClient

    Public NotInheritable Class SqlConnection
        Friend ReadOnly Inner As MySqlConnection

        Public Sub New(ByVal connectionString As String)
            Inner = New MySqlConnection(connectionString)
        End Sub

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub
    End Class

    Public NotInheritable Class SqlCommand
        Friend ReadOnly Inner As New MySqlCommand()

        Public Sub New(ByVal cmdText As String, ByVal connection As SqlConnection)
            CommandText = cmdText
            Inner.Connection = connection.Inner
        End Sub

        Public Property CommandText As String

        Public ReadOnly Property Parameters As New SqlParameterCollection(Inner.Parameters)

        Public Function ExecuteNonQuery() As Integer
            Inner.CommandText = ToMariaDB(CommandText)
            Return Inner.ExecuteNonQuery()
        End Function

        Public Function ExecuteScalar() As Object
            Inner.CommandText = ToMariaDB(CommandText)
            Return Inner.ExecuteScalar()
        End Function

        Friend Shared Function ToMariaDB(ByVal sql As String) As String
            sql = Regex.Replace(sql, "DATEDIFF\(\s*day\s*,\s*([^,()]+?)\s*,\s*([^,()]+(\(\))?)\s*\)", "DATEDIFF($2, $1)", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "([\w.]+)\s*\+\s*(@\w+)", "CONCAT($1, $2)")
        End Function
    End Class

    Public NotInheritable Class SqlParameterCollection
        Private ReadOnly Inner As MySqlParameterCollection

        Friend Sub New(ByVal parameters As MySqlParameterCollection)
            Inner = parameters
        End Sub

        Default Public ReadOnly Property Item(ByVal parameterName As String) As MySqlParameter
            Get
                Return Inner(parameterName)
            End Get
        End Property

        Public Function Add(ByVal parameterName As String, ByVal sqlDbType As SqlDbType) As MySqlParameter
            Return Inner.Add(parameterName, ToMySqlDbType(sqlDbType))
        End Function

        Public Function AddWithValue(ByVal parameterName As String, ByVal value As Object) As MySqlParameter
            Return Inner.AddWithValue(parameterName, value)
        End Function

        Public Sub Clear()
            Inner.Clear()
        End Sub

        ''' <summary>
        ''' Types other than BigInt, Int, Float and DateTime all become VarChar here, whereas the
        ''' real collection keeps the given SqlDbType.
        ''' </summary>
        Private Shared Function ToMySqlDbType(ByVal sqlDbType As SqlDbType) As MySqlDbType
            Select Case sqlDbType
                Case SqlDbType.BigInt : Return MySqlDbType.Int64
                Case SqlDbType.Int : Return MySqlDbType.Int32
                Case SqlDbType.Float : Return MySqlDbType.Double
                Case SqlDbType.DateTime : Return MySqlDbType.DateTime
                Case Else : Return MySqlDbType.VarChar
            End Select
        End Function
    End Class

    Public NotInheritable Class SqlDataAdapter
        Private ReadOnly Inner As MySqlDataAdapter

        ''' <summary>
        ''' The text is rewritten once, here, so a CommandText set on the command later is not seen
        ''' by Fill, unlike the real adapter, which runs the command as it stands at Fill.
        ''' </summary>
        Public Sub New(ByVal selectCommand As SqlCommand)
            selectCommand.Inner.CommandText = SqlCommand.ToMariaDB(selectCommand.CommandText)
            Inner = New MySqlDataAdapter(selectCommand.Inner)
        End Sub

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As SqlConnection)
            Me.New(New SqlCommand(selectCommandText, selectConnection))
        End Sub

        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Return Inner.Fill(dataTable)
        End Function
    End Class

End Namespace
