Partial Class Form1
    Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
	Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents ListBox2 As System.Windows.Forms.ListBox
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents btnAdd1 As System.Windows.Forms.Button
	Friend WithEvents btnAdd4 As System.Windows.Forms.Button
	Friend WithEvents btnAdd3 As System.Windows.Forms.Button
	Friend WithEvents btnAdd2 As System.Windows.Forms.Button
	Friend WithEvents btnAdd5 As System.Windows.Forms.Button
	Friend WithEvents btnAdd6 As System.Windows.Forms.Button
	Friend WithEvents btnAdd7 As System.Windows.Forms.Button
	Friend WithEvents btnDelete As System.Windows.Forms.Button
	Friend WithEvents btnAddNew As System.Windows.Forms.Button
	Friend WithEvents btnAdd9 As System.Windows.Forms.Button
	Friend WithEvents btnAdd8 As System.Windows.Forms.Button
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents ListBox3 As System.Windows.Forms.ListBox
	Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItem1 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem5 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem6 As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem9 As System.Windows.Forms.MenuItem
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents btnSrtLname As System.Windows.Forms.Button
    Friend WithEvents btnSrtFname As System.Windows.Forms.Button
    Friend WithEvents btnSrtSchool As System.Windows.Forms.Button
    Friend WithEvents btnSrtGrade As System.Windows.Forms.Button
    Friend WithEvents btnSrtID As System.Windows.Forms.Button
    Friend WithEvents btnSrtRate As System.Windows.Forms.Button
    Friend WithEvents btnSrtSection As System.Windows.Forms.Button
    Friend WithEvents btnSrtIn As System.Windows.Forms.Button
    Friend WithEvents btnSrtPaid As System.Windows.Forms.Button
    Friend WithEvents lblTotPaid As System.Windows.Forms.Label
    Friend WithEvents lblTotIn As System.Windows.Forms.Label
    Friend WithEvents mnuHelp As System.Windows.Forms.MenuItem
    Friend WithEvents mnuNew As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem4 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuAllcodes As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem3 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuOpen As System.Windows.Forms.MenuItem
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents mnuUpdateRatings As System.Windows.Forms.MenuItem
    Friend WithEvents mnuSave As System.Windows.Forms.MenuItem
    Friend WithEvents mnuGetRatings As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItem2 As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExit As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportWin As System.Windows.Forms.MenuItem
    Friend WithEvents mnuExportDOS As System.Windows.Forms.MenuItem

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.ListBox1 = New System.Windows.Forms.ListBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.ListBox2 = New System.Windows.Forms.ListBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.btnAdd1 = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnAddNew = New System.Windows.Forms.Button
        Me.btnAdd4 = New System.Windows.Forms.Button
        Me.btnAdd9 = New System.Windows.Forms.Button
        Me.btnAdd3 = New System.Windows.Forms.Button
        Me.btnAdd2 = New System.Windows.Forms.Button
        Me.btnAdd5 = New System.Windows.Forms.Button
        Me.btnAdd6 = New System.Windows.Forms.Button
        Me.btnAdd7 = New System.Windows.Forms.Button
        Me.btnAdd8 = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.ListBox3 = New System.Windows.Forms.ListBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.MainMenu1 = New System.Windows.Forms.MainMenu
        Me.MenuItem1 = New System.Windows.Forms.MenuItem
        Me.mnuNew = New System.Windows.Forms.MenuItem
        Me.mnuOpen = New System.Windows.Forms.MenuItem
        Me.mnuSave = New System.Windows.Forms.MenuItem
        Me.MenuItem5 = New System.Windows.Forms.MenuItem
        Me.MenuItem6 = New System.Windows.Forms.MenuItem
        Me.mnuExportDOS = New System.Windows.Forms.MenuItem
        Me.mnuExportWin = New System.Windows.Forms.MenuItem
        Me.MenuItem9 = New System.Windows.Forms.MenuItem
        Me.mnuExit = New System.Windows.Forms.MenuItem
        Me.MenuItem2 = New System.Windows.Forms.MenuItem
        Me.mnuGetRatings = New System.Windows.Forms.MenuItem
        Me.mnuUpdateRatings = New System.Windows.Forms.MenuItem
        Me.MenuItem3 = New System.Windows.Forms.MenuItem
        Me.mnuAllcodes = New System.Windows.Forms.MenuItem
        Me.MenuItem4 = New System.Windows.Forms.MenuItem
        Me.mnuAbout = New System.Windows.Forms.MenuItem
        Me.mnuHelp = New System.Windows.Forms.MenuItem
        Me.Button2 = New System.Windows.Forms.Button
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnSrtLname = New System.Windows.Forms.Button
        Me.btnSrtFname = New System.Windows.Forms.Button
        Me.btnSrtSchool = New System.Windows.Forms.Button
        Me.btnSrtGrade = New System.Windows.Forms.Button
        Me.btnSrtID = New System.Windows.Forms.Button
        Me.btnSrtRate = New System.Windows.Forms.Button
        Me.btnSrtSection = New System.Windows.Forms.Button
        Me.btnSrtIn = New System.Windows.Forms.Button
        Me.btnSrtPaid = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.lblTotIn = New System.Windows.Forms.Label
        Me.lblTotPaid = New System.Windows.Forms.Label
        Me.SuspendLayout()
        Me.ListBox1.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox1.ItemHeight = 14
        Me.ListBox1.Location = New System.Drawing.Point(16, 152)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(576, 172)
        Me.ListBox1.TabIndex = 0
        Me.Label1.Font = New System.Drawing.Font("Monotype Corsiva", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(232, 32)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Registration Program"
        Me.TextBox1.Location = New System.Drawing.Point(16, 72)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(176, 20)
        Me.TextBox1.TabIndex = 2
        Me.TextBox1.Text = ""
        Me.TextBox2.Location = New System.Drawing.Point(368, 72)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(72, 20)
        Me.TextBox2.TabIndex = 3
        Me.TextBox2.Text = ""
        Me.Label2.Location = New System.Drawing.Point(16, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(160, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Select by Last Name"
        Me.Label3.Location = New System.Drawing.Point(368, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(120, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Select by School Code"
        Me.ListBox2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox2.ItemHeight = 14
        Me.ListBox2.Location = New System.Drawing.Point(16, 400)
        Me.ListBox2.Name = "ListBox2"
        Me.ListBox2.Size = New System.Drawing.Size(640, 186)
        Me.ListBox2.TabIndex = 6
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(16, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(200, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Database"
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 368)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(200, 16)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Tournament"
        Me.btnAdd1.Location = New System.Drawing.Point(16, 328)
        Me.btnAdd1.Name = "btnAdd1"
        Me.btnAdd1.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd1.TabIndex = 9
        Me.btnAdd1.Text = "Add to Section 1"
        Me.btnDelete.Location = New System.Drawing.Point(656, 400)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(64, 32)
        Me.btnDelete.TabIndex = 10
        Me.btnDelete.Text = "Delete"
        Me.btnAddNew.Location = New System.Drawing.Point(656, 432)
        Me.btnAddNew.Name = "btnAddNew"
        Me.btnAddNew.Size = New System.Drawing.Size(64, 32)
        Me.btnAddNew.TabIndex = 11
        Me.btnAddNew.Text = "New"
        Me.btnAdd4.Location = New System.Drawing.Point(208, 328)
        Me.btnAdd4.Name = "btnAdd4"
        Me.btnAdd4.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd4.TabIndex = 12
        Me.btnAdd4.Text = "Add to Section 4"
        Me.btnAdd9.Location = New System.Drawing.Point(528, 328)
        Me.btnAdd9.Name = "btnAdd9"
        Me.btnAdd9.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd9.TabIndex = 13
        Me.btnAdd9.Text = "Add to Section 9"
        Me.btnAdd3.Location = New System.Drawing.Point(144, 328)
        Me.btnAdd3.Name = "btnAdd3"
        Me.btnAdd3.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd3.TabIndex = 14
        Me.btnAdd3.Text = "Add to Section 3"
        Me.btnAdd2.Location = New System.Drawing.Point(80, 328)
        Me.btnAdd2.Name = "btnAdd2"
        Me.btnAdd2.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd2.TabIndex = 15
        Me.btnAdd2.Text = "Add to Section 2"
        Me.btnAdd5.Location = New System.Drawing.Point(272, 328)
        Me.btnAdd5.Name = "btnAdd5"
        Me.btnAdd5.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd5.TabIndex = 16
        Me.btnAdd5.Text = "Add to Section 5"
        Me.btnAdd6.Location = New System.Drawing.Point(336, 328)
        Me.btnAdd6.Name = "btnAdd6"
        Me.btnAdd6.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd6.TabIndex = 17
        Me.btnAdd6.Text = "Add to Section 6"
        Me.btnAdd7.Location = New System.Drawing.Point(400, 328)
        Me.btnAdd7.Name = "btnAdd7"
        Me.btnAdd7.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd7.TabIndex = 18
        Me.btnAdd7.Text = "Add to Section 7"
        Me.btnAdd8.Location = New System.Drawing.Point(464, 328)
        Me.btnAdd8.Name = "btnAdd8"
        Me.btnAdd8.Size = New System.Drawing.Size(64, 40)
        Me.btnAdd8.TabIndex = 19
        Me.btnAdd8.Text = "Add to Section 8"
        Me.Label6.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(16, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(568, 16)
        Me.Label6.TabIndex = 20
        Me.Label6.Text = "Last Name                 First Name                Sch Gr  ID#  Rate"
        Me.Label7.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(16, 384)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(616, 16)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Last Name                 First Name                Sch Gr  ID#  Rate  Section  In?  Paid"
        Me.Label8.Location = New System.Drawing.Point(568, 8)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 22
        Me.Label8.Text = "Number in Each Section"
        Me.ListBox3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ListBox3.ItemHeight = 14
        Me.ListBox3.Location = New System.Drawing.Point(608, 32)
        Me.ListBox3.Name = "ListBox3"
        Me.ListBox3.Size = New System.Drawing.Size(88, 144)
        Me.ListBox3.TabIndex = 24
        Me.Button1.BackColor = System.Drawing.SystemColors.Desktop
        Me.Button1.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button1.Location = New System.Drawing.Point(656, 496)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(112, 48)
        Me.Button1.TabIndex = 25
        Me.Button1.Text = "Export to SwissSys Club File (Windows) Format"
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItem1, Me.MenuItem2, Me.MenuItem3, Me.MenuItem4})
        Me.MenuItem1.Index = 0
        Me.MenuItem1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuNew, Me.mnuOpen, Me.mnuSave, Me.MenuItem5, Me.MenuItem6, Me.MenuItem9, Me.mnuExit})
        Me.MenuItem1.Text = "&File"
        Me.mnuNew.Index = 0
        Me.mnuNew.Text = "&New"
        Me.mnuOpen.Index = 1
        Me.mnuOpen.Text = "&Open"
        Me.mnuSave.Index = 2
        Me.mnuSave.Text = "&Save"
        Me.MenuItem5.Index = 3
        Me.MenuItem5.Text = "-"
        Me.MenuItem6.Index = 4
        Me.MenuItem6.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuExportDOS, Me.mnuExportWin})
        Me.MenuItem6.Text = "Export"
        Me.mnuExportDOS.Index = 0
        Me.mnuExportDOS.Text = "Export &DOS"
        Me.mnuExportWin.Index = 1
        Me.mnuExportWin.Text = "Export &Windows"
        Me.MenuItem9.Index = 5
        Me.MenuItem9.Text = "-"
        Me.mnuExit.Index = 6
        Me.mnuExit.Text = "E&xit"
        Me.MenuItem2.Index = 1
        Me.MenuItem2.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuGetRatings, Me.mnuUpdateRatings})
        Me.MenuItem2.Text = "&Ratings"
        Me.mnuGetRatings.Index = 0
        Me.mnuGetRatings.Text = "Get&Ratings"
        Me.mnuUpdateRatings.Index = 1
        Me.mnuUpdateRatings.Text = "&UpdateRatings"
        Me.MenuItem3.Index = 2
        Me.MenuItem3.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAllcodes})
        Me.MenuItem3.Text = "School Codes"
        Me.mnuAllcodes.Index = 0
        Me.mnuAllcodes.Text = "&View List"
        Me.MenuItem4.Index = 3
        Me.MenuItem4.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.mnuAbout, Me.mnuHelp})
        Me.MenuItem4.Text = "Help"
        Me.mnuAbout.Index = 0
        Me.mnuAbout.Text = "&About"
        Me.mnuHelp.Index = 1
        Me.mnuHelp.Text = "&Help"
        Me.Button2.BackColor = System.Drawing.SystemColors.Desktop
        Me.Button2.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Button2.Location = New System.Drawing.Point(656, 544)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(112, 40)
        Me.Button2.TabIndex = 26
        Me.Button2.Text = "Export to SwissSys DOS Format"
        Me.OpenFileDialog1.DefaultExt = "reg"
        Me.SaveFileDialog1.FileName = "doc1"
        Me.btnEdit.Location = New System.Drawing.Point(656, 464)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(64, 32)
        Me.btnEdit.TabIndex = 27
        Me.btnEdit.Text = "Edit"
        Me.btnSrtLname.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtLname.Location = New System.Drawing.Point(16, 384)
        Me.btnSrtLname.Name = "btnSrtLname"
        Me.btnSrtLname.Size = New System.Drawing.Size(176, 16)
        Me.btnSrtLname.TabIndex = 28
        Me.btnSrtLname.Text = "Last Name"
        Me.btnSrtLname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSrtFname.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtFname.Location = New System.Drawing.Point(192, 384)
        Me.btnSrtFname.Name = "btnSrtFname"
        Me.btnSrtFname.Size = New System.Drawing.Size(168, 16)
        Me.btnSrtFname.TabIndex = 29
        Me.btnSrtFname.Text = "First Name"
        Me.btnSrtFname.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSrtSchool.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtSchool.Location = New System.Drawing.Point(360, 384)
        Me.btnSrtSchool.Name = "btnSrtSchool"
        Me.btnSrtSchool.Size = New System.Drawing.Size(32, 16)
        Me.btnSrtSchool.TabIndex = 30
        Me.btnSrtSchool.Text = "Sch"
        Me.btnSrtGrade.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtGrade.Location = New System.Drawing.Point(392, 384)
        Me.btnSrtGrade.Name = "btnSrtGrade"
        Me.btnSrtGrade.Size = New System.Drawing.Size(24, 16)
        Me.btnSrtGrade.TabIndex = 31
        Me.btnSrtGrade.Text = "Gr"
        Me.btnSrtID.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtID.Location = New System.Drawing.Point(416, 384)
        Me.btnSrtID.Name = "btnSrtID"
        Me.btnSrtID.Size = New System.Drawing.Size(40, 16)
        Me.btnSrtID.TabIndex = 32
        Me.btnSrtID.Text = "ID#"
        Me.btnSrtRate.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtRate.Location = New System.Drawing.Point(456, 384)
        Me.btnSrtRate.Name = "btnSrtRate"
        Me.btnSrtRate.Size = New System.Drawing.Size(40, 16)
        Me.btnSrtRate.TabIndex = 33
        Me.btnSrtRate.Text = "rate"
        Me.btnSrtSection.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtSection.Location = New System.Drawing.Point(496, 384)
        Me.btnSrtSection.Name = "btnSrtSection"
        Me.btnSrtSection.Size = New System.Drawing.Size(56, 16)
        Me.btnSrtSection.TabIndex = 34
        Me.btnSrtSection.Text = "Section"
        Me.btnSrtIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtIn.Location = New System.Drawing.Point(552, 384)
        Me.btnSrtIn.Name = "btnSrtIn"
        Me.btnSrtIn.Size = New System.Drawing.Size(40, 16)
        Me.btnSrtIn.TabIndex = 35
        Me.btnSrtIn.Text = "In?"
        Me.btnSrtPaid.Font = New System.Drawing.Font("Microsoft Sans Serif", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSrtPaid.Location = New System.Drawing.Point(592, 384)
        Me.btnSrtPaid.Name = "btnSrtPaid"
        Me.btnSrtPaid.Size = New System.Drawing.Size(40, 16)
        Me.btnSrtPaid.TabIndex = 36
        Me.btnSrtPaid.Text = "Paid"
        Me.lblTotal.Location = New System.Drawing.Point(608, 176)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(88, 24)
        Me.lblTotal.TabIndex = 37
        Me.lblTotIn.Location = New System.Drawing.Point(608, 200)
        Me.lblTotIn.Name = "lblTotIn"
        Me.lblTotIn.Size = New System.Drawing.Size(88, 24)
        Me.lblTotIn.TabIndex = 38
        Me.lblTotPaid.Location = New System.Drawing.Point(608, 224)
        Me.lblTotPaid.Name = "lblTotPaid"
        Me.lblTotPaid.Size = New System.Drawing.Size(88, 24)
        Me.lblTotPaid.TabIndex = 39
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(800, 598)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblTotPaid, Me.lblTotIn, Me.lblTotal, Me.btnSrtPaid, Me.btnSrtIn, Me.btnSrtSection, Me.btnSrtRate, Me.btnSrtID, Me.btnSrtGrade, Me.btnSrtSchool, Me.btnSrtFname, Me.btnSrtLname, Me.btnEdit, Me.Button2, Me.Button1, Me.ListBox3, Me.Label8, Me.Label7, Me.Label6, Me.btnAdd8, Me.btnAdd7, Me.btnAdd6, Me.btnAdd5, Me.btnAdd2, Me.btnAdd3, Me.btnAdd9, Me.btnAdd4, Me.btnAddNew, Me.btnDelete, Me.btnAdd1, Me.Label5, Me.Label4, Me.ListBox2, Me.Label3, Me.Label2, Me.TextBox2, Me.TextBox1, Me.Label1, Me.ListBox1})
        Me.Menu = Me.MainMenu1
        Me.Name = "Form1"
        Me.Text = "NORVEREL Registration Program"
        Me.ResumeLayout(False)

    End Sub

End Class
