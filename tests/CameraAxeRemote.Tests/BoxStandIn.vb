Imports System.IO

''' <summary>
''' The serial cable and the box for a test: a socat pseudo-terminal pair whose program end is
''' Port, and on its other end the device stand-in of stubs/ answering with the menus given
''' (Nothing: no device, so nothing answers).
''' </summary>
Public Class BoxStandIn
    Implements IDisposable

    Public ReadOnly Port As String
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString())
    Private ReadOnly Cable As Process
    Private ReadOnly Device As Process
    Private ReadOnly Output As New List(Of String)

    Public Sub New(Optional ByVal menus As String = "000102030499")
        Directory.CreateDirectory(Folder)
        Port = Path.Combine(Folder, "program")
        Dim boxEnd As String = Path.Combine(Folder, "box")
        Cable = Process.Start("socat", "pty,raw,echo=0,link=" & Port & " pty,raw,echo=0,link=" & boxEnd)
        WaitUntil(Function() File.Exists(Port) AndAlso File.Exists(boxEnd))
        If menus Is Nothing Then Return
        Dim start As New ProcessStartInfo("mono", """" & Path.Combine(StubsBin, "CameraAxeDevice.exe") & """ """ & boxEnd & """ " & menus) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        Device = Process.Start(start)
        AddHandler Device.OutputDataReceived, Sub(sender, e)
                                                  SyncLock Output
                                                      If e.Data IsNot Nothing Then Output.Add(e.Data)
                                                  End SyncLock
                                              End Sub
        Device.BeginOutputReadLine()
        Assert.True(WaitUntil(Function() Printed().Count > 0), "the device stand-in did not start")
    End Sub

    ''' <summary>
    ''' The folder of the built stand-ins, stubs/bin in the checkout.
    ''' </summary>
    Public Shared Function StubsBin() As String
        Dim folder As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        Do Until Directory.Exists(Path.Combine(folder.FullName, "stubs"))
            folder = folder.Parent
        Loop
        Return Path.Combine(folder.FullName, "stubs", "bin")
    End Function

    Public Function Printed() As List(Of String)
        SyncLock Output
            Return New List(Of String)(Output)
        End SyncLock
    End Function

    ''' <summary>
    ''' The lines the device received, in order.
    ''' </summary>
    Public Function Received() As List(Of String)
        Return Printed().FindAll(Function(line) line.StartsWith("received ")).ConvertAll(Function(line) line.Substring(9))
    End Function

    ''' <summary>
    ''' A line typed into the device stand-in, which it sends to the program.
    ''' </summary>
    Public Sub Type(ByVal line As String)
        Device.StandardInput.WriteLine(line)
        Device.StandardInput.Flush()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each running As Process In {Device, Cable}
            If running IsNot Nothing AndAlso Not running.HasExited Then running.Kill()
        Next
        Directory.Delete(Folder, True)
    End Sub
End Class
