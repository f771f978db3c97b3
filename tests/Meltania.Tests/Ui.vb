Imports System.Reflection

''' <summary>
''' What the tests do to the program's windows as a user would: find a control by its name, raise
''' a mouse event on it, and run the message loop until something has happened.
''' </summary>
Friend Module Ui

    Friend Function Find(Of T As Control)(inParent As Control, inName As String) As T
        Return DirectCast(inParent.Controls.Find(inName, True).Single(), T)
    End Function

    ''' <summary>
    ''' Raises a mouse event the way a user's click does (inWhat: "OnClick", "OnDoubleClick", or
    ''' "OnMouseMove", "OnMouseDown", "OnMouseUp" with the pointer's MouseEventArgs).
    ''' </summary>
    Friend Sub Raise(inControl As Control, inWhat As String, Optional inArgs As EventArgs = Nothing)
        GetType(Control).GetMethod(inWhat, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(inControl, {If(inArgs, EventArgs.Empty)})
    End Sub

    Friend Sub WaitFor(inCondition As Func(Of Boolean), Optional inSeconds As Integer = 90)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not inCondition()
            If watch.Elapsed.TotalSeconds > inSeconds Then Throw New TimeoutException()
            Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

End Module
