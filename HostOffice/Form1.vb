''' <summary>
''' Form whose buttons drive an embedded Office host control. The new-document dialog must return
''' OK, and its choice then decides which Office application the control starts. The other buttons
''' pass straight through to the control's open, save-as, close, print, preview, toolbar and about
''' commands. The automation button writes text into the hosted document when that document belongs
''' to Word or Excel.
''' </summary>
Public Class Form1

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        If Dialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then

            ' Choices 1 to 5 map to the Word, Excel, PowerPoint, Visio and Project ProgIDs, and
            ' any other value creates nothing.
            If Dialog1.GetChooseType() = 1 Then
                AxEDOffice1.CreateNew("Word.Application")
            ElseIf Dialog1.GetChooseType() = 2 Then
                AxEDOffice1.CreateNew("Excel.Application")
            ElseIf Dialog1.GetChooseType() = 3 Then
                AxEDOffice1.CreateNew("PowerPoint.Application")
            ElseIf Dialog1.GetChooseType() = 4 Then
                AxEDOffice1.CreateNew("Visio.Application")
            ElseIf Dialog1.GetChooseType() = 5 Then
                AxEDOffice1.CreateNew("MSProject.Application")
            End If

        End If

    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        AxEDOffice1.OpenFileDialog()
    End Sub

    Private Sub btnSaveAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveAs.Click
        AxEDOffice1.SaveFileDialog()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        AxEDOffice1.CloseDoc()
    End Sub

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        AxEDOffice1.PrintDialog()

    End Sub

    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        AxEDOffice1.PrintPreview()
    End Sub

    Private Sub btnToolbars_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToolbars.Click
        ' Flips the control's toolbar visibility on each click.
        If AxEDOffice1.Toolbars Then
            AxEDOffice1.Toolbars = False
        Else
            AxEDOffice1.Toolbars = True
        End If
    End Sub

    Private Sub btnAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAbout.Click
        AxEDOffice1.AboutBox()
    End Sub

    Private Sub Automating_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Automating.Click
        Dim _wordApp As Object
        Dim _excelApp As Object
        Dim _sheet As Object

        ' The control's current ProgID selects the automation path, and for any other application
        ' nothing happens.
        If AxEDOffice1.GetCurrentProgID() = "Word.Application" Then
            _wordApp = AxEDOffice1.GetApplication()
            ' The objects are declared As Object, so these calls bind late. Word is reached
            ' through its application object, so the text is typed at the current selection.
            _wordApp.Selection.TypeText("This the First text")
        ElseIf AxEDOffice1.GetCurrentProgID() = "Excel.Application" Then
            ' Excel is reached through the active document, and Worksheets(1) is its first sheet,
            ' so the text lands in cell A2 there.
            _excelApp = AxEDOffice1.ActiveDocument()
            _sheet = _excelApp.Worksheets(1)
            _sheet.Range("A2").Value = "This is the First Text"
        End If
    End Sub
End Class
