' Stand-in for ADODB (ActiveX Data Objects): the Connection and Recordset members that the
' project calls, handing on to SQLite through Mono.Data.Sqlite.
Imports Mono.Data.Sqlite

Namespace ADODB

    Public Class Connection
        Private mCnx As SqliteConnection

        ''' <summary>Opens the database named by a SQLite connection string ("Data Source=file.db").</summary>
        Public Sub Open(ByVal ConnectionString As String)
            mCnx = New SqliteConnection(ConnectionString)
            mCnx.Open()
        End Sub

        ''' <summary>Runs the SQL and returns what it selects, read whole (empty for a statement).</summary>
        Public Function Execute(ByVal CommandText As String, Optional ByRef RecordsAffected As Object = Nothing, Optional ByVal Options As Integer = -1) As Recordset
            Dim lRs As New Recordset
            Using lCmd As New SqliteCommand(CommandText, mCnx), lLeitor As SqliteDataReader = lCmd.ExecuteReader()
                For i As Integer = 0 To lLeitor.FieldCount - 1
                    lRs.mColunas(lLeitor.GetName(i)) = i
                Next
                Do While lLeitor.Read()
                    Dim lLinha(lLeitor.FieldCount - 1) As Object
                    lLeitor.GetValues(lLinha)
                    lRs.mLinhas.Add(lLinha)
                Loop
                RecordsAffected = lLeitor.RecordsAffected
            End Using
            Return lRs
        End Function
    End Class

    Public Class Recordset
        Friend mColunas As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase)
        Friend mLinhas As New List(Of Object())
        Private mAtual As Integer

        Public ReadOnly Property EOF As Boolean
            Get
                Return mAtual >= mLinhas.Count
            End Get
        End Property

        ''' <summary>The current row's column, whatever the case of its name; NULL is DBNull.Value.</summary>
        Public ReadOnly Property Fields(ByVal Name As String) As Field
            Get
                Return New Field With {.Value = mLinhas(mAtual)(mColunas(Name))}
            End Get
        End Property

        Public Sub MoveNext()
            mAtual += 1
        End Sub

        ''' <summary>Lets go of the rows read.</summary>
        Public Sub Close()
            mLinhas.Clear()
        End Sub
    End Class

    Public Class Field
        Public Property Value As Object
    End Class

End Namespace
