Imports System.IO
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, with a default.xml of the test's own in its folder, and
''' reaches the form's Private members.
''' </summary>
Module FormHelper
    Public ReadOnly DefaultXml As String = Path.Combine(Application.StartupPath, "default.xml")

    ''' <summary>
    ''' Writes default.xml naming the port (none when Nothing) and the Arduino folder, and holding
    ''' the sections given, shows a new Form1, runs the steps on it and closes it after them.
    ''' </summary>
    Public Sub WithForm(ByVal steps As Action(Of Form1), ByVal comport As String, Optional ByVal sections As String = "", Optional ByVal arduinoDir As String = "")
        Dim programsettings As String = "<key name=""arduino_dir"" value=""" & arduinoDir & """ />"
        If comport IsNot Nothing Then programsettings &= "<key name=""comport"" value=""" & comport & """ />"
        File.WriteAllText(DefaultXml, "<settings><section name=""programsettings"">" & programsettings & "</section>" & sections & "</settings>")
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Try
            steps(form)
        Finally
            form.Close()
        End Try
    End Sub

    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType().GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' The menu of type T, its tab selected as a user selects it before clicking on it.
    ''' </summary>
    Public Function MenuOf(Of T As menu_base)(ByVal form As Form1) As T
        For Each page As TabPage In form.MenuTab.TabPages
            If TypeOf page.Controls(0) Is T Then
                form.MenuTab.SelectedTab = page
                Return DirectCast(page.Controls(0), T)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs the message loop until the condition holds or the seconds are over; gives the
    ''' condition.
    ''' </summary>
    Public Function WaitUntil(ByVal condition As Func(Of Boolean), Optional ByVal seconds As Integer = 10) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do Until condition() OrElse watch.Elapsed.TotalSeconds > seconds
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
        Return condition()
    End Function
End Module

''' <summary>
''' Closes each message box and dialog that opens over Form1 while it runs, keeping the texts of
''' the message boxes.
''' </summary>
Public Class DialogCloser
    Implements IDisposable

    Public ReadOnly Messages As New List(Of String)
    Private WithEvents Ticker As New Windows.Forms.Timer With {.Interval = 100, .Enabled = True}

    Private Sub Ticker_Tick(sender As Object, e As EventArgs) Handles Ticker.Tick
        For Each open As Form In Application.OpenForms
            ' Mono's message box keeps its text in this field.
            Dim text As FieldInfo = open.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
            If text IsNot Nothing Then Messages.Add(text.GetValue(open))
            If Not TypeOf open Is Form1 Then
                open.Close()
                Return
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Ticker.Dispose()
    End Sub
End Class
