Imports System.Configuration
Imports System.Data.SQLite
Imports System.IO
Imports System.Reflection
Imports MySql.Data.MySqlClient

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Each test starts from a fresh pms.db, made from the shipped schema in the working folder, and
''' from the cloud stand-in's own tables and sample rows. Values in SQL go in as @p0, @p1, ...
''' </summary>
Module TestSupport

    Sub ResetDatabases()
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory
        File.Delete("pms.db")
        Using conn As New SQLiteConnection("Data Source=pms.db")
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
        Using conn As New SQLiteConnection("Data Source=pms.db")
            Dim cmd As New SQLiteCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dt As New DataTable
            Dim da As New SQLiteDataAdapter(cmd)
            da.Fill(dt)
            Return dt
        End Using
    End Function

    Function CloudQuery(sql As String, ParamArray values As Object()) As DataTable
        Using conn As New MySqlConnection(CloudConnectionString())
            Dim cmd As New MySqlCommand(sql, conn)
            For i As Integer = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            Dim dt As New DataTable
            Dim da As New MySqlDataAdapter(cmd)
            da.Fill(dt)
            Return dt
        End Using
    End Function

    ''' <summary>The rows of a table as "a|b|c" lines, for comparing whole tables at once.</summary>
    Function Lines(dt As DataTable) As List(Of String)
        Return dt.Rows.Cast(Of DataRow).Select(Function(r) String.Join("|", r.ItemArray)).ToList()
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
