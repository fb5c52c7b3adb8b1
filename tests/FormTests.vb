Imports System.IO
Imports System.Windows.Forms
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class FormTests

    ''' <summary>
    ''' Turns an icon into its saved bytes so that two icons can be compared by content rather than
    ''' by reference.
    ''' </summary>
    Private Shared Function Bytes(icon As System.Drawing.Icon) As Byte()
        Using s As New MemoryStream
            icon.Save(s)
            Return s.ToArray()
        End Using
    End Function

    <Fact>
    Public Sub StartMakesForm1TheMainFormWithTheMainIcon()
        Dim main As Form = Nothing
        Dim icon As Byte() = Nothing
        ' The tick runs only once Main has started its message loop. It stops itself so it acts
        ' once, reads the first open form and that form's icon, then closes the form so that Main
        ' returns.
        Using t As New Timer With {.Interval = 200}
            AddHandler t.Tick,
                Sub()
                    t.Stop()
                    main = Application.OpenForms(0)
                    icon = Bytes(main.Icon)
                    main.Close()
                End Sub
            t.Start()
            My.MyApplication.Main(New String() {})
        End Using
        Assert.IsType(Of Form1)(main)
        Assert.Equal(Bytes(My.Resources.MainIcon), icon)
    End Sub

    ''' <summary>
    ''' GetTempFileName creates an empty file, so the dialog is given a real path. The Answer fills
    ''' it in and accepts while PerformClick waits, and its timer is stopped before the box is
    ''' checked.
    ''' </summary>
    Private Shared Sub Choose(click As Func(Of Form1, Button), box As Func(Of Form1, TextBox))
        Dim path = System.IO.Path.GetTempFileName()
        Using form As New Form1
            form.Show()
            Using New Answer(form, path)
                click(form).PerformClick()
            End Using
            Assert.Equal(path, box(form).Text)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ModFileButtonPutsTheChosenFileIntoTheFirstBox()
        Choose(Function(f) f.Button1, Function(f) f.TextBox1)
    End Sub

    <Fact>
    Public Sub SecondButtonPutsTheChosenJarIntoTheSecondBox()
        Choose(Function(f) f.Button2, Function(f) f.TextBox2)
    End Sub
End Class
