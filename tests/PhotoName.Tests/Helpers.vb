Imports System.IO
Imports System.Reflection

' The forms share MainForm's settings and default instance, so the tests run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Reaches the program's private event handlers and fields, so the tests run its own code paths.
''' </summary>
Friend Module Helpers
    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public

    ''' <summary>
    ''' Runs an event handler of Obj as its control would, with no sender.
    ''' </summary>
    Sub Raise(ByVal Obj As Object, ByVal Handler As String, Optional ByVal E As EventArgs = Nothing)
        Obj.GetType.GetMethod(Handler, Any).Invoke(Obj, New Object() {Nothing, If(E, EventArgs.Empty)})
    End Sub

    Function CallPrivate(ByVal Obj As Object, ByVal Name As String) As Object
        Return Obj.GetType.GetMethod(Name, Any).Invoke(Obj, Nothing)
    End Function

    Function GetField(ByVal Obj As Object, ByVal Name As String) As Object
        Return Obj.GetType.GetField(Name, Any).GetValue(Obj)
    End Function

    Sub SetField(ByVal Obj As Object, ByVal Name As String, ByVal Value As Object)
        Obj.GetType.GetField(Name, Any).SetValue(Obj, Value)
    End Sub

    ''' <summary>
    ''' A new folder holding the named files of data/, each given as Source or Source=Target.
    ''' </summary>
    Function PhotoFolder(ByVal ParamArray Files() As String) As String
        Dim Folder As String = Path.Combine(Path.GetTempPath, "photoname-" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(Folder)
        For Each F As String In Files
            Dim Parts() As String = F.Split("="c)
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "data", Parts(0)), Path.Combine(Folder, Parts(Parts.Length - 1)))
        Next
        Return Folder
    End Function

    ''' <summary>
    ''' Lists Folder in the window as the Browse button does. The window is not shown, but gets its
    ''' handles so that selecting a row raises its events.
    ''' </summary>
    Function OpenFolder(ByVal F As PhotoName.MainForm, ByVal Folder As String) As PhotoName.MainForm
        Dim H As IntPtr = F.Handle
        H = F.Lv.Handle
        F.txtFolder.Text = Folder
        CallPrivate(F, "LoadFileList")
        CallPrivate(F, "LoadSubFolders")
        Return F
    End Function

    Function Row(ByVal Lv As ListView, ByVal Text As String) As ListViewItem
        For Each Li As ListViewItem In Lv.Items
            If Li.Text = Text Then Return Li
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs Act on the next modal window (a message box or dialog) once it is open, as a user would.
    ''' </summary>
    Sub WhenModal(ByVal Act As Action(Of Form))
        Dim T As New Timer With {.Interval = 100}
        AddHandler T.Tick, Sub()
                               Dim Fm As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(X) X.Modal AndAlso X.Visible)
                               If Fm IsNot Nothing Then
                                   T.Stop()
                                   Act(Fm)
                               End If
                           End Sub
        T.Start()
    End Sub
End Module
