<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
        Me.bgPan = New System.Windows.Forms.Panel()
        Me.exportBtn = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.langCombo = New System.Windows.Forms.ComboBox()
        Me.SaveBtn = New System.Windows.Forms.Button()
        Me.LangItemsList = New System.Windows.Forms.ListBox()
        Me.langConvertHeadLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.EngItemsList = New System.Windows.Forms.ListBox()
        Me.langTxt = New System.Windows.Forms.TextBox()
        Me.engTxt = New System.Windows.Forms.TextBox()
        Me.langFileCombo = New System.Windows.Forms.ComboBox()
        Me.exportFileLab = New System.Windows.Forms.Label()
        Me.bgPan.SuspendLayout()
        Me.SuspendLayout()
        '
        'bgPan
        '
        Me.bgPan.Controls.Add(Me.exportBtn)
        Me.bgPan.Controls.Add(Me.Label4)
        Me.bgPan.Controls.Add(Me.langCombo)
        Me.bgPan.Controls.Add(Me.SaveBtn)
        Me.bgPan.Controls.Add(Me.LangItemsList)
        Me.bgPan.Controls.Add(Me.langConvertHeadLabel)
        Me.bgPan.Controls.Add(Me.Label3)
        Me.bgPan.Controls.Add(Me.Label2)
        Me.bgPan.Controls.Add(Me.Label1)
        Me.bgPan.Controls.Add(Me.EngItemsList)
        Me.bgPan.Controls.Add(Me.langTxt)
        Me.bgPan.Controls.Add(Me.engTxt)
        Me.bgPan.Controls.Add(Me.langFileCombo)
        Me.bgPan.Location = New System.Drawing.Point(-2, 0)
        Me.bgPan.Name = "bgPan"
        Me.bgPan.Size = New System.Drawing.Size(771, 400)
        Me.bgPan.TabIndex = 18
        '
        'exportBtn
        '
        Me.exportBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.exportBtn.Location = New System.Drawing.Point(524, 10)
        Me.exportBtn.Name = "exportBtn"
        Me.exportBtn.Size = New System.Drawing.Size(108, 31)
        Me.exportBtn.TabIndex = 30
        Me.exportBtn.Text = "Export"
        Me.exportBtn.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 13)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Select Language From Application"
        '
        'langCombo
        '
        Me.langCombo.FormattingEnabled = True
        Me.langCombo.Location = New System.Drawing.Point(16, 28)
        Me.langCombo.Name = "langCombo"
        Me.langCombo.Size = New System.Drawing.Size(241, 21)
        Me.langCombo.TabIndex = 28
        '
        'SaveBtn
        '
        Me.SaveBtn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SaveBtn.Location = New System.Drawing.Point(641, 10)
        Me.SaveBtn.Name = "SaveBtn"
        Me.SaveBtn.Size = New System.Drawing.Size(108, 31)
        Me.SaveBtn.TabIndex = 27
        Me.SaveBtn.Text = "Save"
        Me.SaveBtn.UseVisualStyleBackColor = True
        '
        'LangItemsList
        '
        Me.LangItemsList.FormattingEnabled = True
        Me.LangItemsList.Location = New System.Drawing.Point(266, 373)
        Me.LangItemsList.Name = "LangItemsList"
        Me.LangItemsList.Size = New System.Drawing.Size(241, 316)
        Me.LangItemsList.TabIndex = 22
        Me.LangItemsList.Visible = False
        '
        'langConvertHeadLabel
        '
        Me.langConvertHeadLabel.AutoSize = True
        Me.langConvertHeadLabel.Location = New System.Drawing.Point(514, 58)
        Me.langConvertHeadLabel.Name = "langConvertHeadLabel"
        Me.langConvertHeadLabel.Size = New System.Drawing.Size(161, 13)
        Me.langConvertHeadLabel.TabIndex = 26
        Me.langConvertHeadLabel.Text = "Edit Language Conversion Here:"
        Me.langConvertHeadLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(266, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(106, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Text = "Original English Text:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(16, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(169, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Select Text Item To Edit From List:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(266, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(191, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "Select Language File From Application."
        '
        'EngItemsList
        '
        Me.EngItemsList.FormattingEnabled = True
        Me.EngItemsList.Location = New System.Drawing.Point(16, 81)
        Me.EngItemsList.Name = "EngItemsList"
        Me.EngItemsList.Size = New System.Drawing.Size(241, 316)
        Me.EngItemsList.TabIndex = 21
        '
        'langTxt
        '
        Me.langTxt.Location = New System.Drawing.Point(514, 81)
        Me.langTxt.Multiline = True
        Me.langTxt.Name = "langTxt"
        Me.langTxt.Size = New System.Drawing.Size(241, 316)
        Me.langTxt.TabIndex = 20
        '
        'engTxt
        '
        Me.engTxt.Location = New System.Drawing.Point(266, 81)
        Me.engTxt.Multiline = True
        Me.engTxt.Name = "engTxt"
        Me.engTxt.ReadOnly = True
        Me.engTxt.Size = New System.Drawing.Size(241, 316)
        Me.engTxt.TabIndex = 19
        '
        'langFileCombo
        '
        Me.langFileCombo.FormattingEnabled = True
        Me.langFileCombo.Location = New System.Drawing.Point(266, 28)
        Me.langFileCombo.Name = "langFileCombo"
        Me.langFileCombo.Size = New System.Drawing.Size(241, 21)
        Me.langFileCombo.TabIndex = 18
        '
        'exportFileLab
        '
        Me.exportFileLab.AutoSize = True
        Me.exportFileLab.Location = New System.Drawing.Point(12, 403)
        Me.exportFileLab.Name = "exportFileLab"
        Me.exportFileLab.Size = New System.Drawing.Size(73, 13)
        Me.exportFileLab.TabIndex = 32
        Me.exportFileLab.Text = "Exporting File:"
        Me.exportFileLab.Visible = False
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(765, 419)
        Me.Controls.Add(Me.exportFileLab)
        Me.Controls.Add(Me.bgPan)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "WELROFEN Language Editor"
        Me.bgPan.ResumeLayout(False)
        Me.bgPan.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents bgPan As System.Windows.Forms.Panel
    Friend WithEvents exportBtn As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents langCombo As System.Windows.Forms.ComboBox
    Friend WithEvents SaveBtn As System.Windows.Forms.Button
    Friend WithEvents LangItemsList As System.Windows.Forms.ListBox
    Friend WithEvents langConvertHeadLabel As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents EngItemsList As System.Windows.Forms.ListBox
    Friend WithEvents langTxt As System.Windows.Forms.TextBox
    Friend WithEvents engTxt As System.Windows.Forms.TextBox
    Friend WithEvents langFileCombo As System.Windows.Forms.ComboBox
    Friend WithEvents exportFileLab As System.Windows.Forms.Label

End Class
