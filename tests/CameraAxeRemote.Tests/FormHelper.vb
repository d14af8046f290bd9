Imports System.IO
Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Starts Form1 as the program does, with a default.xml of the test's own in its folder, and
''' reaches the form's Private members.
''' </summary>
Module FormHelper
    Public ReadOnly DefaultXml As String = Path.Combine(Application.StartupPath, "default.xml")

    ''' <summary>
    ''' Writes default.xml naming the port (none when Nothing) and holding the sections given,
    ''' then shows a new Form1.
    ''' </summary>
    Public Function StartForm(ByVal comport As String, Optional ByVal sections As String = "") As Form1
        Dim programsettings As String = ""
        If comport IsNot Nothing Then
            programsettings = "<section name=""programsettings""><key name=""comport"" value=""" & comport & """ /></section>"
        End If
        File.WriteAllText(DefaultXml, "<settings>" & programsettings & sections & "</settings>")
        Dim form As New Form1
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    Public Function CallPrivate(ByVal form As Form1, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, args)
    End Function

    ''' <summary>
    ''' The menu of type T on its tab in the form.
    ''' </summary>
    Public Function MenuOf(Of T As menu_base)(ByVal form As Form1) As T
        For Each page As TabPage In form.MenuTab.TabPages
            If TypeOf page.Controls(0) Is T Then Return DirectCast(page.Controls(0), T)
        Next
        Return Nothing
    End Function
End Module
