<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class ÜbSchrift
    Inherits System.Windows.Forms.Form

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Plus_Headline As System.Windows.Forms.TextBox
    Friend WithEvents OK As System.Windows.Forms.Button

    ''' <summary>
    ''' Pressing Enter or OK closes the dialog with DialogResult.OK, and the typed headline stays in
    ''' Plus_Headline for the caller to read.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Plus_Headline = New System.Windows.Forms.TextBox()
        Me.OK = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Zusätzliche Überschrift"
        '
        'Plus_Headline
        '
        Me.Plus_Headline.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Plus_Headline.Location = New System.Drawing.Point(15, 35)
        Me.Plus_Headline.Name = "Plus_Headline"
        Me.Plus_Headline.Size = New System.Drawing.Size(360, 21)
        Me.Plus_Headline.TabIndex = 0
        '
        'OK
        '
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK.Location = New System.Drawing.Point(300, 68)
        Me.OK.Name = "OK"
        Me.OK.Size = New System.Drawing.Size(75, 23)
        Me.OK.TabIndex = 1
        Me.OK.Text = "OK"
        '
        'ÜbSchrift
        '
        Me.AcceptButton = Me.OK
        Me.ClientSize = New System.Drawing.Size(390, 103)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Plus_Headline)
        Me.Controls.Add(Me.OK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ÜbSchrift"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Überschrift"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub
End Class
