' The tests share the stand-in cameras and the display: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Drives the program's forms as a person would, under Mono's Windows Forms.</summary>
Module Ui
    ''' <summary>Handles the form's events until done answers True or ms milliseconds pass.</summary>
    Function WaitFor(ByVal done As Func(Of Boolean), Optional ByVal ms As Integer = 5000) As Boolean
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        Do
            Application.DoEvents()
            If done() Then Return True
            Thread.Sleep(20)
        Loop While DateTime.Now < until
        Return False
    End Function

    Private opened As Integer

    ''' <summary>A new main form, shown, with new stand-in cameras: the stand-in makes them anew
    ''' when LUCAM_STUB_CAMERAS changes, and a space more or less is such a change.</summary>
    Function Open() As snapshot
        opened += 1
        Environment.SetEnvironmentVariable("LUCAM_STUB_CAMERAS", "usb-colour," + Space(opened Mod 2) + "usb-mono")
        Dim form As New snapshot
        form.Show()
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Clicks the button after showing its page. Each dialog that it opens is closed, and the
    ''' texts that the dialogs held are returned.</summary>
    Function Click(ByVal button As Button, Optional ByVal onDialog As Action(Of Form) = Nothing) As String
        Dim parent As Control = button.Parent
        While parent IsNot Nothing
            If TypeOf parent Is TabPage Then CType(parent.Parent, TabControl).SelectedTab = CType(parent, TabPage)
            parent = parent.Parent
        End While
        Application.DoEvents()
        Dim texts As New List(Of String)
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                                       If TypeOf dialog Is snapshot OrElse Not dialog.Modal Then Continue For
                                       texts.Add(TextsOf(dialog))
                                       If onDialog IsNot Nothing Then onDialog(dialog)
                                       dialog.Close()
                                   Next
                               End Sub
        timer.Start()
        button.PerformClick()
        timer.Stop()
        Return String.Join(vbLf, texts)
    End Function

    ''' <summary>The text of the form, its controls and its string fields (a message box keeps its text in one).</summary>
    Function TextsOf(ByVal control As Control) As String
        Dim texts As New List(Of String) From {control.Text}
        For Each field As FieldInfo In control.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            If field.FieldType Is GetType(String) Then texts.Add(CStr(field.GetValue(control)))
        Next
        For Each child As Control In control.Controls
            texts.Add(TextsOf(child))
        Next
        Return String.Join(vbLf, texts)
    End Function
End Module
