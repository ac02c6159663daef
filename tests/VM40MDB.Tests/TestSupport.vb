' What the tests share: a fresh database for each test, the meter stand-in on a serial port, and the
' message loop that the forms need.
Imports System.Data.SqlServerCe
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' Each test starts on a new database and ends with the program's windows closed.
Public MustInherit Class ProgramTest
    Implements IDisposable

    Protected Sub New()
        NewDatabase()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CloseAll()
    End Sub
End Class

Friend Module TestSupport

    Friend ReadOnly BinDir As String = Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly().Location)
    Friend ReadOnly Settings As Global.VM40MDB.My.MySettings = Global.VM40MDB.My.MySettings.Default

    ' The program's own default instance of the main window, as frmLoadData and frmDetail reach it.
    Friend Function MainForm() As Global.VM40MDB.frmMain
        Return Global.VM40MDB.My.MyProject.Forms.frmMain
    End Function

    ' Points |DataDirectory| at a new folder holding only the schema, so the program makes a new database.
    Friend Sub NewDatabase()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), "vm40mdb-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        File.Copy(Path.Combine(BinDir, "VM40MDB.sql"), Path.Combine(strDir, "VM40MDB.sql"))
        AppDomain.CurrentDomain.SetData("DataDirectory", strDir)
    End Sub

    ' Runs SQL on the program's database with @p0, @p1... and returns the first value.
    Friend Function Sql(text As String, ParamArray values As Object()) As Object
        Using conn As New SqlCeConnection(Settings.VM40MDBConnectionString2)
            conn.Open()
            Using cmd As New SqlCeCommand With {.Connection = conn, .CommandText = text}
                For i As Integer = 0 To values.Length - 1
                    cmd.Parameters.AddWithValue("@p" & i, values(i))
                Next
                Dim rs As SqlCeResultSet = cmd.ExecuteResultSet(ResultSetOptions.Scrollable)
                Return If(rs.ReadFirst(), rs(0), Nothing)
            End Using
        End Using
    End Function

    ' Stores a dataset the way frmLoadData does; rows: date, X, Y, Z, unit, frequency, trigger event.
    Friend Function StoreDataset(name As String, vektor As Boolean, ParamArray rows As Object()()) As Integer
        Dim id As Integer = CInt(Sql("INSERT INTO Datasets (Date, Method, Settings, FrequencyRange, Triggermode, Device, Filename, FullHead) " &
                                     "VALUES (@p0, 'DIN 4150-3', 'Building, short-term', '1 - 315Hz', 'Time+Trigger', 'VM40A / #104233 / Mar 2021', @p1, @p1); SELECT @@IDENTITY",
                                     rows(0)(0), name))
        For Each r As Object() In rows
            Sql("INSERT INTO Measurements (DatasetID, Date, XValue, YValue, ZValue, Unit, Frequency, TriggerEvent, Vektor) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8)",
                id, r(0), r(1), r(2), r(3), r(4), r(5), r(6), vektor)
        Next
        Sql("UPDATE Datasets SET Measurements = (SELECT COUNT(*) FROM Measurements WHERE DatasetID = @p0), " &
            "Warnings = (SELECT COUNT(*) FROM Measurements WHERE DatasetID = @p0 AND TriggerEvent = '0-W'), " &
            "Alarms = (SELECT COUNT(*) FROM Measurements WHERE DatasetID = @p0 AND TriggerEvent IN ('0-A', 'W-A')) WHERE ID = @p0", id)
        Return id
    End Function

    Friend Function Row(time As String, x As Object, y As Object, z As Object, unit As String, frequency As Object, triggerEvent As String) As Object()
        Return {Date.ParseExact(time, "dd.MM.yyyy HH:mm:ss", Nothing), x, y, z, unit, frequency, triggerEvent}
    End Function

    ' A three-axis file with an overloaded Y value and a missing frequency, and a sum-value file.
    Friend Function StoreBridge() As Integer
        Return StoreDataset("BRIDGE_NORTH", False,
                            Row("05.03.2021 14:07:09", 0.125, 0.08, 0.21, "mm/s", 12, "(T)"),
                            Row("05.03.2021 14:08:09", 1.95, 0.64, 2.31, "mm/s", 18, "0-W"),
                            Row("05.03.2021 14:08:41", 4.02, DBNull.Value, 5.6, "mm/s", 25, "0-A"),
                            Row("05.03.2021 14:09:09", 0.14, 0.09, 0.19, "mm/s", DBNull.Value, "(T)"),
                            Row("05.03.2021 14:10:09", 0.11, 0.07, 0.15, "mm/s", 11, "END"))
    End Function

    Friend Function StoreCrane() As Integer
        Return StoreDataset("CRANE_TRACK", True,
                            Row("06.03.2021 08:00:00", 0.31, DBNull.Value, DBNull.Value, "m/s²", 40, "(T)"),
                            Row("06.03.2021 08:10:00", 1.73, DBNull.Value, DBNull.Value, "m/s²", DBNull.Value, "W-A"))
    End Function

    ' Shows the main window, as the program starts it, and gives the row of one of its datasets.
    Friend Function Dataset(fileName As String) As DataRowView
        MainForm().Show()
        MainForm().LoadData()
        Return MainForm().bsDatasets.Cast(Of DataRowView)().First(Function(d) CStr(d("Filename")) = fileName)
    End Function

    Friend Function OpenDetails(fileName As String) As Global.VM40MDB.frmDetail
        Return MainForm().ShowDetails(Dataset(fileName))
    End Function

    Friend Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 30)
        Dim until As Date = Now.AddSeconds(seconds)
        Do Until condition()
            If Now > until Then Throw New TimeoutException()
            Application.DoEvents()
            Thread.Sleep(20)
        Loop
    End Sub

    ' Acts on the first open form that fits, once the message loop (a modal one too) shows it.
    Friend Sub WhenShown(fits As Func(Of Form, Boolean), act As Action(Of Form))
        Dim tm As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim frm As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f.Visible AndAlso fits(f))
                                If frm Is Nothing Then Return
                                tm.Stop()
                                act(frm)
                            End Sub
        tm.Start()
    End Sub

    ' Closes the next message box that shows and hands on its text.
    Friend Sub WhenMessageShown(take As Action(Of String))
        Dim text As Reflection.FieldInfo = Nothing
        WhenShown(Function(f)
                      text = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                      Return text IsNot Nothing
                  End Function,
                  Sub(f)
                      take(CStr(text.GetValue(f)))
                      f.Close()
                  End Sub)
    End Sub

    Friend Sub CloseAll()
        For Each frm As Form In Application.OpenForms.Cast(Of Form)().ToList()
            frm.Dispose()
        Next
        Global.VM40MDB.My.MyProject.Forms.frmMain = Nothing
        Global.VM40MDB.My.MyProject.Forms.frmReport = Nothing
        Global.VM40MDB.My.MyProject.Forms.frmReportData = Nothing
    End Sub

    ' socat joins a pseudo-terminal, linked as the given port, to the meter stand-in or to nothing.
    Friend Function StartPort(port As String, Optional memory As String = Nothing) As Process
        If File.Exists(port) OrElse Directory.Exists(port) Then File.Delete(port)
        Dim strOther As String = "pty,raw,echo=0,link=" & OtherEnd(port)
        If memory IsNot Nothing Then
            Dim strMemory As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".vm40")
            File.WriteAllText(strMemory, memory)
            strOther = "EXEC:""mono " & Path.Combine(BinDir, "VM40Meter.exe") & " " & strMemory & """"
        End If
        Dim p As Process = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & port & " " & strOther) With {.UseShellExecute = False})
        WaitFor(Function() File.Exists(port))
        If memory IsNot Nothing Then
            ' The meter has started once it answers.
            Using sp As New IO.Ports.SerialPort(port) With {.ReadTimeout = 20000}
                sp.Open()
                sp.Write("#S" & vbCrLf)
                sp.ReadTo(vbCr & "/")
            End Using
        End If
        Return p
    End Function

    Friend Function OtherEnd(port As String) As String
        Return Path.Combine(Path.GetTempPath(), Path.GetFileName(port) & ".other")
    End Function

    Friend Sub StopPort(p As Process, port As String)
        p.Kill()
        p.WaitForExit()
        File.Delete(port)
        File.Delete(OtherEnd(port))
    End Sub

End Module
