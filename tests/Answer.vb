Imports System.Windows.Forms

' Answers each window that opens over the main form while a test clicks, as a user would: types the
' file name into a file dialog, then presses the window's accept button. Keeps the windows' captions.
Friend Class Answer
    Implements IDisposable

    Public ReadOnly Captions As New List(Of String)
    Private ReadOnly Timer As New Timer With {.Interval = 100}

    Public Sub New(main As Form, Optional fileName As String = Nothing)
        Dim seen As New HashSet(Of Form)
        AddHandler Timer.Tick,
            Sub()
                For Each f In Application.OpenForms.Cast(Of Form).ToList()
                    If f Is main OrElse Not seen.Add(f) Then Continue For
                    Captions.Add(f.Text)
                    Dim box = f.Controls.OfType(Of ComboBox).FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
                    If box IsNot Nothing Then box.Text = fileName
                    f.AcceptButton.PerformClick()
                Next
            End Sub
        Timer.Start()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Timer.Dispose()
    End Sub
End Class
