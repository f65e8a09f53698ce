Imports System.IO
Imports KeibaYosouTool.Util

Public Class ToolListUtilTests
    Inherits ProgramTest

    <Fact>
    Public Sub StartWritesThisProgramAndEndStartsTheSetProgram()
        ' A True call writes the running executable's path as the whole content of ToolList.txt in
        ' the program folder.
        ToolListUtil.WriteToolListFilePath(True)
        Assert.Equal(Application.ExecutablePath, File.ReadAllText(Path.Combine(Dir, "ToolList.txt")))

        Dim marker As String = Path.Combine(Dir, "ended.txt")
        ' With ProcessEndExe still at its default, the False call returns without error. After
        ' that, ProcessEndExe names a shell script that creates the marker file, and the False
        ' call must start it within 10 seconds.
        ToolListUtil.WriteToolListFilePath(False)
        Dim script As String = Path.Combine(Path.GetTempPath(), "keiba-end.sh")
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "touch '" & marker & "'" & vbLf)
        Process.Start("chmod", "+x " & script).WaitForExit()
        Settings.ProcessEndExe = script
        ToolListUtil.WriteToolListFilePath(False)
        Assert.True(PumpUntil(Function() File.Exists(marker), 10))
        File.Delete(script)
    End Sub

End Class
