''' <summary>
''' Presses Form1's buttons as a person would, on the form as the program builds it, and answers
''' the dialogs they open.
''' </summary>
Public Class Form1Tests
    Implements IDisposable

    Private ReadOnly form As New HostOffice.Form1()
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), "HostOfficeTests" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(folder)
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(folder, True)
    End Sub

    Private ReadOnly Property Office As AxEDOfficeLib.AxEDOffice
        Get
            Return CType(form.Controls("AxEDOffice1"), AxEDOfficeLib.AxEDOffice)
        End Get
    End Property

    Private Sub Press(name As String)
        CType(form.Controls(name), Button).PerformClick()
    End Sub

    ''' <summary>Presses a button of Form1 and hands the dialog it opens to answer.</summary>
    Private Sub Press(name As String, answer As Action(Of Form))
        ' The timer starts before the click because a modal dialog runs its own message loop and
        ' PerformClick does not return until the dialog closes. Windows Forms timer ticks are
        ' delivered by that loop, so this handler runs every 50 ms while the dialog is up.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                ' OpenForms is copied first, because answering a dialog closes it, and changing
                ' the live collection during For Each would throw.
                For Each dialog As Form In New ArrayList(Application.OpenForms)
                    If dialog.Modal AndAlso dialog.Visible Then
                        ' Stopping before answering means only the first visible modal dialog
                        ' found is answered, once.
                        timer.Stop()
                        answer(dialog)
                        Return
                    End If
                Next
            End Sub
        timer.Start()
        Try
            Press(name)
        Finally
            ' Finally disposes the timer even when the click throws, so it cannot keep ticking
            ' into later tests.
            timer.Dispose()
        End Try
    End Sub

    Private Shared Function Find(parent As Control, text As String) As Control
        For Each child As Control In parent.Controls
            ' Only direct children are searched, and the first one whose Text matches wins.
            ' Controls nested inside panels or group boxes are not found.
            If child.Text = text Then Return child
        Next
        Return Nothing
    End Function

    ''' <summary>Types a path beside "File name:" in Mono's file dialog and presses Open or Save.</summary>
    Private Shared Function FileName(path As String) As Action(Of Form)
        Return Sub(dialog)
                   ' The combo box is picked because it shares the label's Top. If the label is
                   ' missing, label is Nothing and reading Top throws.
                   Dim label As Control = Find(dialog, "File name:")
                   For Each child As Control In dialog.Controls
                       If TypeOf child Is ComboBox AndAlso child.Top = label.Top Then child.Text = path
                   Next
                   ' If takes the Open button when one exists and otherwise Save, so one answer
                   ' serves both file dialogs.
                   CType(If(Find(dialog, "Open"), Find(dialog, "Save")), Button).PerformClick()
               End Sub
    End Function

    Private Shared Function Choose(radio As String, button As String) As Action(Of Form)
        Return Sub(dialog)
                   ' Unlike Find, radio and button are control names, not captions.
                   CType(dialog.Controls(radio), RadioButton).Checked = True
                   CType(dialog.Controls(button), Button).PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub NewWordAutomatingSaveAsWritesTheText()
        Dim saved As String = Path.Combine(folder, "first.doc")
        Press("btnNew", Choose("RadioButtonWord", "OK_Button"))
        Press("Automating")
        Press("btnSaveAs", FileName(saved))
        Assert.Equal("This the First text", File.ReadAllText(saved))
    End Sub

    <Fact>
    Public Sub NewExcelAutomatingSaveAsWritesA2()
        Dim saved As String = Path.Combine(folder, "first.xls")
        Press("btnNew", Choose("RadioButtonExcel", "OK_Button"))
        Press("Automating")
        Press("btnSaveAs", FileName(saved))
        ' TrimEnd drops the trailing line break, so splitting on LF yields exactly an empty first
        ' line and the text line.
        Assert.Equal({"", "This is the First Text"}, File.ReadAllText(saved).TrimEnd().Split(ControlChars.Lf))
    End Sub

    <Fact>
    Public Sub NewMakesEachOtherKind()
        For Each kind In {"RadioButtonPpt", "RadioButtonVisio", "RadioButtonProject"}
            Press("btnNew", Choose(kind, "OK_Button"))
            ' The program ID is mapped back to a radio name. For example, "Visio.Application" is
            ' at index 1, which gives "RadioButtonVisio". An unlisted ID gives index -1, and
            ' indexing the array throws.
            Assert.Equal(kind, "RadioButton" & {"Ppt", "Visio", "Project"}(Array.IndexOf({"PowerPoint.Application", "Visio.Application", "MSProject.Application"}, Office.GetCurrentProgID())))
        Next
    End Sub

    <Fact>
    Public Sub CancelInChooseProgramMakesNoDocument()
        Press("btnNew", Choose("RadioButtonExcel", "Cancel_Button"))
        Assert.False(Office.IsOpened())
    End Sub

    <Fact>
    Public Sub OpenReopensASavedFileOfEitherKind()
        File.WriteAllText(Path.Combine(folder, "letter.doc"), "Dear reader")
        ' The test expects ExcelGetCellValue(2, 1) to read "b", the second tab-separated field of
        ' the first line.
        File.WriteAllText(Path.Combine(folder, "table.xls"), "a" & ControlChars.Tab & "b" & ControlChars.Lf)
        Press("btnOpen", FileName(Path.Combine(folder, "letter.doc")))
        Assert.Equal("Word.Application", Office.GetCurrentProgID())
        Assert.Equal("letter.doc", Office.GetDocumentName())
        Press("btnOpen", FileName(Path.Combine(folder, "table.xls")))
        Assert.Equal("b", Office.ExcelGetCellValue(2, 1))
    End Sub

    <Fact>
    Public Sub CloseClosesTheDocument()
        Press("btnNew", Choose("RadioButtonWord", "OK_Button"))
        Press("btnClose")
        Assert.False(Office.IsOpened())
    End Sub

    <Fact>
    Public Sub PrintHandsTheApplicationAJob()
        Press("btnNew", Choose("RadioButtonWord", "OK_Button"))
        Press("btnPrint", Sub(dialog) CType(Find(dialog, "OK"), Button).PerformClick())
        ' The application is typed As Object, so PrintJobs and Pages are resolved by late binding
        ' at run time.
        Dim application As Object = Office.GetApplication()
        Assert.Equal(1, application.PrintJobs.Count)
        Assert.Equal({1}, application.PrintJobs(0).Pages)
    End Sub

    <Fact>
    Public Sub PrintPreviewEntersPreview()
        Press("btnNew", Choose("RadioButtonWord", "OK_Button"))
        Press("btnPreview")
        Assert.True(Office.GetApplication().PrintPreview)
    End Sub

    <Fact>
    Public Sub ToolbarsFlipsTheStateAndBack()
        ' The starting state is read first, so the test holds whichever way the toolbars begin.
        Dim before As Boolean = Office.Toolbars
        Press("btnToolbars")
        Assert.Equal(Not before, Office.Toolbars)
        Press("btnToolbars")
        Assert.Equal(before, Office.Toolbars)
    End Sub

    <Fact>
    Public Sub AboutShowsItsBox()
        ' The title is captured inside the answer, while the box is still open, because it has
        ' been closed by the time Press returns.
        Dim title As String = Nothing
        Press("btnAbout", Sub(box)
                              title = box.Text
                              CType(Find(box, "OK"), Button).PerformClick()
                          End Sub)
        Assert.Equal("About EDOffice", title)
    End Sub
End Class
