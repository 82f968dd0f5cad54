<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmExceptionMessageBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmExceptionMessageBox))
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.lblMessageText = New System.Windows.Forms.Label()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnCopyBuffer = New System.Windows.Forms.ToolStripButton()
        Me.btnDetail = New System.Windows.Forms.ToolStripButton()
        Me.MessagePictureBox = New System.Windows.Forms.PictureBox()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.MessagePictureBox, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonOk
        '
        Me.ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'lblMessageText
        '
        Me.lblMessageText.AutoEllipsis = True
        resources.ApplyResources(Me.lblMessageText, "lblMessageText")
        Me.lblMessageText.MaximumSize = New System.Drawing.Size(600, 0)
        Me.lblMessageText.Name = "lblMessageText"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnCopyBuffer, Me.btnDetail})
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'btnCopyBuffer
        '
        Me.btnCopyBuffer.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnCopyBuffer.Image = My.Resources.Resources.Copy16
        resources.ApplyResources(Me.btnCopyBuffer, "btnCopyBuffer")
        Me.btnCopyBuffer.Name = "btnCopyBuffer"
        '
        'btnDetail
        '
        Me.btnDetail.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnDetail.Image = My.Resources.Resources.Debug16
        resources.ApplyResources(Me.btnDetail, "btnDetail")
        Me.btnDetail.Name = "btnDetail"
        '
        'MessagePictureBox
        '
        resources.ApplyResources(Me.MessagePictureBox, "MessagePictureBox")
        Me.MessagePictureBox.Name = "MessagePictureBox"
        Me.MessagePictureBox.TabStop = False
        '
        'frmExceptionMessageBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MessagePictureBox)
        Me.Controls.Add(Me.lblMessageText)
        Me.Controls.Add(Me.ButtonOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmExceptionMessageBox"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.MessagePictureBox, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents lblMessageText As System.Windows.Forms.Label
    Friend WithEvents MessagePictureBox As System.Windows.Forms.PictureBox
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnCopyBuffer As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDetail As System.Windows.Forms.ToolStripButton
End Class
