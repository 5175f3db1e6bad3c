<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Simple_Clock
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Simple_Clock))
        Me.Time_Label = New System.Windows.Forms.Label()
        Me.Main_Timer = New System.Windows.Forms.Timer(Me.components)
        Me.Date_Label = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'Time_Label
        '
        Me.Time_Label.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Time_Label.Font = New System.Drawing.Font("Arial", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Time_Label.Location = New System.Drawing.Point(12, 5)
        Me.Time_Label.Name = "Time_Label"
        Me.Time_Label.Size = New System.Drawing.Size(240, 78)
        Me.Time_Label.TabIndex = 0
        Me.Time_Label.Text = " "
        Me.Time_Label.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Main_Timer
        '
        Me.Main_Timer.Interval = 500
        '
        'Date_Label
        '
        Me.Date_Label.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Date_Label.Font = New System.Drawing.Font("Arial", 18.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Date_Label.Location = New System.Drawing.Point(18, 78)
        Me.Date_Label.Name = "Date_Label"
        Me.Date_Label.Size = New System.Drawing.Size(238, 37)
        Me.Date_Label.TabIndex = 1
        Me.Date_Label.Text = " "
        Me.Date_Label.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Simple_Clock
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(264, 124)
        Me.Controls.Add(Me.Date_Label)
        Me.Controls.Add(Me.Time_Label)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(272, 158)
        Me.Name = "Simple_Clock"
        Me.Text = "Simple Clock"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Time_Label As System.Windows.Forms.Label
    Friend WithEvents Main_Timer As System.Windows.Forms.Timer
    Friend WithEvents Date_Label As System.Windows.Forms.Label

End Class
