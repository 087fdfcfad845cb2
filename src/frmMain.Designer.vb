<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerNonUserCode()> Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    Public WithEvents msMain As System.Windows.Forms.MenuStrip
    Public WithEvents tsmRadio As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmReadRadio As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmRadioInfo As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmHelp As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmQ_Series As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents tsmNXDN_Series As System.Windows.Forms.ToolStripMenuItem
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.msMain = New System.Windows.Forms.MenuStrip
        Me.tsmRadio = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmReadRadio = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmRadioInfo = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmHelp = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmQ_Series = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmNXDN_Series = New System.Windows.Forms.ToolStripMenuItem
        Me.msMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'msMain
        '
        Me.msMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmRadio, Me.tsmHelp})
        Me.msMain.Name = "msMain"
        '
        'tsmRadio
        '
        Me.tsmRadio.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmReadRadio, Me.tsmRadioInfo})
        Me.tsmRadio.Name = "tsmRadio"
        Me.tsmRadio.Text = "&Radio"
        '
        'tsmReadRadio
        '
        Me.tsmReadRadio.Name = "tsmReadRadio"
        Me.tsmReadRadio.Text = "Read Radio"
        '
        'tsmRadioInfo
        '
        Me.tsmRadioInfo.Name = "tsmRadioInfo"
        Me.tsmRadioInfo.Text = "Radio Information"
        '
        'tsmHelp
        '
        Me.tsmHelp.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmQ_Series, Me.tsmNXDN_Series})
        Me.tsmHelp.Name = "tsmHelp"
        Me.tsmHelp.Text = "&Help"
        '
        'tsmQ_Series
        '
        Me.tsmQ_Series.Name = "tsmQ_Series"
        Me.tsmQ_Series.Text = "Q-Series"
        '
        'tsmNXDN_Series
        '
        Me.tsmNXDN_Series.Name = "tsmNXDN_Series"
        Me.tsmNXDN_Series.Text = "NXDN Series"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(480, 300)
        Me.Controls.Add(Me.msMain)
        Me.MainMenuStrip = Me.msMain
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Radio Programmer"
        Me.msMain.ResumeLayout(False)
        Me.msMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
#End Region
End Class
