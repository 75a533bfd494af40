Imports System.Configuration
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a fresh pms.db, made from the shipped schema beside the program, and
''' from the cloud stand-in's own tables and sample rows. Values in SQL go in as @p0, @p1, ...
''' </summary>
Module TestSupport

    Sub ResetDatabases()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        File.Delete("pms.db")
        Using conn As SQLiteConnection = clsGeneral.EstablishConnection_SQLite()
            conn.Open()
            Using cmd As New SQLiteCommand(File.ReadAllText("pms.sql"), conn)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        Using conn As New MySqlConnection(CloudConnectionString())
            Dim script As New MySqlScript(conn, File.ReadAllText("cloud.sql"))
            script.Execute()
        End Using
    End Sub

    Private Function CloudConnectionString() As String
        Return ConfigurationManager.ConnectionStrings("CloudDB").ConnectionString
    End Function

    Function LocalQuery(sql As String, ParamArray values As Object()) As DataTable
        Return Query(clsGeneral.EstablishConnection_SQLite(), sql, values)
    End Function

    Function CloudQuery(sql As String, ParamArray values As Object()) As DataTable
        Return Query(New MySqlConnection(CloudConnectionString()), sql, values)
    End Function

    Private Function Query(conn As DbConnection, sql As String, values As Object()) As DataTable
        Using conn
            conn.Open()
            Dim cmd As DbCommand = conn.CreateCommand()
            cmd.CommandText = sql
            For i As Integer = 0 To values.Length - 1
                Dim param As DbParameter = cmd.CreateParameter()
                param.ParameterName = "@p" & i
                param.Value = values(i)
                cmd.Parameters.Add(param)
            Next
            Dim dt As New DataTable
            dt.Load(cmd.ExecuteReader())
            Return dt
        End Using
    End Function

    ''' <summary>The rows of a table as "a|b|c" lines, for comparing whole tables at once.</summary>
    Function Lines(dt As DataTable) As List(Of String)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToList()
    End Function

    ''' <summary>The rows a grid shows as "a|b|c" lines of the given columns.</summary>
    Function GridLines(grid As DataGridView, ParamArray columns As String()) As List(Of String)
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).
            Select(Function(r) String.Join("|", columns.Select(Function(c) r.Cells(c).Value))).ToList()
    End Function

    ''' <summary>Adds the cloud's devices to pms.db by serial number, as Add Device does.</summary>
    Sub AddDevices(ParamArray serials As String())
        For Each serial As String In serials
            Dim clsCld As New clsCloud
            clsCld.SyncDeviceFromCloud_BySerial(serial)
        Next
    End Sub

    ''' <summary>Runs a form's private event handler, as the event would.</summary>
    Sub RaiseHandler(target As Object, handler As String, args As EventArgs)
        target.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, {Nothing, args})
    End Sub

End Module
