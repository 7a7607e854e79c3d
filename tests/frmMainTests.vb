' Drives frmMain as a user does, over a temporary services file that SERVICES_FILE points at.
Public Class frmMainTests
    Implements IDisposable

    ''' <summary>
    ''' The temp file is created empty here and filled by the constructor; xUnit builds a new
    ''' instance for each test, so every test gets its own file and form.
    ''' </summary>
    Private arquivo As String = Path.GetTempFileName()
    Private frm As New ServiceController.frmMain

    Public Sub New()
        ' The stub skips the "#" line, leaving three services whose states (Running, Stopped,
        ' Paused) cover each button case the tests check.
        File.WriteAllLines(arquivo, {"# test data", "Spooler|Spooler de Impressão|Running|Win32OwnProcess", _
                                     "W32Time|Horário do Windows|Stopped|Win32ShareProcess", _
                                     "wuauserv|Windows Update|Paused|Win32ShareProcess"})
        Environment.SetEnvironmentVariable("SERVICES_FILE", arquivo)
        ' SERVICES_FILE is set before Show because LoadListsEveryService expects the list to be
        ' filled once the form is shown.
        frm.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        frm.Dispose()
        File.Delete(arquivo)
    End Sub

    Private Function Controle(ByVal nome As String) As Control
        ' The True argument searches nested controls too; indexing (0) throws if no control has
        ' that name.
        Return frm.Controls.Find(nome, True)(0)
    End Function

    Private Function Linha(ByVal i As Integer) As String
        Dim item As ListViewItem = CType(Controle("lvwServices"), ListView).Items(i)
        ' The item text is the display name, sub-item 1 the service name and sub-item 2 the
        ' status, so row 0 gives "Spooler de Impressão|Spooler|Running".
        Return item.Text & "|" & item.SubItems(1).Text & "|" & item.SubItems(2).Text
    End Function

    ' Selects row i (none when i is -1) and raises the list's Click, as a mouse click on the row does.
    Private Sub ClicaLinha(ByVal i As Integer)
        Dim lvw As ListView = Controle("lvwServices")
        lvw.SelectedItems.Clear()
        If i >= 0 Then lvw.Items(i).Selected = True
        ' OnClick is protected, so reflection calls it to raise Click without a real mouse.
        GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance) _
            .Invoke(lvw, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub LoadListsEveryService()
        Assert.Equal(3, CType(Controle("lvwServices"), ListView).Items.Count)
        Assert.Equal("Spooler de Impressão|Spooler|Running", Linha(0))
        Assert.Equal("Horário do Windows|W32Time|Stopped", Linha(1))
        Assert.Equal("Windows Update|wuauserv|Paused", Linha(2))
    End Sub

    <Fact>
    Public Sub RowClickSetsButtonsFromState()
        ClicaLinha(1)
        Assert.Equal({False, True}, {Controle("cmdParar").Enabled, Controle("cmdIniciar").Enabled})
        ClicaLinha(0)
        Assert.Equal({True, False}, {Controle("cmdParar").Enabled, Controle("cmdIniciar").Enabled})
        ClicaLinha(2)
        ' Paused is neither Stopped nor Running, so both buttons are off.
        Assert.Equal({False, False}, {Controle("cmdParar").Enabled, Controle("cmdIniciar").Enabled})
        ClicaLinha(0)
        ' Clicking with nothing selected leaves the buttons as the previous row (Running) set
        ' them.
        ClicaLinha(-1)
        Assert.Equal({True, False}, {Controle("cmdParar").Enabled, Controle("cmdIniciar").Enabled})
    End Sub

    <Fact>
    Public Sub PararStopsSelectedService()
        ClicaLinha(0)
        CType(Controle("cmdParar"), Button).PerformClick()
        Assert.Equal("Spooler de Impressão|Spooler|Stopped", Linha(0))
    End Sub

    <Fact>
    Public Sub IniciarStartsSelectedService()
        ClicaLinha(1)
        CType(Controle("cmdIniciar"), Button).PerformClick()
        Assert.Equal("Horário do Windows|W32Time|Running", Linha(1))
    End Sub

    <Fact>
    Public Sub AtualizaShowsChangeMadeElsewhere()
        ' Only the wuauserv line contains "Paused", so this edit changes just that service, behind
        ' the form's back.
        File.WriteAllText(arquivo, File.ReadAllText(arquivo).Replace("Paused", "Running"))
        CType(Controle("cmdAtualiza"), Button).PerformClick()
        Assert.Equal("Windows Update|wuauserv|Running", Linha(2))
    End Sub

End Class
