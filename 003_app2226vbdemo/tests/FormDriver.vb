Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives 003's forms as a user does: opens Form1 as the program opens it, lets its messages and
''' timers run, raises the handlers that code can't click (a TrackBar's Scroll) and answers the
''' modal dialogs that a click opens.
''' </summary>
Friend Module FormDriver

    Function OpenForm1(ByVal boards As Integer) As Form1
        Environment.SetEnvironmentVariable("MID2226_BOARDS", boards.ToString())
        Dim form As New Form1()
        form.Show()
        Pump(100)
        Return form
    End Function

    Sub Pump(ByVal milliseconds As Integer)
        Dim until As Date = Date.Now.AddMilliseconds(milliseconds)
        Do
            Application.DoEvents()
            Thread.Sleep(10)
        Loop While Date.Now < until
    End Sub

    Sub Raise(ByVal form As Form, ByVal handler As String)
        form.GetType().GetMethod(handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form, New Object() {form, EventArgs.Empty})
    End Sub

    ''' <summary>
    ''' Runs act and hands the modal dialog that it opens to answer, which closes it. Returns the
    ''' dialog's message (a message box's text, else its title).
    ''' </summary>
    Function Answer(ByVal act As Action, ByVal answerDialog As Action(Of Form)) As String
        Dim message As String = Nothing
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   For Each dialog As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If dialog.Modal Then
                                           timer.Stop()
                                           Dim text As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                                           message = If(text Is Nothing, dialog.Text, CStr(text.GetValue(dialog)))
                                           answerDialog(dialog)
                                           Exit For
                                       End If
                                   Next
                               End Sub
        timer.Start()
        act()
        timer.Dispose()
        Return message
    End Function

    Function Answer(ByVal act As Action, ByVal result As DialogResult) As String
        Return Answer(act, Sub(dialog) dialog.DialogResult = result)
    End Function

    ''' <summary>
    ''' Answers a file dialog with a path, as typing it and pressing Save or Open does.
    ''' </summary>
    Sub ChooseFile(ByVal dialog As Form, ByVal path As String)
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance
        Dim fileDialog As Object = dialog.GetType().GetField("owner", flags).GetValue(dialog)
        CType(GetType(FileDialog).GetField("fileNameComboBox", flags).GetValue(fileDialog), ComboBox).Text = path
        CType(GetType(FileDialog).GetField("openSaveButton", flags).GetValue(fileDialog), Button).PerformClick()
    End Sub

End Module
