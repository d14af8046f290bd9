' Stand-in for the CameraAxe box, a device that is not here. It sits on its end of the
' pseudo-terminal pair that stands in for the serial cable and answers the program's remote
' control as CameraAxe.vb expects: "G" gets G and the two-digit numbers of its menus,
' "S<address> <value>" is kept in its memory and echoed, "A" is echoed, other lines are ignored.
' Every line ends in CR. Lines typed on its standard input go to the program as they are. It
' prints what it receives and sends.
' Usage: mono CameraAxeDevice.exe PORT [MENUS]   (MENUS by default 000102030499)
Imports System.IO
Imports System.Text
Imports System.Threading

Module Device
    Private Port As FileStream
    Private ReadOnly PortLock As New Object
    Private ReadOnly Memory As New Dictionary(Of String, String)
    Private Menus As String = "000102030499"

    Sub Main(ByVal args As String())
        If args.Length > 1 Then Menus = args(1)
        Port = New FileStream(args(0), FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
        Console.WriteLine("device on " & args(0) & " with menus " & Menus)
        Dim typing As New Thread(AddressOf SendTypedLines) With {.IsBackground = True}
        typing.Start()

        Dim line As New StringBuilder
        Dim buffer(255) As Byte
        Do
            Dim count As Integer = Port.Read(buffer, 0, buffer.Length)
            For i As Integer = 0 To count - 1
                If buffer(i) = 13 Then
                    Answer(line.ToString())
                    line.Clear()
                Else
                    line.Append(ChrW(buffer(i)))
                End If
            Next
        Loop
    End Sub

    Private Sub Answer(ByVal line As String)
        Console.WriteLine("received " & line)
        If line = "G" Then
            Send("G" & Menus)
        ElseIf line = "A" Then
            Send(line)
        ElseIf line.StartsWith("S") Then
            Dim parts() As String = line.Substring(1).Split(" "c)
            If parts.Length = 2 AndAlso Integer.TryParse(parts(0), Nothing) Then
                Memory(parts(0)) = parts(1)
                Send(line)
            End If
        End If
    End Sub

    Private Sub Send(ByVal line As String)
        Dim bytes() As Byte = Encoding.ASCII.GetBytes(line & vbCr)
        SyncLock PortLock
            Port.Write(bytes, 0, bytes.Length)
            Port.Flush()
        End SyncLock
        Console.WriteLine("sent " & line)
    End Sub

    ''' <summary>
    ''' Until its standard input ends, each line typed goes to the program.
    ''' </summary>
    Private Sub SendTypedLines()
        Dim line As String = Console.ReadLine()
        Do Until line Is Nothing
            Send(line)
            line = Console.ReadLine()
        Loop
    End Sub
End Module
