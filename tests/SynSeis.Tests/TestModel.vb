<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Models for the tests, loaded as File > Open loads them (frmMain.ReadFile), and a way to call
''' the forms' private steps.
''' </summary>
Friend Module TestModel

    ''' <summary>
    ''' Two interfaces, 10 and 20 ft thick, velocities 1000, 2000 and 3000 ft/s; shot offset 10 ft
    ''' and geophones every 10 ft.
    ''' </summary>
    Public Const TwoInterfaces As String = """Test Model""" & vbCrLf & """E"",""C"",2" & vbCrLf & "1000,10" & vbCrLf & "2000,20" & vbCrLf & "3000" & vbCrLf & "10" & vbCrLf & "10" & vbCrLf

    ''' <summary>
    ''' A 2000 m/s layer 10 m thick over a slower 1000 m/s one.
    ''' </summary>
    Public Const Inverted As String = """Inverted""" & vbCrLf & """M"",""C"",1" & vbCrLf & "2000,10" & vbCrLf & "1000" & vbCrLf & "10" & vbCrLf & "10" & vbCrLf

    ''' <summary>
    ''' Writes the model text to a file and reads it as File > Open does; the answers go to the
    ''' message boxes that ReadFile shows. Returns what those boxes said.
    ''' </summary>
    Public Function Load(ByVal text As String, ByVal ParamArray answers() As Action(Of Form)) As List(Of String)
        Dim FileName As String = Path.GetTempFileName
        File.WriteAllText(FileName, text)
        ChkErr = 0
        Using Main As New frmMain, Boxes As New Modals(answers)
            Main.ReadFile(FileName)
            Return Boxes.Seen
        End Using
    End Function

    ''' <summary>
    ''' Calls a form's private method.
    ''' </summary>
    Public Function CallPrivate(ByVal target As Object, ByVal name As String, ByVal ParamArray args() As Object) As Object
        Return target.GetType.GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(target, args)
    End Function

    ''' <summary>
    ''' Reads a form's private field.
    ''' </summary>
    Public Function PrivateField(ByVal target As Object, ByVal name As String) As Object
        Return target.GetType.GetField(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(target)
    End Function

End Module
