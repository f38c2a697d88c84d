' Stand-in for Microsoft.VisualBasic's ChDrive, compiled into the program. A path on this
' platform has no drive letter, and the run-time's ChDrive throws ArgumentException for one.
' A path with no drive letter leaves the drive alone; one with a drive letter is handed on to
' the run-time's ChDrive.
Module ChDrive_Stand_In
    Public Sub ChDrive(ByVal Drive As String)
        If Drive Like "[A-Za-z]" Or Drive Like "[A-Za-z]:*" Then Microsoft.VisualBasic.FileSystem.ChDrive(Drive)
    End Sub
End Module
