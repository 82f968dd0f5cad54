<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
    Inherits DevExpress.XtraEditors.XtraForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registration))
        Me.btnRegister = New DevExpress.XtraEditors.SimpleButton
        Me.btnCancel = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl1 = New DevExpress.XtraEditors.LabelControl
        Me.lblVersion = New DevExpress.XtraEditors.LabelControl
        Me.txtRegKey = New DevExpress.XtraEditors.TextEdit
        Me.RegFirstName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl4 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl3 = New DevExpress.XtraEditors.LabelControl
        Me.RegLastName = New DevExpress.XtraEditors.TextEdit
        Me.LabelControl5 = New DevExpress.XtraEditors.LabelControl
        Me.LabelControl6 = New DevExpress.XtraEditors.LabelControl
        Me.txtAnswerKey = New DevExpress.XtraEditors.TextEdit
        Me.btnShop = New DevExpress.XtraEditors.SimpleButton
        Me.LabelControl2 = New DevExpress.XtraEditors.LabelControl
        Me.btnSite = New DevExpress.XtraEditors.SimpleButton
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.txtRegKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegFirstName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.RegLastName.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAnswerKey.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnRegister
        '
        resources.ApplyResources(Me.btnRegister, "btnRegister")
        Me.btnRegister.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnRegister.Appearance.Options.UseFont = True
        Me.btnRegister.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnRegister.Name = "btnRegister"
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Appearance.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnCancel.Appearance.Options.UseFont = True
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Name = "btnCancel"
        '
        'LabelControl1
        '
        resources.ApplyResources(Me.LabelControl1, "LabelControl1")
        Me.LabelControl1.Name = "LabelControl1"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold)
        Me.lblVersion.Appearance.Options.UseFont = True
        Me.lblVersion.Name = "lblVersion"
        '
        'txtRegKey
        '
        resources.ApplyResources(Me.txtRegKey, "txtRegKey")
        Me.txtRegKey.Name = "txtRegKey"
        Me.txtRegKey.Properties.AccessibleDescription = resources.GetString("txtRegKey.Properties.AccessibleDescription")
        Me.txtRegKey.Properties.AccessibleName = resources.GetString("txtRegKey.Properties.AccessibleName")
        Me.txtRegKey.Properties.AutoHeight = CType(resources.GetObject("txtRegKey.Properties.AutoHeight"), Boolean)
        Me.txtRegKey.Properties.Mask.AutoComplete = CType(resources.GetObject("txtRegKey.Properties.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.txtRegKey.Properties.Mask.BeepOnError = CType(resources.GetObject("txtRegKey.Properties.Mask.BeepOnError"), Boolean)
        Me.txtRegKey.Properties.Mask.EditMask = resources.GetString("txtRegKey.Properties.Mask.EditMask")
        Me.txtRegKey.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtRegKey.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtRegKey.Properties.Mask.MaskType = CType(resources.GetObject("txtRegKey.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtRegKey.Properties.Mask.PlaceHolder = CType(resources.GetObject("txtRegKey.Properties.Mask.PlaceHolder"), Char)
        Me.txtRegKey.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtRegKey.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtRegKey.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtRegKey.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtRegKey.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtRegKey.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtRegKey.Properties.NullValuePrompt = resources.GetString("txtRegKey.Properties.NullValuePrompt")
        Me.txtRegKey.Properties.ReadOnly = True
        '
        'RegFirstName
        '
        resources.ApplyResources(Me.RegFirstName, "RegFirstName")
        Me.RegFirstName.Name = "RegFirstName"
        Me.RegFirstName.Properties.AccessibleDescription = resources.GetString("RegFirstName.Properties.AccessibleDescription")
        Me.RegFirstName.Properties.AccessibleName = resources.GetString("RegFirstName.Properties.AccessibleName")
        Me.RegFirstName.Properties.AutoHeight = CType(resources.GetObject("RegFirstName.Properties.AutoHeight"), Boolean)
        Me.RegFirstName.Properties.Mask.AutoComplete = CType(resources.GetObject("RegFirstName.Properties.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.RegFirstName.Properties.Mask.BeepOnError = CType(resources.GetObject("RegFirstName.Properties.Mask.BeepOnError"), Boolean)
        Me.RegFirstName.Properties.Mask.EditMask = resources.GetString("RegFirstName.Properties.Mask.EditMask")
        Me.RegFirstName.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("RegFirstName.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.RegFirstName.Properties.Mask.MaskType = CType(resources.GetObject("RegFirstName.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.RegFirstName.Properties.Mask.PlaceHolder = CType(resources.GetObject("RegFirstName.Properties.Mask.PlaceHolder"), Char)
        Me.RegFirstName.Properties.Mask.SaveLiteral = CType(resources.GetObject("RegFirstName.Properties.Mask.SaveLiteral"), Boolean)
        Me.RegFirstName.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("RegFirstName.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.RegFirstName.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("RegFirstName.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.RegFirstName.Properties.NullValuePrompt = resources.GetString("RegFirstName.Properties.NullValuePrompt")
        '
        'LabelControl4
        '
        resources.ApplyResources(Me.LabelControl4, "LabelControl4")
        Me.LabelControl4.Appearance.Options.UseTextOptions = True
        Me.LabelControl4.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl4.Name = "LabelControl4"
        '
        'LabelControl3
        '
        resources.ApplyResources(Me.LabelControl3, "LabelControl3")
        Me.LabelControl3.Appearance.Options.UseTextOptions = True
        Me.LabelControl3.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl3.Name = "LabelControl3"
        '
        'RegLastName
        '
        resources.ApplyResources(Me.RegLastName, "RegLastName")
        Me.RegLastName.Name = "RegLastName"
        Me.RegLastName.Properties.AccessibleDescription = resources.GetString("RegLastName.Properties.AccessibleDescription")
        Me.RegLastName.Properties.AccessibleName = resources.GetString("RegLastName.Properties.AccessibleName")
        Me.RegLastName.Properties.AutoHeight = CType(resources.GetObject("RegLastName.Properties.AutoHeight"), Boolean)
        Me.RegLastName.Properties.Mask.AutoComplete = CType(resources.GetObject("RegLastName.Properties.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.RegLastName.Properties.Mask.BeepOnError = CType(resources.GetObject("RegLastName.Properties.Mask.BeepOnError"), Boolean)
        Me.RegLastName.Properties.Mask.EditMask = resources.GetString("RegLastName.Properties.Mask.EditMask")
        Me.RegLastName.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("RegLastName.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.RegLastName.Properties.Mask.MaskType = CType(resources.GetObject("RegLastName.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.RegLastName.Properties.Mask.PlaceHolder = CType(resources.GetObject("RegLastName.Properties.Mask.PlaceHolder"), Char)
        Me.RegLastName.Properties.Mask.SaveLiteral = CType(resources.GetObject("RegLastName.Properties.Mask.SaveLiteral"), Boolean)
        Me.RegLastName.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("RegLastName.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.RegLastName.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("RegLastName.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.RegLastName.Properties.NullValuePrompt = resources.GetString("RegLastName.Properties.NullValuePrompt")
        '
        'LabelControl5
        '
        resources.ApplyResources(Me.LabelControl5, "LabelControl5")
        Me.LabelControl5.Appearance.Options.UseTextOptions = True
        Me.LabelControl5.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl5.Name = "LabelControl5"
        '
        'LabelControl6
        '
        resources.ApplyResources(Me.LabelControl6, "LabelControl6")
        Me.LabelControl6.Appearance.ForeColor = System.Drawing.Color.Red
        Me.LabelControl6.Appearance.Options.UseForeColor = True
        Me.LabelControl6.Appearance.Options.UseTextOptions = True
        Me.LabelControl6.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.LabelControl6.Name = "LabelControl6"
        '
        'txtAnswerKey
        '
        resources.ApplyResources(Me.txtAnswerKey, "txtAnswerKey")
        Me.txtAnswerKey.Name = "txtAnswerKey"
        Me.txtAnswerKey.Properties.AccessibleDescription = resources.GetString("txtAnswerKey.Properties.AccessibleDescription")
        Me.txtAnswerKey.Properties.AccessibleName = resources.GetString("txtAnswerKey.Properties.AccessibleName")
        Me.txtAnswerKey.Properties.AutoHeight = CType(resources.GetObject("txtAnswerKey.Properties.AutoHeight"), Boolean)
        Me.txtAnswerKey.Properties.Mask.AutoComplete = CType(resources.GetObject("txtAnswerKey.Properties.Mask.AutoComplete"), DevExpress.XtraEditors.Mask.AutoCompleteType)
        Me.txtAnswerKey.Properties.Mask.BeepOnError = CType(resources.GetObject("txtAnswerKey.Properties.Mask.BeepOnError"), Boolean)
        Me.txtAnswerKey.Properties.Mask.EditMask = resources.GetString("txtAnswerKey.Properties.Mask.EditMask")
        Me.txtAnswerKey.Properties.Mask.IgnoreMaskBlank = CType(resources.GetObject("txtAnswerKey.Properties.Mask.IgnoreMaskBlank"), Boolean)
        Me.txtAnswerKey.Properties.Mask.MaskType = CType(resources.GetObject("txtAnswerKey.Properties.Mask.MaskType"), DevExpress.XtraEditors.Mask.MaskType)
        Me.txtAnswerKey.Properties.Mask.PlaceHolder = CType(resources.GetObject("txtAnswerKey.Properties.Mask.PlaceHolder"), Char)
        Me.txtAnswerKey.Properties.Mask.SaveLiteral = CType(resources.GetObject("txtAnswerKey.Properties.Mask.SaveLiteral"), Boolean)
        Me.txtAnswerKey.Properties.Mask.ShowPlaceHolders = CType(resources.GetObject("txtAnswerKey.Properties.Mask.ShowPlaceHolders"), Boolean)
        Me.txtAnswerKey.Properties.Mask.UseMaskAsDisplayFormat = CType(resources.GetObject("txtAnswerKey.Properties.Mask.UseMaskAsDisplayFormat"), Boolean)
        Me.txtAnswerKey.Properties.NullValuePrompt = resources.GetString("txtAnswerKey.Properties.NullValuePrompt")
        '
        'btnShop
        '
        resources.ApplyResources(Me.btnShop, "btnShop")
        Me.btnShop.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnShop.Appearance.Options.UseFont = True
        Me.btnShop.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnShop.Name = "btnShop"
        '
        'LabelControl2
        '
        resources.ApplyResources(Me.LabelControl2, "LabelControl2")
        Me.LabelControl2.Name = "LabelControl2"
        '
        'btnSite
        '
        resources.ApplyResources(Me.btnSite, "btnSite")
        Me.btnSite.Appearance.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(204, Byte))
        Me.btnSite.Appearance.Options.UseFont = True
        Me.btnSite.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnSite.Name = "btnSite"
        '
        'PictureBox2
        '
        resources.ApplyResources(Me.PictureBox2, "PictureBox2")
        Me.PictureBox2.Image = Global.SoftKuB2.My.Resources.Resources.Cube48
        Me.PictureBox2.InitialImage = Global.SoftKuB2.My.Resources.Resources.Cube48
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Image = Global.SoftKuB2.My.Resources.Resources.SoftKuB
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'Registration
        '
        resources.ApplyResources(Me, "$this")
        Me.Appearance.BackColor = System.Drawing.Color.White
        Me.Appearance.Options.UseBackColor = True
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnCancel
        Me.Controls.Add(Me.btnSite)
        Me.Controls.Add(Me.LabelControl2)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.btnShop)
        Me.Controls.Add(Me.LabelControl6)
        Me.Controls.Add(Me.txtAnswerKey)
        Me.Controls.Add(Me.RegLastName)
        Me.Controls.Add(Me.LabelControl5)
        Me.Controls.Add(Me.LabelControl3)
        Me.Controls.Add(Me.RegFirstName)
        Me.Controls.Add(Me.LabelControl4)
        Me.Controls.Add(Me.txtRegKey)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.LabelControl1)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnRegister)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Registration"
        CType(Me.txtRegKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegFirstName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RegLastName.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAnswerKey.Properties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnRegister As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents btnCancel As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents LabelControl1 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents lblVersion As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtRegKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents RegFirstName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl4 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl3 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents RegLastName As DevExpress.XtraEditors.TextEdit
    Friend WithEvents LabelControl5 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents LabelControl6 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents txtAnswerKey As DevExpress.XtraEditors.TextEdit
    Friend WithEvents btnShop As DevExpress.XtraEditors.SimpleButton
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents LabelControl2 As DevExpress.XtraEditors.LabelControl
    Friend WithEvents btnSite As DevExpress.XtraEditors.SimpleButton
End Class
