' Stand-in for the CameraAxe box, a device that is not here. It sits on its end of the
' pseudo-terminal pair that stands in for the serial cable and answers the program's remote
' control as CameraAxe.vb expects: "G" gets G and the two-digit numbers of its menus,
' "S<address> <value>" is kept in its memory and echoed, "A" is echoed, other lines are ignored.
' Every line ends in CR. Lines typed on its standard input go to the program as they are. It
' prints what it receives and sends. A line starting with STK500's sync byte hands over to the
' programmer's side (avrdude's STK500 version 1, as a bootloader speaks it): the uploaded bytes
' are kept in its flash memory and read back for verifying, until programming mode is left.
' Usage: mono CameraAxeDevice.exe PORT [MENUS]   (MENUS by default 000102030499)
Imports System.IO
Imports System.Text
Imports System.Threading

Module Device
    ' Mono's FileStream mixes up one stream's reads and writes on a terminal: one for each.
    Private PortIn As FileStream
    Private PortOut As FileStream
    Private ReadOnly PortLock As New Object
    Private ReadOnly Memory As New Dictionary(Of String, String)
    Private Menus As String = "000102030499"
    Private ReadOnly Flash(32767) As Byte

    Sub Main(ByVal args As String())
        If args.Length > 1 Then Menus = args(1)
        PortIn = New FileStream(args(0), FileMode.Open, FileAccess.Read, FileShare.ReadWrite, 1)
        PortOut = New FileStream(args(0), FileMode.Open, FileAccess.Write, FileShare.ReadWrite, 1)
        Console.WriteLine("device on " & args(0) & " with menus " & Menus)
        Dim typing As New Thread(AddressOf SendTypedLines) With {.IsBackground = True}
        typing.Start()

        Dim line As New StringBuilder
        Do
            Dim value As Byte = Take(1)(0)
            If value = &H30 AndAlso line.Length = 0 Then
                AnswerProgrammer(value)
            ElseIf value = 13 Then
                Answer(line.ToString())
                line.Clear()
            Else
                line.Append(ChrW(value))
            End If
        Loop
    End Sub

    ''' <summary>
    ''' The next bytes from the program's end, waiting for them.
    ''' </summary>
    Private Function Take(ByVal count As Integer) As Byte()
        Dim bytes(count - 1) As Byte
        For i As Integer = 0 To count - 1
            Dim value As Integer = PortIn.ReadByte()
            If value < 0 Then Throw New EndOfStreamException("the serial line is closed")
            bytes(i) = CByte(value)
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Answers STK500 version 1 commands, from the one whose first byte is given, until the
    ''' programmer leaves programming mode or sends what is no command. Every command ends in
    ''' 0x20, every answer is 0x14, its data, 0x10.
    ''' </summary>
    Private Sub AnswerProgrammer(ByVal command As Byte)
        Console.WriteLine("programmer connected")
        Dim address As Integer = 0
        Dim uploaded As Integer = 0
        Do
            Select Case command
                Case &H30, &H50, &H52 ' get sync, enter programming mode, chip erase
                    Take(1)
                    Reply()
                Case &H51 ' leave programming mode
                    Take(1)
                    Reply()
                    Console.WriteLine("uploaded " & uploaded & " bytes")
                    Return
                Case &H40 ' set parameter
                    Take(3)
                    Reply()
                Case &H41 ' get parameter: hardware version 2, software version 1.16
                    Select Case Take(2)(0)
                        Case &H80 : Reply(2)
                        Case &H81 : Reply(1)
                        Case &H82 : Reply(16)
                        Case Else : Reply(0)
                    End Select
                Case &H42 ' set device
                    Take(21)
                    Reply()
                Case &H45 ' set extended device parameters: their count and itself come first
                    Take(Take(1)(0))
                    Reply()
                Case &H55 ' load address, in words
                    Dim words() As Byte = Take(3)
                    address = (words(0) + words(1) * 256) * 2
                    Reply()
                Case &H56 ' universal command
                    Take(5)
                    Reply(0)
                Case &H64 ' program page
                    Dim header() As Byte = Take(3)
                    Dim length As Integer = header(0) * 256 + header(1)
                    Dim data() As Byte = Take(length + 1)
                    If header(2) = AscW("F"c) Then
                        Array.Copy(data, 0, Flash, address, length)
                        uploaded += length
                    End If
                    Reply()
                Case &H74 ' read page
                    Dim header() As Byte = Take(4)
                    Dim data(header(0) * 256 + header(1) - 1) As Byte
                    If header(2) = AscW("F"c) Then Array.Copy(Flash, address, data, 0, data.Length)
                    Reply(data)
                Case &H75 ' read signature: ATmega328P
                    Take(1)
                    Reply(&H1E, &H95, &HF)
                Case Else
                    Console.WriteLine("programmer gone")
                    Return
            End Select
            command = Take(1)(0)
        Loop
    End Sub

    Private Sub Reply(ByVal ParamArray data() As Byte)
        Dim bytes(data.Length + 1) As Byte
        bytes(0) = &H14
        data.CopyTo(bytes, 1)
        bytes(bytes.Length - 1) = &H10
        Write(bytes)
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
        Write(Encoding.ASCII.GetBytes(line & vbCr))
        Console.WriteLine("sent " & line)
    End Sub

    Private Sub Write(ByVal bytes() As Byte)
        SyncLock PortLock
            PortOut.Write(bytes, 0, bytes.Length)
            PortOut.Flush()
        End SyncLock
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
