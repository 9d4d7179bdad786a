Imports System.Reflection

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Drives the program's windows as a user would: clicks, and answers the message boxes and modal
''' screens that a click opens.
''' </summary>
Friend Module Screens
    ''' <summary>
    ''' Runs click. Every window that opens meanwhile is closed with answer. Returns what each
    ''' showed: a message box's message, otherwise the window's title.
    ''' </summary>
    Function Answering(ByVal click As Action, Optional ByVal answer As DialogResult = DialogResult.OK) As List(Of String)
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim seen As New List(Of String)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick,
            Sub()
                For Each window As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
                    If before.Contains(window) OrElse Not window.Visible OrElse window.DialogResult <> DialogResult.None Then Continue For
                    Dim message As FieldInfo = window.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                    seen.Add(If(message Is Nothing, window.Text, CStr(message.GetValue(window))))
                    window.DialogResult = answer
                Next
            End Sub
        timer.Start()
        Try
            click()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Return seen
    End Function

    ''' <summary>Clicks a control that has no PerformClick, such as a Label.</summary>
    Sub ClickOn(ByVal target As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(target, {EventArgs.Empty})
    End Sub
End Module
