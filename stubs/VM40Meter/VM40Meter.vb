' Stand-in for the VM40 vibration meter (a device). It plays the meter on its standard input and output,
' which socat joins to a pseudo-terminal, from a memory file that the user writes (see sample.vm40).
' It answers the commands #S (identity), #H (head files) and #Mnnnn (measurements of file nnnn), each
' ended by CR LF, with replies in the meter's fixed columns: "/a", the text, CR and "/".
Imports System.IO
Imports System.Text

Module VM40Meter

    Private ReadOnly Latin1 As Encoding = Encoding.GetEncoding(28591)   ' the ² of m/s² goes out as one byte

    Class MeterFile
        Public Number, Name, [Date], Method, Settings, FrequencyRange, Triggermode As String
        Public ReadOnly Records As New List(Of String())
    End Class

    Private Identity As String() = Nothing
    Private ReadOnly Files As New List(Of MeterFile)

    Function Main(args As String()) As Integer
        If args.Length <> 1 Then
            Console.Error.WriteLine("usage: VM40Meter <memory file>")
            Return 2
        End If
        ReadMemory(args(0))
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim command As New StringBuilder
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Return 0
            If b = 10 Then
                Dim reply As String = Answer(command.ToString().Trim())
                If reply IsNot Nothing Then
                    Dim bytes As Byte() = Latin1.GetBytes("/a" & reply & vbCr & "/")
                    output.Write(bytes, 0, bytes.Length)
                    output.Flush()
                End If
                command.Clear()
            ElseIf b <> 13 Then
                command.Append(ChrW(b))
            End If
        Loop
    End Function

    ' Lines "device: ...", "file: ..." and "record: ..." with fields split by "|"; "#" starts a comment.
    Sub ReadMemory(path As String)
        For Each line As String In File.ReadAllLines(path, Encoding.UTF8)
            If line.TrimStart().StartsWith("#") OrElse Not line.Contains(":") Then Continue For
            Dim key As String = line.Substring(0, line.IndexOf(":"c)).Trim().ToLowerInvariant()
            Dim fields As String() = line.Substring(line.IndexOf(":"c) + 1).Split("|"c).Select(Function(f) f.Trim()).ToArray()
            Select Case key
                Case "device"
                    Identity = fields
                Case "file"
                    Files.Add(New MeterFile With {.Number = fields(0), .Name = fields(1), .Date = fields(2), .Method = fields(3),
                                                  .Settings = fields(4), .FrequencyRange = fields(5), .Triggermode = fields(6)})
                Case "record"
                    Files.Last().Records.Add(fields)
            End Select
        Next
    End Sub

    Function Fit(text As String, width As Integer) As String
        Return text.PadRight(width).Substring(0, width)
    End Function

    Function Answer(command As String) As String
        If command = "#S" Then
            ' Type 0-4, name 6-25, version 27-33, serial number 35-40, calibration month 42-44 and year 47-50.
            Dim calibration As String() = Identity(4).Split(" "c)
            Return Fit(Identity(0), 5) & " " & Fit(Identity(1), 20) & " " & Fit(Identity(2), 7) & " " & Fit(Identity(3), 6) & " " &
                   Fit(calibration(0), 3) & ". " & Fit(calibration(1), 4)
        ElseIf command = "#H" Then
            If Files.Count = 0 Then Return "No data"
            ' Two rows a file: number and name; then date, method, settings, frequency range and trigger mode.
            Dim sb As New StringBuilder
            For Each f As MeterFile In Files
                Dim strDate As String = If(f.Date.ToLowerInvariant() = "none", "No data", f.Date)
                sb.Append("File " & Fit(f.Number, 4) & ": " & Fit(f.Name, 20) & vbCr)
                sb.Append(Fit(strDate, 17) & " " & Fit(f.Method, 12) & " " & Fit(f.Settings, 20) & " " & Fit(f.FrequencyRange, 7) & " " &
                          Fit(f.Triggermode, 13) & vbCr)
            Next
            Return sb.ToString().TrimEnd(ChrW(13))
        ElseIf command.StartsWith("#M") Then
            Dim file As MeterFile = Files.FirstOrDefault(Function(f) f.Number = command.Substring(2))
            If file Is Nothing OrElse file.Records.Count = 0 Then Return "No data"
            ' One row a record: number 0-6, date 7-23, values 25-50, unit 52-55, frequency 57-59, event 63-65.
            Dim sb As New StringBuilder("Records:" & file.Records.Count.ToString().PadLeft(7))
            For i As Integer = 0 To file.Records.Count - 1
                Dim r As String() = file.Records(i)
                Dim values As String
                If r.Length = 7 Then
                    values = Value("X:", r(1)) & " " & Value("Y:", r(2)) & " " & Value("Z:", r(3))
                    r = {r(0), r(4), r(5), r(6)}
                Else
                    values = Fit(r(1).PadLeft(8), 26)
                    r = {r(0), r(2), r(3), r(4)}
                End If
                sb.Append(vbCr & Fit((i + 1).ToString("00000") & ":", 7) & Fit(r(0), 17) & " " & values & " " & Fit(r(1), 4) & " " &
                          r(2).PadLeft(3) & "Hz " & Fit(r(3), 3))
            Next
            Return sb.ToString()
        End If
        Return Nothing
    End Function

    Function Value(axis As String, text As String) As String
        Return axis & Fit(text.PadLeft(6), 6)
    End Function

End Module
