Partial Class FrmDisplayData
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FrmDisplayData))
        Me.btnClose = New System.Windows.Forms.Button
        Me.DataDisplay = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.lblTitle = New System.Windows.Forms.Label
        Me.MultiColumnCombo1 = New MulColCombo.MultiColumnCombo
        Me.BtnLoadCodes = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        CType(Me.DataDisplay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.SkyBlue
        Me.btnClose.Location = New System.Drawing.Point(608, 360)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 40)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "Close Window"
        '
        'DataDisplay
        '
        Me.DataDisplay.ColumnInfo = "10,1,0,0,0,85,Columns:"
        Me.DataDisplay.Location = New System.Drawing.Point(16, 40)
        Me.DataDisplay.Name = "DataDisplay"
        Me.DataDisplay.Size = New System.Drawing.Size(680, 304)
        Me.DataDisplay.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Microsoft Sans Serif, 8.25pt;}" & vbTab & _
            "Fixed{BackColor:Control;ForeColor:ControlText;Border:Flat,1,ControlDark,Both;}" & vbTab & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & _
            "Frozen{BackColor:Beige;}" & vbTab & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.DataDisplay.TabIndex = 1
        '
        'lblTitle
        '
        Me.lblTitle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.Location = New System.Drawing.Point(208, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(488, 24)
        Me.lblTitle.TabIndex = 2
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MultiColumnCombo1
        '
        Me.MultiColumnCombo1.ColumnSize = "300,0"
        Me.MultiColumnCombo1.ColumnTitle = "Description,Code"
        Me.MultiColumnCombo1.DataFieldList = "Code"
        Me.MultiColumnCombo1.DataFieldToDisplay = "Description"
        Me.MultiColumnCombo1.DataSource = Nothing
        Me.MultiColumnCombo1.ItemsToDisplay = New String() {"Property Type,PRTYPE", "Property status,PRSTAT", "DC Application type,DCAPPTYP", "Application Status,DCSTAT", "DC Area Team,DCAREATM", "District Office,DISTOFF", "Invalidity Letter Code,DCINVD", "Reason clock Stopped,REASCLKSTP", "Local Library,LIBRARY", "Land Use Code,NLUCLS", "Actual Decision,DECSN", "Reason not Issued,REASSNNODEC", "Decision Type,DECTYPE"}
        Me.MultiColumnCombo1.Location = New System.Drawing.Point(8, 8)
        Me.MultiColumnCombo1.Name = "MultiColumnCombo1"
        Me.MultiColumnCombo1.RowsToDisplay = 13
        Me.MultiColumnCombo1.Size = New System.Drawing.Size(136, 24)
        Me.MultiColumnCombo1.TabIndex = 3
        Me.MultiColumnCombo1.Value = Nothing
        '
        'BtnLoadCodes
        '
        Me.BtnLoadCodes.BackColor = System.Drawing.Color.SkyBlue
        Me.BtnLoadCodes.Location = New System.Drawing.Point(160, 8)
        Me.BtnLoadCodes.Name = "BtnLoadCodes"
        Me.BtnLoadCodes.Size = New System.Drawing.Size(32, 24)
        Me.BtnLoadCodes.TabIndex = 4
        Me.BtnLoadCodes.Text = "Go"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 360)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(187, 37)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'FrmDisplayData
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(712, 406)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.BtnLoadCodes)
        Me.Controls.Add(Me.MultiColumnCombo1)
        Me.Controls.Add(Me.lblTitle)
        Me.Controls.Add(Me.DataDisplay)
        Me.Controls.Add(Me.btnClose)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FrmDisplayData"
        Me.Text = "Display Data"
        CType(Me.DataDisplay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents DataDisplay As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents MultiColumnCombo1 As MulColCombo.MultiColumnCombo
    Friend WithEvents BtnLoadCodes As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
