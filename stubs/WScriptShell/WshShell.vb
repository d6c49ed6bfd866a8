' Stand-in for the Windows Script Host's WScript.Shell object, which CreateShortCut makes with
' CreateObject: Mono has no COM, and its CreateObject finds this class by its ProgId. Save writes
' the shortcut as a plain text record of its values, not as a Windows .lnk.
Imports System.IO
Imports System.Runtime.InteropServices

<ProgId("WScript.Shell")>
Public Class WshShell

    ''' <summary>The user's special folder of that name (such as "Desktop"), made if missing.</summary>
    Public Function SpecialFolders(ByVal name As String) As String
        Dim sFolder As String = Environment.GetFolderPath(CType([Enum].Parse(GetType(Environment.SpecialFolder), name), Environment.SpecialFolder))
        Directory.CreateDirectory(sFolder)
        Return sFolder
    End Function

    Public Function CreateShortcut(ByVal path As String) As WshShortcut
        Return New WshShortcut(path)
    End Function
End Class

Public Class WshShortcut
    Private ReadOnly mPath As String

    Public Property Arguments As String
    Public Property Description As String
    Public Property TargetPath As String
    Public Property WindowStyle As Integer
    Public Property WorkingDirectory As String

    Friend Sub New(ByVal path As String)
        mPath = path
    End Sub

    Public Sub Save()
        File.WriteAllLines(mPath, {"TargetPath=" & TargetPath, "Arguments=" & Arguments, "Description=" & Description,
                                   "WindowStyle=" & WindowStyle, "WorkingDirectory=" & WorkingDirectory})
    End Sub
End Class
