<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Main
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.ExecuteButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.DateObj = New System.Windows.Forms.DateTimePicker()
        Me.DateTimeLbl = New System.Windows.Forms.Label()
        Me.StatusButton = New System.Windows.Forms.Button()
        Me.FeaturesBox = New System.Windows.Forms.ListBox()
        Me.FeaturesLbl = New System.Windows.Forms.Label()
        Me.EarlyReturnButton = New System.Windows.Forms.Button()
        Me.CurrBorrowLbl = New System.Windows.Forms.Label()
        Me.EndLbl = New System.Windows.Forms.Label()
        Me.IMSDIRlbl = New System.Windows.Forms.Label()
        Me.LMlbl = New System.Windows.Forms.Label()
        Me.IMSDIRvalLbl = New System.Windows.Forms.Label()
        Me.LMvalLbl = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ExecuteButton
        '
        Me.ExecuteButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.ExecuteButton.Location = New System.Drawing.Point(346, 23)
        Me.ExecuteButton.Name = "ExecuteButton"
        Me.ExecuteButton.Size = New System.Drawing.Size(59, 23)
        Me.ExecuteButton.TabIndex = 3
        Me.ExecuteButton.Text = "Set"
        Me.ExecuteButton.UseVisualStyleBackColor = True
        '
        'ClearButton
        '
        Me.ClearButton.Location = New System.Drawing.Point(346, 171)
        Me.ClearButton.Name = "ClearButton"
        Me.ClearButton.Size = New System.Drawing.Size(61, 23)
        Me.ClearButton.TabIndex = 4
        Me.ClearButton.Text = "Clear"
        Me.ClearButton.UseVisualStyleBackColor = True
        '
        'DateObj
        '
        Me.DateObj.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 12.0!)
        Me.DateObj.CustomFormat = "dd-MMM-yyyy HH:mm"
        Me.DateObj.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateObj.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateObj.Location = New System.Drawing.Point(170, 20)
        Me.DateObj.Name = "DateObj"
        Me.DateObj.Size = New System.Drawing.Size(137, 20)
        Me.DateObj.TabIndex = 11
        '
        'DateTimeLbl
        '
        Me.DateTimeLbl.AutoSize = True
        Me.DateTimeLbl.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.DateTimeLbl.Location = New System.Drawing.Point(12, 23)
        Me.DateTimeLbl.Name = "DateTimeLbl"
        Me.DateTimeLbl.Size = New System.Drawing.Size(152, 13)
        Me.DateTimeLbl.TabIndex = 12
        Me.DateTimeLbl.Text = "Borrow Period End Date/Time:"
        '
        'StatusButton
        '
        Me.StatusButton.Location = New System.Drawing.Point(282, 80)
        Me.StatusButton.Name = "StatusButton"
        Me.StatusButton.Size = New System.Drawing.Size(75, 23)
        Me.StatusButton.TabIndex = 13
        Me.StatusButton.Text = "Status"
        Me.StatusButton.UseVisualStyleBackColor = True
        '
        'FeaturesBox
        '
        Me.FeaturesBox.FormattingEnabled = True
        Me.FeaturesBox.Location = New System.Drawing.Point(15, 80)
        Me.FeaturesBox.Name = "FeaturesBox"
        Me.FeaturesBox.SelectionMode = System.Windows.Forms.SelectionMode.MultiSimple
        Me.FeaturesBox.Size = New System.Drawing.Size(195, 69)
        Me.FeaturesBox.TabIndex = 14
        '
        'FeaturesLbl
        '
        Me.FeaturesLbl.AutoSize = True
        Me.FeaturesLbl.Location = New System.Drawing.Point(12, 56)
        Me.FeaturesLbl.Name = "FeaturesLbl"
        Me.FeaturesLbl.Size = New System.Drawing.Size(117, 13)
        Me.FeaturesLbl.TabIndex = 15
        Me.FeaturesLbl.Text = "Features Checked Out:"
        '
        'EarlyReturnButton
        '
        Me.EarlyReturnButton.Location = New System.Drawing.Point(282, 126)
        Me.EarlyReturnButton.Name = "EarlyReturnButton"
        Me.EarlyReturnButton.Size = New System.Drawing.Size(75, 23)
        Me.EarlyReturnButton.TabIndex = 16
        Me.EarlyReturnButton.Text = "Return Early"
        Me.EarlyReturnButton.UseVisualStyleBackColor = True
        '
        'CurrBorrowLbl
        '
        Me.CurrBorrowLbl.AutoSize = True
        Me.CurrBorrowLbl.Location = New System.Drawing.Point(167, 176)
        Me.CurrBorrowLbl.Name = "CurrBorrowLbl"
        Me.CurrBorrowLbl.Size = New System.Drawing.Size(39, 13)
        Me.CurrBorrowLbl.TabIndex = 17
        Me.CurrBorrowLbl.Text = "Label1"
        '
        'EndLbl
        '
        Me.EndLbl.AutoSize = True
        Me.EndLbl.Location = New System.Drawing.Point(12, 176)
        Me.EndLbl.Name = "EndLbl"
        Me.EndLbl.Size = New System.Drawing.Size(156, 13)
        Me.EndLbl.TabIndex = 18
        Me.EndLbl.Text = "Current End Date/Time Setting:"
        '
        'IMSDIRlbl
        '
        Me.IMSDIRlbl.AutoSize = True
        Me.IMSDIRlbl.Location = New System.Drawing.Point(12, 210)
        Me.IMSDIRlbl.Name = "IMSDIRlbl"
        Me.IMSDIRlbl.Size = New System.Drawing.Size(127, 13)
        Me.IMSDIRlbl.TabIndex = 19
        Me.IMSDIRlbl.Text = "IMSDIR_LICENSE_FILE:"
        '
        'LMlbl
        '
        Me.LMlbl.AutoSize = True
        Me.LMlbl.Location = New System.Drawing.Point(12, 242)
        Me.LMlbl.Name = "LMlbl"
        Me.LMlbl.Size = New System.Drawing.Size(104, 13)
        Me.LMlbl.TabIndex = 20
        Me.LMlbl.Text = "LM_LICENSE_FILE:"
        '
        'IMSDIRvalLbl
        '
        Me.IMSDIRvalLbl.AutoSize = True
        Me.IMSDIRvalLbl.Location = New System.Drawing.Point(145, 210)
        Me.IMSDIRvalLbl.Name = "IMSDIRvalLbl"
        Me.IMSDIRvalLbl.Size = New System.Drawing.Size(39, 13)
        Me.IMSDIRvalLbl.TabIndex = 21
        Me.IMSDIRvalLbl.Text = "Label3"
        '
        'LMvalLbl
        '
        Me.LMvalLbl.AutoSize = True
        Me.LMvalLbl.Location = New System.Drawing.Point(145, 242)
        Me.LMvalLbl.Name = "LMvalLbl"
        Me.LMvalLbl.Size = New System.Drawing.Size(39, 13)
        Me.LMvalLbl.TabIndex = 22
        Me.LMvalLbl.Text = "Label4"
        '
        'Main
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(419, 264)
        Me.Controls.Add(Me.LMvalLbl)
        Me.Controls.Add(Me.IMSDIRvalLbl)
        Me.Controls.Add(Me.LMlbl)
        Me.Controls.Add(Me.IMSDIRlbl)
        Me.Controls.Add(Me.EndLbl)
        Me.Controls.Add(Me.CurrBorrowLbl)
        Me.Controls.Add(Me.EarlyReturnButton)
        Me.Controls.Add(Me.FeaturesLbl)
        Me.Controls.Add(Me.FeaturesBox)
        Me.Controls.Add(Me.StatusButton)
        Me.Controls.Add(Me.DateTimeLbl)
        Me.Controls.Add(Me.DateObj)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.ExecuteButton)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Main"
        Me.Text = "IMS Borrow Utility"
        Me.ResumeLayout(False)
        Me.PerformLayout()

End Sub
    Friend WithEvents ExecuteButton As System.Windows.Forms.Button
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents DateObj As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimeLbl As System.Windows.Forms.Label
    Friend WithEvents StatusButton As System.Windows.Forms.Button
    Friend WithEvents FeaturesBox As System.Windows.Forms.ListBox
    Friend WithEvents FeaturesLbl As System.Windows.Forms.Label
    Friend WithEvents EarlyReturnButton As System.Windows.Forms.Button
    Friend WithEvents CurrBorrowLbl As System.Windows.Forms.Label
    Friend WithEvents EndLbl As System.Windows.Forms.Label
    Friend WithEvents IMSDIRlbl As System.Windows.Forms.Label
    Friend WithEvents LMlbl As System.Windows.Forms.Label
    Friend WithEvents IMSDIRvalLbl As System.Windows.Forms.Label
    Friend WithEvents LMvalLbl As System.Windows.Forms.Label

End Class
