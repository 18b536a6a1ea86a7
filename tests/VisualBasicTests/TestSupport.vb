Imports System.IO
Imports System.Reflection

''' <summary>Answers the message boxes an action shows and records their texts.</summary>
Friend Module MessageBoxes

    ''' <summary>
    ''' Starts a 50 ms timer, then runs the action. A modal box's message loop still fires the
    ''' timer. Each tick finds open forms whose type is named MessageBoxForm, reads their private
    ''' msgbox_text field by reflection, and sets DialogResult so the box closes with the given
    ''' result. Texts are returned in the order they were found.
    ''' </summary>
    Public Function Answer(ByVal result As DialogResult, ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using timer As New Timer With {.Interval = 50}
            AddHandler timer.Tick,
                Sub()
                    ' Works on a copy of OpenForms, because closing a box can change the live
                    ' collection during the loop.
                    For Each form As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                        If form.GetType().Name <> "MessageBoxForm" Then Continue For
                        texts.Add(CStr(form.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(form)))
                        form.DialogResult = result
                    Next
                End Sub
            timer.Start()
            ' The action runs synchronously. The timer is disposed when the Using block ends, so
            ' boxes shown after the action returns are not answered.
            action()
        End Using
        Return texts
    End Function

End Module

''' <summary>A folder made for one test and removed after it; names ending in "/" are folders.</summary>
Friend NotInheritable Class TempFolder
    Implements IDisposable

    ''' <summary>
    ''' A random name under the temp folder, fixed when the object is built.
    ''' </summary>
    Public ReadOnly Path As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())

    Public Sub New(ByVal ParamArray entries() As String)
        Directory.CreateDirectory(Path)
        For Each entry As String In entries
            ' A file's content is its own entry text. The rename test depends on this: after the
            ' rename, b.txt still reads "a.txt".
            If entry.EndsWith("/") Then
                Directory.CreateDirectory(IO.Path.Combine(Path, entry))
            Else
                File.WriteAllText(IO.Path.Combine(Path, entry), entry)
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Recursive, so everything the test created inside the folder goes too.
        Directory.Delete(Path, True)
    End Sub

End Class
