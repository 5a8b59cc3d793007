<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OutputOptionsForm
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OutputOptionsForm))
        Me.Skip_Index_Tooltip = New System.Windows.Forms.ToolTip(Me.components)
        Me.TD_Folder_Browser = New System.Windows.Forms.FolderBrowserDialog()
        Me.FreqListFinder = New System.Windows.Forms.OpenFileDialog()
        Me.FrequencyCombinationSlider = New System.Windows.Forms.TrackBar()
        Me.Decrement_Checkbox = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Incorporation_Label = New System.Windows.Forms.Label()
        Me.AutoAdjustDecrements_Checkbox = New System.Windows.Forms.CheckBox()
        Me.PruneNgramsCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.PruneBaserateFloorBox = New System.Windows.Forms.TextBox()
        Me.PruneBaseratePassBox = New System.Windows.Forms.TextBox()
        Me.SkipIndexing_Checkbox = New System.Windows.Forms.CheckBox()
        Me.SubfolderSearch_Checkbox = New System.Windows.Forms.CheckBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IgnoreReadErrorsCheckbox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Send_Email_Checkbox = New System.Windows.Forms.CheckBox()
        Me.RoundingTextBox = New System.Windows.Forms.TextBox()
        Me.RoundingLabel = New System.Windows.Forms.Label()
        CType(Me.FrequencyCombinationSlider, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Skip_Index_Tooltip
        '
        Me.Skip_Index_Tooltip.AutoPopDelay = 20000
        Me.Skip_Index_Tooltip.InitialDelay = 500
        Me.Skip_Index_Tooltip.IsBalloon = True
        Me.Skip_Index_Tooltip.ReshowDelay = 100
        Me.Skip_Index_Tooltip.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.Skip_Index_Tooltip.ToolTipTitle = "Skip Folder Indexing"
        '
        'FreqListFinder
        '
        Me.FreqListFinder.FileName = "FreqList.csv"
        Me.FreqListFinder.RestoreDirectory = True
        Me.FreqListFinder.Title = "Frequency List File"
        '
        'FrequencyCombinationSlider
        '
        Me.FrequencyCombinationSlider.Location = New System.Drawing.Point(23, 68)
        Me.FrequencyCombinationSlider.Maximum = 20
        Me.FrequencyCombinationSlider.Minimum = 2
        Me.FrequencyCombinationSlider.Name = "FrequencyCombinationSlider"
        Me.FrequencyCombinationSlider.Size = New System.Drawing.Size(187, 45)
        Me.FrequencyCombinationSlider.TabIndex = 17
        Me.FrequencyCombinationSlider.Value = 10
        '
        'Decrement_Checkbox
        '
        Me.Decrement_Checkbox.AutoSize = True
        Me.Decrement_Checkbox.Location = New System.Drawing.Point(24, 101)
        Me.Decrement_Checkbox.Name = "Decrement_Checkbox"
        Me.Decrement_Checkbox.Size = New System.Drawing.Size(187, 17)
        Me.Decrement_Checkbox.TabIndex = 18
        Me.Decrement_Checkbox.Text = "Decrement Value After Each Pass"
        Me.Decrement_Checkbox.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(20, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(180, 20)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Freq. List Generation"
        '
        'Incorporation_Label
        '
        Me.Incorporation_Label.AutoSize = True
        Me.Incorporation_Label.Location = New System.Drawing.Point(21, 52)
        Me.Incorporation_Label.Name = "Incorporation_Label"
        Me.Incorporation_Label.Size = New System.Drawing.Size(148, 13)
        Me.Incorporation_Label.TabIndex = 20
        Me.Incorporation_Label.Text = "Items to Incorporate per Pass:"
        '
        'AutoAdjustDecrements_Checkbox
        '
        Me.AutoAdjustDecrements_Checkbox.AutoSize = True
        Me.AutoAdjustDecrements_Checkbox.Location = New System.Drawing.Point(24, 124)
        Me.AutoAdjustDecrements_Checkbox.Name = "AutoAdjustDecrements_Checkbox"
        Me.AutoAdjustDecrements_Checkbox.Size = New System.Drawing.Size(182, 17)
        Me.AutoAdjustDecrements_Checkbox.TabIndex = 21
        Me.AutoAdjustDecrements_Checkbox.Text = "Dynamically Adjust These Values"
        Me.AutoAdjustDecrements_Checkbox.UseVisualStyleBackColor = True
        '
        'PruneNgramsCheckbox
        '
        Me.PruneNgramsCheckbox.AutoSize = True
        Me.PruneNgramsCheckbox.Location = New System.Drawing.Point(23, 147)
        Me.PruneNgramsCheckbox.Name = "PruneNgramsCheckbox"
        Me.PruneNgramsCheckbox.Size = New System.Drawing.Size(166, 17)
        Me.PruneNgramsCheckbox.TabIndex = 33
        Me.PruneNgramsCheckbox.Text = "Prune Low Baserate N-Grams"
        Me.PruneNgramsCheckbox.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(21, 171)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 13)
        Me.Label6.TabIndex = 34
        Me.Label6.Text = "Words with frequencies less than"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(91, 194)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Starting at Pass #"
        '
        'PruneBaserateFloorBox
        '
        Me.PruneBaserateFloorBox.Enabled = False
        Me.PruneBaserateFloorBox.Location = New System.Drawing.Point(188, 168)
        Me.PruneBaserateFloorBox.MaxLength = 3
        Me.PruneBaserateFloorBox.Name = "PruneBaserateFloorBox"
        Me.PruneBaserateFloorBox.Size = New System.Drawing.Size(32, 20)
        Me.PruneBaserateFloorBox.TabIndex = 36
        Me.PruneBaserateFloorBox.Text = "0"
        Me.PruneBaserateFloorBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PruneBaseratePassBox
        '
        Me.PruneBaseratePassBox.Enabled = False
        Me.PruneBaseratePassBox.Location = New System.Drawing.Point(188, 191)
        Me.PruneBaseratePassBox.MaxLength = 3
        Me.PruneBaseratePassBox.Name = "PruneBaseratePassBox"
        Me.PruneBaseratePassBox.Size = New System.Drawing.Size(32, 20)
        Me.PruneBaseratePassBox.TabIndex = 37
        Me.PruneBaseratePassBox.Text = "0"
        Me.PruneBaseratePassBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SkipIndexing_Checkbox
        '
        Me.SkipIndexing_Checkbox.AutoSize = True
        Me.SkipIndexing_Checkbox.Location = New System.Drawing.Point(513, 202)
        Me.SkipIndexing_Checkbox.Name = "SkipIndexing_Checkbox"
        Me.SkipIndexing_Checkbox.Size = New System.Drawing.Size(163, 17)
        Me.SkipIndexing_Checkbox.TabIndex = 5
        Me.SkipIndexing_Checkbox.Text = """On The Fly"" Folder Indexing"
        Me.Skip_Index_Tooltip.SetToolTip(Me.SkipIndexing_Checkbox, "Skip_Index_Tooltip")
        Me.SkipIndexing_Checkbox.UseVisualStyleBackColor = True
        '
        'SubfolderSearch_Checkbox
        '
        Me.SubfolderSearch_Checkbox.AutoSize = True
        Me.SubfolderSearch_Checkbox.Location = New System.Drawing.Point(513, 226)
        Me.SubfolderSearch_Checkbox.Name = "SubfolderSearch_Checkbox"
        Me.SubfolderSearch_Checkbox.Size = New System.Drawing.Size(155, 17)
        Me.SubfolderSearch_Checkbox.TabIndex = 6
        Me.SubfolderSearch_Checkbox.Text = "Scan subfolders for .txt files"
        Me.SubfolderSearch_Checkbox.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(509, 170)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(165, 20)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = """Big Data"" Settings"
        '
        'IgnoreReadErrorsCheckbox
        '
        Me.IgnoreReadErrorsCheckbox.AutoSize = True
        Me.IgnoreReadErrorsCheckbox.Location = New System.Drawing.Point(513, 249)
        Me.IgnoreReadErrorsCheckbox.Name = "IgnoreReadErrorsCheckbox"
        Me.IgnoreReadErrorsCheckbox.Size = New System.Drawing.Size(205, 17)
        Me.IgnoreReadErrorsCheckbox.TabIndex = 23
        Me.IgnoreReadErrorsCheckbox.Text = "Skip files that cannot be opened/read"
        Me.IgnoreReadErrorsCheckbox.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(509, 300)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(121, 20)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Other Options"
        '
        'Send_Email_Checkbox
        '
        Me.Send_Email_Checkbox.AutoSize = True
        Me.Send_Email_Checkbox.Location = New System.Drawing.Point(513, 332)
        Me.Send_Email_Checkbox.Name = "Send_Email_Checkbox"
        Me.Send_Email_Checkbox.Size = New System.Drawing.Size(220, 17)
        Me.Send_Email_Checkbox.TabIndex = 41
        Me.Send_Email_Checkbox.Text = "Send Completion/Error Notification E-mail"
        Me.Send_Email_Checkbox.UseVisualStyleBackColor = True
        '
        'RoundingTextBox
        '
        Me.RoundingTextBox.Location = New System.Drawing.Point(426, 73)
        Me.RoundingTextBox.MaxLength = 2
        Me.RoundingTextBox.Name = "RoundingTextBox"
        Me.RoundingTextBox.Size = New System.Drawing.Size(32, 20)
        Me.RoundingTextBox.TabIndex = 25
        Me.RoundingTextBox.Text = "0"
        Me.RoundingTextBox.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'RoundingLabel
        '
        Me.RoundingLabel.AutoSize = True
        Me.RoundingLabel.Location = New System.Drawing.Point(259, 76)
        Me.RoundingLabel.Name = "RoundingLabel"
        Me.RoundingLabel.Size = New System.Drawing.Size(161, 13)
        Me.RoundingLabel.TabIndex = 27
        Me.RoundingLabel.Text = "Limit decimal places to (1 to 15) :"
        '
        'OutputOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(748, 387)
        Me.Controls.Add(Me.Send_Email_Checkbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.PruneBaseratePassBox)
        Me.Controls.Add(Me.PruneBaserateFloorBox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PruneNgramsCheckbox)
        Me.Controls.Add(Me.RoundingLabel)
        Me.Controls.Add(Me.RoundingTextBox)
        Me.Controls.Add(Me.IgnoreReadErrorsCheckbox)
        Me.Controls.Add(Me.AutoAdjustDecrements_Checkbox)
        Me.Controls.Add(Me.Incorporation_Label)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Decrement_Checkbox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SubfolderSearch_Checkbox)
        Me.Controls.Add(Me.SkipIndexing_Checkbox)
        Me.Controls.Add(Me.FrequencyCombinationSlider)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MaximumSize = New System.Drawing.Size(9999, 9999)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(750, 425)
        Me.Name = "OutputOptionsForm"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "MEH Input/Output Options"
        Me.TopMost = True
        CType(Me.FrequencyCombinationSlider, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Skip_Index_Tooltip As ToolTip
    Friend WithEvents TD_Folder_Browser As FolderBrowserDialog
    Friend WithEvents FreqListFinder As OpenFileDialog
    Friend WithEvents FrequencyCombinationSlider As TrackBar
    Friend WithEvents Decrement_Checkbox As CheckBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Incorporation_Label As Label
    Friend WithEvents AutoAdjustDecrements_Checkbox As CheckBox
    Friend WithEvents PruneNgramsCheckbox As CheckBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents PruneBaserateFloorBox As TextBox
    Friend WithEvents PruneBaseratePassBox As TextBox
    Friend WithEvents SkipIndexing_Checkbox As CheckBox
    Friend WithEvents SubfolderSearch_Checkbox As CheckBox
    Friend WithEvents Label2 As Label
    Friend WithEvents IgnoreReadErrorsCheckbox As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Send_Email_Checkbox As CheckBox
    Friend WithEvents RoundingTextBox As TextBox
    Friend WithEvents RoundingLabel As Label
End Class
