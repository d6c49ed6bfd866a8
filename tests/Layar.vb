Imports System.Windows.Forms

<Assembly: Xunit.CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: a user's answers to the boxes a job shows, and files in App_Path().</summary>
Module Layar

    ''' <summary>
    ''' xunit gives the tests' AppDomain its folder without the trailing separator that the program's
    ''' App_Path() has when it runs, and Mono keeps it as given: it is added here, before any test
    ''' reaches App_Path() through this module.
    ''' </summary>
    Sub New()
        Dim setup As AppDomainSetup = GetType(AppDomain).GetProperty("SetupInformationNoCopy", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AppDomain.CurrentDomain)
        If Not setup.ApplicationBase.EndsWith("/") Then setup.ApplicationBase &= "/"
    End Sub

    ''' <summary>
    ''' Answers each new form that opens (a MsgBox or a dialog) with the next of the given results,
    ''' from a timer on this thread, and returns the forms it answered.
    ''' </summary>
    Function Jawab(ByVal ParamArray pJawaban() As DialogResult) As List(Of Form)
        Dim dijawab As New List(Of Form)
        Dim sebelum As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
                                   If f.Visible And Not sebelum.Contains(f) And Not dijawab.Contains(f) Then
                                       dijawab.Add(f)
                                       f.DialogResult = pJawaban(dijawab.Count - 1)
                                       If dijawab.Count = pJawaban.Length Then t.Stop()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        Return dijawab
    End Function

    ''' <summary>A path under App_Path(), given as the program writes it.</summary>
    Function Lokasi(ByVal pFile As String) As String
        Return IO.Path.Combine(TokoProHelper.App_Path(), pFile.Replace("\", "/"))
    End Function

    ''' <summary>Writes a file under App_Path(), making its folders.</summary>
    Sub Tulis(ByVal pFile As String, Optional ByVal pIsi As String = "")
        Dim sPath As String = Lokasi(pFile)
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(sPath))
        IO.File.WriteAllText(sPath, pIsi)
    End Sub

    Function Baca(ByVal pFile As String) As String
        Dim sPath As String = Lokasi(pFile)
        Return If(IO.File.Exists(sPath), IO.File.ReadAllText(sPath), Nothing)
    End Function

    Sub Hapus(ByVal pFolder As String)
        Dim sPath As String = Lokasi(pFolder)
        If IO.Directory.Exists(sPath) Then IO.Directory.Delete(sPath, True)
    End Sub

    ''' <summary>Lets the forms work, as a user's waiting would, until pSelesai or a timeout.</summary>
    Function Tunggu(ByVal pSelesai As Func(Of Boolean)) As Boolean
        Dim batas As Date = Now.AddSeconds(20)
        Do Until pSelesai() Or Now > batas
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return pSelesai()
    End Function
End Module
