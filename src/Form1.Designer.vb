<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim cBlendItems1 As CustomControlsLib.cBlendItems = New CustomControlsLib.cBlendItems
        Dim cBlendItems2 As CustomControlsLib.cBlendItems = New CustomControlsLib.cBlendItems
        Dim DesignerRectTracker1 As CustomControlsLib.DesignerRectTracker = New CustomControlsLib.DesignerRectTracker
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Dim DesignerRectTracker2 As CustomControlsLib.DesignerRectTracker = New CustomControlsLib.DesignerRectTracker
        Me.gbox_Graph = New System.Windows.Forms.GroupBox
        Me.TrackBar3 = New CustomControlsLib.MyTrackBar
        Me.TrackBar2 = New CustomControlsLib.MyTrackBar
        Me.lbl_TrackInfo = New System.Windows.Forms.Label
        Me.TrackBar1 = New CustomControlsLib.MyTrackBar
        Me.pbox_Graph = New System.Windows.Forms.PictureBox
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.BTN_ChangeGraphType = New System.Windows.Forms.Button
        Me.BTN_SelectOptions = New System.Windows.Forms.Button
        Me.BTN_EditOptions = New System.Windows.Forms.Button
        Me.BTN_EditFile = New System.Windows.Forms.Button
        Me.BTN_SelectFile = New System.Windows.Forms.Button
        Me.BTN_FastDrawing = New System.Windows.Forms.Button
        Me.btn_SaveImage = New CustomControlsLib.MyButton
        Me.gbox_Graph.SuspendLayout()
        CType(Me.pbox_Graph, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbox_Graph
        '
        Me.gbox_Graph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.gbox_Graph.BackColor = System.Drawing.Color.Moccasin
        Me.gbox_Graph.Controls.Add(Me.TrackBar3)
        Me.gbox_Graph.Controls.Add(Me.TrackBar2)
        Me.gbox_Graph.Controls.Add(Me.lbl_TrackInfo)
        Me.gbox_Graph.Controls.Add(Me.TrackBar1)
        Me.gbox_Graph.Controls.Add(Me.pbox_Graph)
        Me.gbox_Graph.Font = New System.Drawing.Font("Arial", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gbox_Graph.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.gbox_Graph.Location = New System.Drawing.Point(8, 8)
        Me.gbox_Graph.Name = "gbox_Graph"
        Me.gbox_Graph.Size = New System.Drawing.Size(607, 234)
        Me.gbox_Graph.TabIndex = 4
        Me.gbox_Graph.TabStop = False
        Me.gbox_Graph.Text = "Title"
        '
        'TrackBar3
        '
        Me.TrackBar3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TrackBar3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackBar3.BorderRoundRectSize = New System.Drawing.Size(8, 8)
        Me.TrackBar3.DefaultValue = 1
        Me.TrackBar3.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrackBar3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TrackBar3.LargeChange = CType(5, UInteger)
        Me.TrackBar3.Location = New System.Drawing.Point(477, 207)
        Me.TrackBar3.Logaritmicity = 2.0!
        Me.TrackBar3.Minimum = 1
        Me.TrackBar3.Name = "TrackBar3"
        Me.TrackBar3.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TrackBar3.Size = New System.Drawing.Size(113, 17)
        Me.TrackBar3.SmallChange = CType(1, UInteger)
        Me.TrackBar3.SmartResolutionFigures = 1
        Me.TrackBar3.TabIndex = 220
        Me.TrackBar3.Text = "Smoothing"
        Me.TrackBar3.TextColor = System.Drawing.Color.Gray
        Me.TrackBar3.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
        Me.TrackBar3.ThumbSize = 16
        Me.TrackBar3.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar3.Value = 1
        Me.TrackBar3.Visible = False
        '
        'TrackBar2
        '
        Me.TrackBar2.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.TrackBar2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackBar2.BorderRoundRectSize = New System.Drawing.Size(8, 8)
        Me.TrackBar2.DefaultValue = 1
        Me.TrackBar2.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TrackBar2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.TrackBar2.LargeChange = CType(5, UInteger)
        Me.TrackBar2.Location = New System.Drawing.Point(16, 204)
        Me.TrackBar2.Logaritmicity = 2.0!
        Me.TrackBar2.Minimum = 1
        Me.TrackBar2.Name = "TrackBar2"
        Me.TrackBar2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TrackBar2.Size = New System.Drawing.Size(113, 17)
        Me.TrackBar2.SmallChange = CType(1, UInteger)
        Me.TrackBar2.SmartResolutionFigures = 1
        Me.TrackBar2.TabIndex = 219
        Me.TrackBar2.Text = "Smoothing"
        Me.TrackBar2.TextColor = System.Drawing.Color.Gray
        Me.TrackBar2.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
        Me.TrackBar2.ThumbSize = 16
        Me.TrackBar2.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar2.Value = 1
        Me.TrackBar2.Visible = False
        '
        'lbl_TrackInfo
        '
        Me.lbl_TrackInfo.AutoSize = True
        Me.lbl_TrackInfo.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lbl_TrackInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lbl_TrackInfo.Font = New System.Drawing.Font("Arial", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl_TrackInfo.Location = New System.Drawing.Point(210, 117)
        Me.lbl_TrackInfo.Name = "lbl_TrackInfo"
        Me.lbl_TrackInfo.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.lbl_TrackInfo.Size = New System.Drawing.Size(129, 28)
        Me.lbl_TrackInfo.TabIndex = 216
        Me.lbl_TrackInfo.Text = "lbl_TrackInfo"
        Me.lbl_TrackInfo.Visible = False
        '
        'TrackBar1
        '
        Me.TrackBar1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.TrackBar1.BorderRoundRectSize = New System.Drawing.Size(8, 8)
        Me.TrackBar1.LargeChange = CType(5, UInteger)
        Me.TrackBar1.Location = New System.Drawing.Point(186, 28)
        Me.TrackBar1.Logaritmicity = 1.0!
        Me.TrackBar1.Maximum = 1000
        Me.TrackBar1.Minimum = 1
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TrackBar1.Size = New System.Drawing.Size(191, 24)
        Me.TrackBar1.SmallChange = CType(1, UInteger)
        Me.TrackBar1.TabIndex = 218
        Me.TrackBar1.Text = "Visible area"
        Me.TrackBar1.TextColor = System.Drawing.Color.Gray
        Me.TrackBar1.ThumbRoundRectSize = New System.Drawing.Size(12, 12)
        Me.TrackBar1.ThumbSize = 16
        Me.TrackBar1.TickStyle = System.Windows.Forms.TickStyle.None
        Me.TrackBar1.Visible = False
        '
        'pbox_Graph
        '
        Me.pbox_Graph.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.pbox_Graph.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.pbox_Graph.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.pbox_Graph.Location = New System.Drawing.Point(8, 22)
        Me.pbox_Graph.Name = "pbox_Graph"
        Me.pbox_Graph.Size = New System.Drawing.Size(591, 204)
        Me.pbox_Graph.TabIndex = 3
        Me.pbox_Graph.TabStop = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.AutoSize = False
        Me.StatusStrip1.BackColor = System.Drawing.Color.Transparent
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 249)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(624, 32)
        Me.StatusStrip1.TabIndex = 12
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'BTN_ChangeGraphType
        '
        Me.BTN_ChangeGraphType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_ChangeGraphType.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_ChangeGraphType.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_ChangeGraphType.Location = New System.Drawing.Point(485, 251)
        Me.BTN_ChangeGraphType.Name = "BTN_ChangeGraphType"
        Me.BTN_ChangeGraphType.Size = New System.Drawing.Size(115, 23)
        Me.BTN_ChangeGraphType.TabIndex = 17
        Me.BTN_ChangeGraphType.Text = "Change graph type"
        Me.BTN_ChangeGraphType.UseVisualStyleBackColor = False
        '
        'BTN_SelectOptions
        '
        Me.BTN_SelectOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectOptions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_SelectOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_SelectOptions.Location = New System.Drawing.Point(163, 251)
        Me.BTN_SelectOptions.Name = "BTN_SelectOptions"
        Me.BTN_SelectOptions.Size = New System.Drawing.Size(111, 23)
        Me.BTN_SelectOptions.TabIndex = 16
        Me.BTN_SelectOptions.Text = "Select axis options"
        Me.BTN_SelectOptions.UseVisualStyleBackColor = False
        '
        'BTN_EditOptions
        '
        Me.BTN_EditOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_EditOptions.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_EditOptions.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_EditOptions.Location = New System.Drawing.Point(280, 251)
        Me.BTN_EditOptions.Name = "BTN_EditOptions"
        Me.BTN_EditOptions.Size = New System.Drawing.Size(94, 23)
        Me.BTN_EditOptions.TabIndex = 15
        Me.BTN_EditOptions.Text = "Edit axis options"
        Me.BTN_EditOptions.UseVisualStyleBackColor = False
        '
        'BTN_EditFile
        '
        Me.BTN_EditFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_EditFile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_EditFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_EditFile.Location = New System.Drawing.Point(87, 251)
        Me.BTN_EditFile.Name = "BTN_EditFile"
        Me.BTN_EditFile.Size = New System.Drawing.Size(59, 23)
        Me.BTN_EditFile.TabIndex = 14
        Me.BTN_EditFile.Text = "Edit file"
        Me.BTN_EditFile.UseVisualStyleBackColor = False
        '
        'BTN_SelectFile
        '
        Me.BTN_SelectFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BTN_SelectFile.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_SelectFile.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_SelectFile.Location = New System.Drawing.Point(8, 251)
        Me.BTN_SelectFile.Name = "BTN_SelectFile"
        Me.BTN_SelectFile.Size = New System.Drawing.Size(72, 23)
        Me.BTN_SelectFile.TabIndex = 13
        Me.BTN_SelectFile.Text = "Select file"
        Me.BTN_SelectFile.UseVisualStyleBackColor = False
        '
        'BTN_FastDrawing
        '
        Me.BTN_FastDrawing.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BTN_FastDrawing.BackColor = System.Drawing.Color.WhiteSmoke
        Me.BTN_FastDrawing.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.BTN_FastDrawing.Location = New System.Drawing.Point(389, 251)
        Me.BTN_FastDrawing.Name = "BTN_FastDrawing"
        Me.BTN_FastDrawing.Size = New System.Drawing.Size(88, 23)
        Me.BTN_FastDrawing.TabIndex = 18
        Me.BTN_FastDrawing.Text = "Fast drawing"
        Me.BTN_FastDrawing.UseVisualStyleBackColor = False
        '
        'btn_SaveImage
        '
        Me.btn_SaveImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        DesignerRectTracker1.IsActive = False
        DesignerRectTracker1.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker1.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_SaveImage.CenterPtTracker = DesignerRectTracker1
        cBlendItems1.iColor = New System.Drawing.Color() {System.Drawing.Color.AliceBlue, System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer)), System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))}
        cBlendItems1.iPoint = New Single() {0.0!, 0.01510574!, 0.5!, 1.0!}
        Me.btn_SaveImage.ColorFillBlend = cBlendItems1
        cBlendItems2.iColor = New System.Drawing.Color() {System.Drawing.Color.Red, System.Drawing.Color.Orange, System.Drawing.Color.Orange}
        cBlendItems2.iPoint = New Single() {0.0!, 0.5!, 1.0!}
        Me.btn_SaveImage.ColorFillBlendChecked = cBlendItems2
        Me.btn_SaveImage.ColorFillSolid = System.Drawing.Color.Silver
        Me.btn_SaveImage.ColorFillSolidChecked = System.Drawing.SystemColors.ControlDark
        Me.btn_SaveImage.Corners.All = CType(6, Short)
        Me.btn_SaveImage.Corners.LowerLeft = CType(6, Short)
        Me.btn_SaveImage.Corners.LowerRight = CType(6, Short)
        Me.btn_SaveImage.Corners.UpperLeft = CType(6, Short)
        Me.btn_SaveImage.Corners.UpperRight = CType(6, Short)
        Me.btn_SaveImage.FillType = CustomControlsLib.MyButton.eFillType.LinearVertical
        Me.btn_SaveImage.FillTypeChecked = CustomControlsLib.MyButton.eFillType.LinearHorizontal
        Me.btn_SaveImage.FocalPoints.CenterPtX = 0.5!
        Me.btn_SaveImage.FocalPoints.CenterPtY = 0.5!
        Me.btn_SaveImage.FocalPoints.FocusPtX = 0!
        Me.btn_SaveImage.FocalPoints.FocusPtY = 0!
        Me.btn_SaveImage.FocalPointsChecked.CenterPtX = 0.5!
        Me.btn_SaveImage.FocalPointsChecked.CenterPtY = 0.5!
        Me.btn_SaveImage.FocalPointsChecked.FocusPtX = 0!
        Me.btn_SaveImage.FocalPointsChecked.FocusPtY = 0!
        DesignerRectTracker2.IsActive = False
        DesignerRectTracker2.TrackerRectangle = CType(resources.GetObject("DesignerRectTracker2.TrackerRectangle"), System.Drawing.RectangleF)
        Me.btn_SaveImage.FocusPtTracker = DesignerRectTracker2
        Me.btn_SaveImage.Image = CType(resources.GetObject("btn_SaveImage.Image"), System.Drawing.Image)
        Me.btn_SaveImage.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_SaveImage.ImageIndex = 0
        Me.btn_SaveImage.ImageSize = New System.Drawing.Size(16, 16)
        Me.btn_SaveImage.Location = New System.Drawing.Point(492, 8)
        Me.btn_SaveImage.Name = "btn_SaveImage"
        Me.btn_SaveImage.Shape = CustomControlsLib.MyButton.eShape.Rectangle
        Me.btn_SaveImage.SideImage = Nothing
        Me.btn_SaveImage.SideImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btn_SaveImage.SideImageSize = New System.Drawing.Size(48, 48)
        Me.btn_SaveImage.Size = New System.Drawing.Size(117, 20)
        Me.btn_SaveImage.TabIndex = 19
        Me.btn_SaveImage.Text = "Save image as"
        Me.btn_SaveImage.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn_SaveImage.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btn_SaveImage.TextMargin = New System.Windows.Forms.Padding(0)
        Me.btn_SaveImage.TextShadow = System.Drawing.Color.Transparent
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Cornsilk
        Me.ClientSize = New System.Drawing.Size(624, 281)
        Me.Controls.Add(Me.btn_SaveImage)
        Me.Controls.Add(Me.BTN_FastDrawing)
        Me.Controls.Add(Me.BTN_ChangeGraphType)
        Me.Controls.Add(Me.BTN_SelectOptions)
        Me.Controls.Add(Me.BTN_EditOptions)
        Me.Controls.Add(Me.BTN_EditFile)
        Me.Controls.Add(Me.BTN_SelectFile)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.gbox_Graph)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(640, 320)
        Me.Name = "Form1"
        Me.Text = "Form1"
        Me.gbox_Graph.ResumeLayout(False)
        Me.gbox_Graph.PerformLayout()
        CType(Me.pbox_Graph, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbox_Graph As System.Windows.Forms.GroupBox
    Friend WithEvents pbox_Graph As PictureBox
    Friend WithEvents Timer1 As Timer
    Friend WithEvents StatusStrip1 As StatusStrip
    Friend WithEvents BTN_ChangeGraphType As Button
    Friend WithEvents BTN_SelectOptions As Button
    Friend WithEvents BTN_EditOptions As Button
    Friend WithEvents BTN_EditFile As Button
    Friend WithEvents BTN_SelectFile As Button
    Friend WithEvents lbl_TrackInfo As Label
    Friend WithEvents BTN_FastDrawing As Button
    Friend WithEvents TrackBar1 As CustomControlsLib.MyTrackBar
    Friend WithEvents TrackBar3 As CustomControlsLib.MyTrackBar
    Friend WithEvents TrackBar2 As CustomControlsLib.MyTrackBar
    Friend WithEvents btn_SaveImage As CustomControlsLib.MyButton
End Class
