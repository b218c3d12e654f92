' Shows a modal choice among five radio buttons, each writing its own number from 1 to 5 into
' nType. OK or Cancel sets DialogResult and closes, and the caller reads the choice through
' GetChooseType.
Imports System.Windows.Forms

Public Class Dialog1

    ''' <summary>
    ''' Starts at 1, so 1 is returned if no radio handler runs.
    ''' </summary>
    Dim nType As Integer = 1

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Function GetChooseType() As Integer
        ' Closing leaves nType unchanged, so Cancel still returns the last choice and callers
        ' should check DialogResult first.
        GetChooseType = nType
    End Function

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checked is not tested, so unchecking a button also writes its number and the last handler to
    ''' run decides nType.
    ''' </summary>
    Private Sub RadioButtonWord_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonWord.CheckedChanged
        nType = 1
    End Sub

    Private Sub RadioButtonExcel_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonExcel.CheckedChanged
        nType = 2
    End Sub

    Private Sub RadioButtonPpt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonPpt.CheckedChanged
        nType = 3
    End Sub

    Private Sub RadioButtonVisio_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonVisio.CheckedChanged
        nType = 4
    End Sub

    Private Sub RadioButtonProject_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonProject.CheckedChanged
        nType = 5
    End Sub

    Private Sub Dialog1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
