Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>Conditions for a Retrieve: each field (an identifier written in the code) compared with a value,
    ''' joined by AND. Values reach SQL as parameters only.</summary>
    Public Class Criteria
        Private ReadOnly Items As New List(Of Tuple(Of String, String, Object))

        Public Sub Clear()
            Items.Clear()
        End Sub

        Public Sub Add(ByVal Field As String, ByVal [Operator] As String, ByVal Value As Object, ByVal Conjunction As String)
            Items.Add(Tuple.Create(Field, [Operator], Value))
        End Sub

        ''' <summary>The WHERE clause, its values added to Args as the next @p parameters.</summary>
        Friend Function ToWhere(ByVal Args As List(Of Object)) As String
            Dim Parts As New List(Of String)
            For Each Item In Items
                Parts.Add(Item.Item1 & " " & Item.Item2 & " @p" & Args.Count)
                Args.Add(Item.Item3)
            Next
            Return If(Parts.Count = 0, "", " WHERE " & String.Join(" AND ", Parts))
        End Function
    End Class

    ''' <summary>Reads the EMR database named by the connection string "EMR" of the application's configuration.</summary>
    Friend Module Db
        Friend Function GetTable(ByVal Sql As String, ByVal ParamArray Args() As Object) As DataTable
            Using Conn As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("EMR").ConnectionString),
                  Cmd As New NpgsqlCommand(Sql, Conn)
                For i = 0 To Args.Length - 1
                    Cmd.Parameters.AddWithValue("p" & i, If(Args(i), DBNull.Value))
                Next
                Conn.Open()
                Dim Dt As New DataTable
                Using Reader = Cmd.ExecuteReader()
                    Dt.Load(Reader)
                End Using
                Return Dt
            End Using
        End Function

        Friend Function GetTable(ByVal Sql As String, ByVal Where As Criteria) As DataTable
            Dim Args As New List(Of Object)
            Sql &= Where.ToWhere(Args)
            Return GetTable(Sql, Args.ToArray())
        End Function
    End Module

End Namespace

Namespace Cylaza.Mediware.CAS

    Public Class GenFunction
        ''' <summary>Appends the message and the exception to the application's log file, App_Data/EMR.log.</summary>
        Public Sub AddToLogFile(ByVal Message As String, ByVal ex As Exception, ByVal Module1 As String, ByVal Module2 As String)
            Dim Folder As String = Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data")
            Directory.CreateDirectory(Folder)
            File.AppendAllText(Path.Combine(Folder, "EMR.log"), DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & Message & vbLf & If(ex Is Nothing, "", ex.ToString() & vbLf))
        End Sub

        Public Sub RunScript(ByVal Ctrl As Control, ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
            If addScriptTag = True Then
                Script = "$(document).ready(function() {   " & Script & "});"
            End If
            ScriptManager.RegisterClientScriptBlock(Ctrl, Ctrl.GetType(), DateTime.Now.ToString("yyyyMMddHHmmss") & Rnd(1500), Script, True)
        End Sub
    End Class

End Namespace
