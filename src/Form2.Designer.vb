<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form2
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla  nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form2))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_Help = New System.Windows.Forms.CheckBox()
        Me.chk_Undo = New System.Windows.Forms.CheckBox()
        Me.chk_Redo = New System.Windows.Forms.CheckBox()
        Me.chk_Comment = New System.Windows.Forms.CheckBox()
        Me.chk_Uncomment = New System.Windows.Forms.CheckBox()
        Me.TextBox1 = New SelteNex.SimpleRTB()
        Me.Timer100ms = New System.Windows.Forms.Timer(Me.components)
        Me.chk_Load = New System.Windows.Forms.CheckBox()
        Me.chk_Save = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Moccasin
        Me.GroupBox1.Controls.Add(Me.chk_Load)
        Me.GroupBox1.Controls.Add(Me.chk_Save)
        Me.GroupBox1.Controls.Add(Me.chk_Help)
        Me.GroupBox1.Controls.Add(Me.chk_Undo)
        Me.GroupBox1.Controls.Add(Me.chk_Redo)
        Me.GroupBox1.Controls.Add(Me.chk_Comment)
        Me.GroupBox1.Controls.Add(Me.chk_Uncomment)
        Me.GroupBox1.Controls.Add(Me.TextBox1)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 9)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(785, 432)
        Me.GroupBox1.TabIndex = 69
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Axis options"
        '
        'chk_Help
        '
        Me.chk_Help.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Help.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Help.AutoCheck = False
        Me.chk_Help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Help.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Help.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Help.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Help.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Help.ForeColor = System.Drawing.Color.Black
        Me.chk_Help.Image = CType(resources.GetObject("chk_Help.Image"), System.Drawing.Image)
        Me.chk_Help.Location = New System.Drawing.Point(735, 1)
        Me.chk_Help.Name = "chk_Help"
        Me.chk_Help.Size = New System.Drawing.Size(32, 19)
        Me.chk_Help.TabIndex = 244
        Me.chk_Help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Help.UseVisualStyleBackColor = False
        '
        'chk_Undo
        '
        Me.chk_Undo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Undo.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Undo.AutoCheck = False
        Me.chk_Undo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Undo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Undo.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Undo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Undo.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Undo.ForeColor = System.Drawing.Color.Black
        Me.chk_Undo.Image = CType(resources.GetObject("chk_Undo.Image"), System.Drawing.Image)
        Me.chk_Undo.Location = New System.Drawing.Point(682, 1)
        Me.chk_Undo.Name = "chk_Undo"
        Me.chk_Undo.Size = New System.Drawing.Size(21, 19)
        Me.chk_Undo.TabIndex = 243
        Me.chk_Undo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Undo.UseVisualStyleBackColor = False
        '
        'chk_Redo
        '
        Me.chk_Redo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Redo.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Redo.AutoCheck = False
        Me.chk_Redo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Redo.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Redo.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Redo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Redo.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Redo.ForeColor = System.Drawing.Color.Black
        Me.chk_Redo.Image = CType(resources.GetObject("chk_Redo.Image"), System.Drawing.Image)
        Me.chk_Redo.Location = New System.Drawing.Point(706, 1)
        Me.chk_Redo.Name = "chk_Redo"
        Me.chk_Redo.Size = New System.Drawing.Size(21, 19)
        Me.chk_Redo.TabIndex = 242
        Me.chk_Redo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Redo.UseVisualStyleBackColor = False
        '
        'chk_Comment
        '
        Me.chk_Comment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Comment.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Comment.AutoCheck = False
        Me.chk_Comment.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Comment.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Comment.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Comment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Comment.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Comment.ForeColor = System.Drawing.Color.Black
        Me.chk_Comment.Image = CType(resources.GetObject("chk_Comment.Image"), System.Drawing.Image)
        Me.chk_Comment.Location = New System.Drawing.Point(627, 1)
        Me.chk_Comment.Name = "chk_Comment"
        Me.chk_Comment.Size = New System.Drawing.Size(21, 19)
        Me.chk_Comment.TabIndex = 241
        Me.chk_Comment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Comment.UseVisualStyleBackColor = False
        '
        'chk_Uncomment
        '
        Me.chk_Uncomment.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Uncomment.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Uncomment.AutoCheck = False
        Me.chk_Uncomment.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Uncomment.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Uncomment.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Uncomment.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Uncomment.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Uncomment.ForeColor = System.Drawing.Color.Black
        Me.chk_Uncomment.Image = CType(resources.GetObject("chk_Uncomment.Image"), System.Drawing.Image)
        Me.chk_Uncomment.Location = New System.Drawing.Point(651, 1)
        Me.chk_Uncomment.Name = "chk_Uncomment"
        Me.chk_Uncomment.Size = New System.Drawing.Size(21, 19)
        Me.chk_Uncomment.TabIndex = 240
        Me.chk_Uncomment.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Uncomment.UseVisualStyleBackColor = False
        '
        'TextBox1
        '
        Me.TextBox1.AcceptsTab = True
        Me.TextBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TextBox1.Font = New System.Drawing.Font("Courier New", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextBox1.HideSelection = False
        Me.TextBox1.Location = New System.Drawing.Point(13, 24)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.TextBox1.Size = New System.Drawing.Size(757, 393)
        Me.TextBox1.TabIndex = 77
        Me.TextBox1.Text = ""
        '
        'Timer100ms
        '
        '
        'chk_Load
        '
        Me.chk_Load.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Load.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Load.AutoCheck = False
        Me.chk_Load.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Load.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Load.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Load.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Load.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Load.ForeColor = System.Drawing.Color.Black
        Me.chk_Load.Image = CType(resources.GetObject("chk_Load.Image"), System.Drawing.Image)
        Me.chk_Load.Location = New System.Drawing.Point(560, 1)
        Me.chk_Load.Name = "chk_Load"
        Me.chk_Load.Size = New System.Drawing.Size(27, 19)
        Me.chk_Load.TabIndex = 246
        Me.chk_Load.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Load.UseVisualStyleBackColor = False
        '
        'chk_Save
        '
        Me.chk_Save.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chk_Save.Appearance = System.Windows.Forms.Appearance.Button
        Me.chk_Save.AutoCheck = False
        Me.chk_Save.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Save.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.chk_Save.FlatAppearance.CheckedBackColor = System.Drawing.Color.Orange
        Me.chk_Save.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chk_Save.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chk_Save.ForeColor = System.Drawing.Color.Black
        Me.chk_Save.Image = CType(resources.GetObject("chk_Save.Image"), System.Drawing.Image)
        Me.chk_Save.Location = New System.Drawing.Point(590, 1)
        Me.chk_Save.Name = "chk_Save"
        Me.chk_Save.Size = New System.Drawing.Size(27, 19)
        Me.chk_Save.TabIndex = 245
        Me.chk_Save.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chk_Save.UseVisualStyleBackColor = False
        '
        'Form2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(802, 450)
        Me.Controls.Add(Me.GroupBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(800, 240)
        Me.Name = "Form2"
        Me.Opacity = 0R
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Form2"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As SelteNex.SimpleRTB
    Friend WithEvents chk_Undo As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Redo As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Comment As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Uncomment As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Help As System.Windows.Forms.CheckBox
    Friend WithEvents Timer100ms As System.Windows.Forms.Timer
    Friend WithEvents chk_Load As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Save As System.Windows.Forms.CheckBox
End Class
