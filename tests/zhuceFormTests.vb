<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Every test reads or writes the shared module flag zcyn, which is why the assembly attribute
''' above turns off parallel test runs.
''' </summary>
Public Class zhuceFormTests

    ''' <summary>
    ''' Searches nested child controls too and takes the first match, so a misspelled name throws an
    ''' index error instead of returning Nothing.
    ''' </summary>
    Private Shared Function Find(ByVal f As Form, ByVal name As String) As Control
        Return f.Controls.Find(name, True)(0)
    End Function

    <Fact>
    Public Sub Opening_ShowsMachineCodeOnlyWhenUnregistered()
        Using f As New zhuceForm
            f.Show()
            Assert.Equal("PZELZJShcR", Find(f, "Texjq").Text)
            ' The 10 in the label equals the length of the machine-code text asserted above.
            Assert.Equal("可复制(10)", Find(f, "Labcop").Text)
        End Using
        zcyn = True
        ' The Finally block resets the shared flag even when an assert fails, so later tests start
        ' unregistered.
        Try
            Using f As New zhuceForm
                f.Show()
                Assert.Equal("", Find(f, "Texjq").Text)
                Assert.False(Find(f, "Texzc").Enabled)
            End Using
        Finally
            zcyn = False
        End Try
    End Sub

    <Fact>
    Public Sub Typing_CountsCharacters()
        Using f As New zhuceForm
            f.Show()
            Find(f, "Texzc").Text = "ABC-123"
            ' "ABC-123" is seven characters with the hyphen counted, so the label shows 7.
            Assert.Equal("字符数(7)", Find(f, "Labcop1").Text)
        End Using
    End Sub

    <Fact>
    Public Sub Register_RefusesEmptyCodeAndRegistersNothing()
        Dim f As New zhuceForm
        f.Show()
        Dim dialogs As Integer = 0
        ' PerformClick blocks while a modal dialog is open, and the dialog's message loop still
        ' fires this timer, which counts and closes the first other open form.
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub()
                               For Each d As Form In Application.OpenForms
                                   If d IsNot f Then
                                       dialogs += 1
                                       d.Close()
                                       Exit For
                                   End If
                               Next
                           End Sub
        t.Start()
        CType(Find(f, "Butzc"), Button).PerformClick()
        Assert.Equal(1, dialogs)
        Find(f, "Texzc").Text = "ABC-123"
        CType(Find(f, "Butzc"), Button).PerformClick()
        t.Stop()
        ' The count stays at 1, so the second click, with a non-empty code, opened no dialog.
        Assert.Equal(1, dialogs)
        Assert.False(zcyn)
        f.Dispose()
    End Sub

    <Fact>
    Public Sub Cancel_ClosesWindow()
        Dim f As New zhuceForm
        f.Show()
        CType(Find(f, "Butex"), Button).PerformClick()
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub GetSerialNumber_ThrowsOffWindowsNT()
        Assert.Throws(Of NotSupportedException)(Function() zhuceForm.PhysicalDrive.GetSerialNumber(0))
    End Sub

End Class
