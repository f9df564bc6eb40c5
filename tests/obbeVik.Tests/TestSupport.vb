' Shared helpers: the form is created behind the licence check (its Load is never raised),
' and modal message boxes are answered by a timer while they wait.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Module TestSupport
    ''' <summary>Creates the main form without raising Load (which runs the licence check).</summary>
    Function NewForm() As Global.obbeVik.obbeVik
        Dim f As New Global.obbeVik.obbeVik()
        f.CreateControl()
        Return f
    End Function

    ''' <summary>Texts of the message boxes answered while running the action, each answered with the given result.</summary>
    Function AnswerBoxes(action As Action, Optional answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim seen As New List(Of String)
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each frm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If frm.Modal Then
                                       ' Mono's message box draws its text itself and keeps it in msgbox_text.
                                       Dim text = frm.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                       seen.Add(If(text Is Nothing, "", CStr(text.GetValue(frm)) & " ") & frm.Text)
                                       frm.DialogResult = answer
                                   End If
                               Next
                           End Sub
        t.Start()
        Try
            action()
        Finally
            t.Stop()
            t.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Puts a program of that name first on PATH that writes its arguments, one a line, to the returned log file.</summary>
    Function LoggingProgram(name As String) As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), "obbeVik.Tests.bin")
        Dim program = IO.Path.Combine(dir, name)
        Dim log = program & ".log"
        IO.Directory.CreateDirectory(dir)
        IO.File.Delete(log)
        IO.File.WriteAllText(program, "#!/bin/sh" & vbLf & "printf '%s\n' ""$@"" > """ & log & ".tmp"" && mv """ & log & ".tmp"" """ & log & """" & vbLf)
        Diagnostics.Process.Start("chmod", "+x """ & program & """").WaitForExit()
        If Not Environment.GetEnvironmentVariable("PATH").StartsWith(dir & ":") Then
            Environment.SetEnvironmentVariable("PATH", dir & ":" & Environment.GetEnvironmentVariable("PATH"))
        End If
        Return log
    End Function

    ''' <summary>The logged arguments, once the program (started without waiting) has written them.</summary>
    Function LoggedArguments(log As String) As String
        For i = 1 To 100
            If IO.File.Exists(log) Then Return IO.File.ReadAllText(log)
            Threading.Thread.Sleep(50)
        Next
        Return ""
    End Function
End Module
