<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Dialog1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.RadioButtonWord = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExcel = New System.Windows.Forms.RadioButton()
        Me.RadioButtonPpt = New System.Windows.Forms.RadioButton()
        Me.RadioButtonVisio = New System.Windows.Forms.RadioButton()
        Me.RadioButtonProject = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(21, 187)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 21)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(107, 187)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 21)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'RadioButtonWord
        '
        Me.RadioButtonWord.AutoSize = True
        Me.RadioButtonWord.Location = New System.Drawing.Point(23, 23)
        Me.RadioButtonWord.Name = "RadioButtonWord"
        Me.RadioButtonWord.Size = New System.Drawing.Size(113, 16)
        Me.RadioButtonWord.TabIndex = 1
        Me.RadioButtonWord.TabStop = True
        Me.RadioButtonWord.Text = "Microsoft Word "
        Me.RadioButtonWord.UseVisualStyleBackColor = True
        '
        'RadioButtonExcel
        '
        Me.RadioButtonExcel.AutoSize = True
        Me.RadioButtonExcel.Location = New System.Drawing.Point(23, 54)
        Me.RadioButtonExcel.Name = "RadioButtonExcel"
        Me.RadioButtonExcel.Size = New System.Drawing.Size(113, 16)
        Me.RadioButtonExcel.TabIndex = 2
        Me.RadioButtonExcel.TabStop = True
        Me.RadioButtonExcel.Text = "Microsoft Excel"
        Me.RadioButtonExcel.UseVisualStyleBackColor = True
        '
        'RadioButtonPpt
        '
        Me.RadioButtonPpt.AutoSize = True
        Me.RadioButtonPpt.Location = New System.Drawing.Point(23, 87)
        Me.RadioButtonPpt.Name = "RadioButtonPpt"
        Me.RadioButtonPpt.Size = New System.Drawing.Size(143, 16)
        Me.RadioButtonPpt.TabIndex = 3
        Me.RadioButtonPpt.TabStop = True
        Me.RadioButtonPpt.Text = "Microsoft PowerPoint"
        Me.RadioButtonPpt.UseVisualStyleBackColor = True
        '
        'RadioButtonVisio
        '
        Me.RadioButtonVisio.AutoSize = True
        Me.RadioButtonVisio.Location = New System.Drawing.Point(23, 120)
        Me.RadioButtonVisio.Name = "RadioButtonVisio"
        Me.RadioButtonVisio.Size = New System.Drawing.Size(113, 16)
        Me.RadioButtonVisio.TabIndex = 4
        Me.RadioButtonVisio.TabStop = True
        Me.RadioButtonVisio.Text = "Microsoft Visio"
        Me.RadioButtonVisio.UseVisualStyleBackColor = True
        '
        'RadioButtonProject
        '
        Me.RadioButtonProject.AutoSize = True
        Me.RadioButtonProject.Location = New System.Drawing.Point(23, 149)
        Me.RadioButtonProject.Name = "RadioButtonProject"
        Me.RadioButtonProject.Size = New System.Drawing.Size(131, 16)
        Me.RadioButtonProject.TabIndex = 5
        Me.RadioButtonProject.TabStop = True
        Me.RadioButtonProject.Text = "Microsoft  Project"
        Me.RadioButtonProject.UseVisualStyleBackColor = True
        '
        'Dialog1
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(206, 231)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.RadioButtonProject)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.RadioButtonVisio)
        Me.Controls.Add(Me.RadioButtonPpt)
        Me.Controls.Add(Me.RadioButtonExcel)
        Me.Controls.Add(Me.RadioButtonWord)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Dialog1"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Choose Program..."
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents RadioButtonWord As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonExcel As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonPpt As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonVisio As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonProject As System.Windows.Forms.RadioButton
End Class
