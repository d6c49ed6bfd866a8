' Stand-in for the two installers that frmRepairWindowsUpdate starts (the MySQL connector .msi and
' the repair setup .exe), copied under their names: when started it appends one line naming its
' own file to installer.log beside itself, and ends.
Imports System.IO

Module Installer
    Sub Main()
        Dim sFile As String = Reflection.Assembly.GetEntryAssembly().Location
        File.AppendAllText(Path.Combine(Path.GetDirectoryName(sFile), "installer.log"), Path.GetFileName(sFile) & Environment.NewLine)
    End Sub
End Module
