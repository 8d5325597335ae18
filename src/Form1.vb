' Keeps a tournament entry list built from a ratings file. getrate loads the ratings lines into
' ListBox1 and strAll, the two search boxes move or filter that list, and the add buttons and keys
' copy the selected line into ListBox2 with a section number and in/paid flags. Each entry is a
' fixed-width 85-column line, and the routines find its fields by column with Mid, so every
' builder and reader must keep the same layout. Sorting, editing, flag toggling, saving, opening
' and per-section export all work on ListBox2. CountSecs refreshes the icnt section counts that
' the exports depend on, and bolSave drives the save prompts.
Option Strict Off
Option Explicit On
Public Class Form1

	''' <summary>
	''' Creates the form and builds its controls through InitializeComponent; the lists and counts
	''' are set up later in Form1_Load.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

    ''' <summary>
    ''' i, j and l are form-level counters and scratch values shared by nearly all handlers. A call
    ''' made inside one handler's loop to code that also loops on i or j would disturb that loop,
    ''' and the existing calls to CountSecs all come after such loops finish.
    ''' </summary>
    Dim i As Integer
    Dim strLname As String
    Dim strFname As String
    Dim strName As String
    Dim strGrade As String
    Dim strSchool As String
    Dim strID As String
    Dim strWSRSID As String
    Dim strRate As String
    Dim strCurrentID As String
    Dim l As Integer
    Dim j As Integer
    Dim lef1 As Integer
    Dim lef2 As Integer
    Dim strLeft As String
    Dim strRight As String
    Dim strSelect As String
    ''' <summary>
    ''' Every ratings line loaded by getrate, reformatted to 67 columns, at indexes 1 to intNumRate;
    ''' index 0 is never filled. The school filter rebuilds ListBox1 from it, and the rating updates
    ''' look up IDs in it.
    ''' </summary>
    Dim strAll(9000) As String
    Dim iselect As Integer
    Dim strDup1 As String
    Dim strDup2 As String
    ''' <summary>
    ''' Player count per section at indexes 1 to 9, filled by CountSecs from column 73 of each
    ''' entry. ExportWin and ExportDOS write a file only for sections whose count here is above
    ''' zero, so the counts must be current before an export.
    ''' </summary>
    Dim icnt(9) As Integer
    ''' <summary>
    ''' Name of the last file saved, opened or exported. Save offers it as the default name, so
    ''' after an export the Save dialog starts with that export's name.
    ''' </summary>
    Dim strFiname As String
    Dim strRateFiname As String
    ''' <summary>
    ''' Work area for the sorts and rating updates. ListBox2 rows are copied to indexes 1 to n,
    ''' rearranged or rewritten here, and then the list is cleared and refilled in this order.
    ''' </summary>
    Dim strEvent(1000) As String
    ''' <summary>
    ''' Mirror of the lines now shown in ListBox1, at indexes 1 to intNumSelect, so ListBox1 item k
    ''' - 1 is strSelectEvent(k). The name search in TextBox1_TextChanged scans this array instead
    ''' of the list box.
    ''' </summary>
    Dim strSelectEvent(9000) As String
    Dim strhold As String
    ''' <summary>
    ''' Row count for the sort and update routines, taken from ListBox2 before its rows are copied
    ''' into strEvent.
    ''' </summary>
    Dim n As Integer
    ''' <summary>
    ''' Sort direction per column. Each sort button flips its key, and after the flip 1 means
    ''' ascending and 0 descending. Starting from 0, the first click sorts ascending and the next
    ''' click reverses it.
    ''' </summary>
    Dim keyLname As Integer
    Dim keyFname As Integer
    Dim keySchool As Integer
    Dim keyGrade As Integer
    Dim keyID As Integer
    Dim keyRate As Integer
    Dim keySection As Integer
    Dim keyIn As Integer
    Dim keyPaid As Integer
    ''' <summary>
    ''' In/paid state of the last double-clicked row, as 0 to 3; ListBox2_DoubleClick derives it
    ''' again from the row each time.
    ''' </summary>
    Dim keyDclick As Integer
    ''' <summary>
    ''' intNumRate counts the lines in strAll. intNumSelect counts those currently listed in
    ''' ListBox1 and strSelectEvent, and it equals intNumRate when no school filter is set.
    ''' </summary>
    Dim intNumRate As Integer
    Dim intNumSelect As Integer
    Dim intKeyPushed As Integer
    Dim intTabPush As Integer
    Dim intAltKey As Integer
    ''' <summary>
    ''' True only right after Save writes a file. The add, delete, edit, sort, flag and ratings
    ''' routines set it back to False, and open, quit and close ask about saving while it is False.
    ''' </summary>
    Dim bolSave As Boolean


    ''' <summary>
    ''' Entry point. Windows Forms needs a single-threaded apartment for its common dialogs, which
    ''' STAThread provides, and Application.Run keeps the form's message loop going until the form
    ''' closes.
    ''' </summary>
    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(New Form1())

    End Sub


    ''' <summary>
    ''' Fills ListBox1 with instructions until getrate replaces them with ratings lines. It shows
    ''' zero section counts through CountSecs, resets every sort direction so the first click on any
    ''' sort button sorts ascending, and puts the cursor in the name box.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ListBox1.Items.Add("You must first load a Ratings File before you add players to a tournament.")
        ListBox1.Items.Add(" ")
        ListBox1.Items.Add("Ratings files needed by this program are of the new format")
        ListBox1.Items.Add("now designated with the .DAT extenstion.  Note these are NOT the")
        ListBox1.Items.Add("old RATINGS.DTA format used in SwissMix.  The new ratings files")
        ListBox1.Items.Add("(current ratings) can be found at the MELDELIO website: ")
        ListBox1.Items.Add("       http://ratings.example/ratings.html ")
        CountSecs()
        keyLname = 0
        keyFname = 0
        keySchool = 0
        keyGrade = 0
        keyID = 0
        keyRate = 0
        keySection = 0
        keyIn = 0
        keyPaid = 0
        keyDclick = 0
        intKeyPushed = 0
        intTabPush = 0
        ' Selects the first instruction line, so ListBox1 starts with a selection.
        ListBox1.SelectedIndex = 0

        TextBox1.Clear()
        TextBox1.Select()
        bolSave = False
    End Sub
    ''' <summary>
    ''' Live name search: as the user types, this selects the first line in ListBox1 whose start
    ''' matches the text. Typing "LAST,FIRST" matches last and first name separately, because the
    ''' text is laid out like the name columns of a ratings line.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged

        On Error GoTo L0

        lef1 = Len(TextBox1.Text)
        ' An empty box resets the selection to the top of the list.
        If lef1 = 0 Then
            ListBox1.SelectedIndex = 0
            Exit Sub
        End If
        j = InStr(TextBox1.Text, ",")
        If j = 0 Then
            ' Without a comma, the text is matched against the start of the line, which is the
            ' last-name column.
            strSelect = UCase(TextBox1.Text)
        Else
            ' With a comma, the part before it is padded with spaces to 25 characters, the width
            ' of the last-name column, and the rest is appended where the first name begins in
            ' column 26. Example: "doe,ja" gives j = 4 and "DOE" plus 22 spaces, then "JA". That
            ' is 27 characters, so lef1 = 27 and only lines with last name DOE and a first name
            ' starting with JA match.
            strSelect = Mid(TextBox1.Text, 1, (j - 1))
            For i = j To 25
                strSelect = strSelect & " "
            Next i
            If lef1 > j Then
                strSelect = strSelect & Mid(TextBox1.Text, (j + 1), (lef1 - j))
            End If
            strSelect = UCase(strSelect)
            lef1 = Len(strSelect)
        End If
        ' Scans only the lines currently listed, in list order, so under a school filter the
        ' search stays inside that school; the first match wins.
        For i = 1 To intNumSelect
            strLeft = Microsoft.VisualBasic.Left(strSelectEvent(i), lef1)
            If strLeft = strSelect Then
                ListBox1.SelectedIndex = i - 1
                ' When there is room above, scrolls the list so the match sits six rows below the
                ' first visible row.
                ListBox1.TopIndex = i - 7
                Exit Sub
            End If
        Next
        Exit Sub


' Any run-time error in the search lands here and shows a message instead of stopping the program.
L0:
        MessageBox.Show("You have an error -- most likely you haven't loaded a ratings file yet.  Load ratings before attempting any entry in the select boxes", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)


    End Sub

    ''' <summary>
    ''' School filter: rebuilds ListBox1 and strSelectEvent with only the ratings lines whose school
    ''' code, in columns 51 to 53, starts with the typed text. An empty box restores every line.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged


        On Error GoTo L0

        ' Clearing the name box first fires TextBox1_TextChanged with empty text, so an old name
        ' search does not carry over to the filtered list.
        If TextBox1.Text <> "" Then TextBox1.Clear()
        iselect = 0
        ListBox1.Items.Clear()
        If TextBox2.Text = "" Then
            ' With no filter, intNumSelect returns to the full count and strSelectEvent is
            ' realigned with strAll line for line.
            intNumSelect = intNumRate
            For i = 1 To intNumRate
                ListBox1.Items.Add(strAll(i))
                strSelectEvent(i) = strAll(i)
            Next i
            ListBox1.SelectedIndex = 0
            Exit Sub
        End If


        lef1 = Len(TextBox2.Text)
        strSelect = UCase(TextBox2.Text)
        intNumSelect = 0

        For i = 1 To intNumRate
            strSchool = Mid(strAll(i), 51, 3)
            ' Mid returns at most three characters here, so filter text longer than three
            ' characters never matches and leaves the list empty.
            If Len(strSchool) >= lef1 Then
                strLeft = Microsoft.VisualBasic.Left(strSchool, lef1)
                If strLeft = strSelect Then
                    ListBox1.Items.Add(strAll(i))
                    intNumSelect = intNumSelect + 1
                    strSelectEvent(intNumSelect) = strAll(i)
                    ' iselect records the strAll index of the first match and serves only as a
                    ' found flag for the selection below.
                    If iselect = 0 Then iselect = i
                End If
            End If
        Next i

        ' With no match, the list stays empty and nothing is selected, so the add buttons do
        ' nothing.
        If iselect > 0 Then ListBox1.SelectedIndex = 0
        Exit Sub

L0:
        MessageBox.Show("You have an error -- most likely you haven't loaded a ratings file yet.  Load ratings before attempting any entry in the select boxes", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Adds the selected ratings line to the entry list in section 1 after a duplicate check.
    ''' btnAdd2_Click to btnAdd9_Click repeat this body for sections 2 to 9.
    ''' </summary>
    Private Sub btnAdd1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd1.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                ' Duplicates are recognised by the 4-character ID in columns 58 to 61 alone. Two
                ' players with the same name but different IDs are both accepted without a
                ' question.
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ' SelectedItem is read by selecting each row in turn. This leaves the
                    ' selection on the last row checked, or on the matching row when the user
                    ' cancels.
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        ' Every matching row raises its own question. OK continues the scan, and
                        ' Cancel abandons the add without changing the list.
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            ' The ratings line is 67 columns, so five spaces put the section digit in column 73.
            ' The in and paid flags, both "-" for a new entry, land in columns 79 and 85, where
            ' CountSecs and ListBox2_DoubleClick read them.
            strCurrentID = ListBox1.SelectedItem & "     1     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        ' Counts are refreshed even when nothing was selected and nothing changed.
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 2.
    ''' </summary>
    Private Sub btnAdd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd2.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     2     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 3.
    ''' </summary>
    Private Sub btnAdd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd3.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     3     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 4.
    ''' </summary>
    Private Sub btnAdd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd4.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     4     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 5.
    ''' </summary>
    Private Sub btnAdd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd5.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     5     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 6.
    ''' </summary>
    Private Sub btnAdd6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd6.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     6     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 7.
    ''' </summary>
    Private Sub btnAdd7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd7.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     7     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 8.
    ''' </summary>
    Private Sub btnAdd8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd8.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     8     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Same steps as btnAdd1_Click, filing the player in section 9.
    ''' </summary>
    Private Sub btnAdd9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd9.Click
        If ListBox1.SelectedIndex >= 0 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            strCurrentID = ListBox1.SelectedItem & "     9     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Removes the selected entry and moves the selection to the row above it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim i As Integer
        i = ListBox2.SelectedIndex
        If i >= 0 Then
            ListBox2.Items.RemoveAt(i)
            ' After deleting the first row this value is -1, which leaves nothing selected.
            ListBox2.SelectedIndex = i - 1
            bolSave = False
        End If
        CountSecs()
    End Sub

    ''' <summary>
    ''' Builds an entry for a player missing from the ratings file through a series of prompts. Any
    ''' prompt left empty or cancelled abandons the whole entry, because InputBox returns an empty
    ''' string on Cancel.
    ''' </summary>
    Private Sub btnAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNew.Click
        On Error GoTo L2

        ' The last-name prompt starts with whatever is typed in the search box, so a failed search
        ' can be turned into a new player directly.
        strLname = InputBox("Enter New Player Player Last Name", "Add New Player", TextBox1.Text)
        If Len(strLname) = 0 Then Exit Sub
        If Len(strLname) > 25 Then strLname = Mid(strLname, 1, 25)
        strFname = InputBox("Enter New Player Player First Name", "Add New Player", "")
        If Len(strFname) = 0 Then Exit Sub
        If Len(strFname) > 25 Then strFname = Mid(strFname, 1, 25)
        strSchool = InputBox("Enter New Player Player 3-letter School Code", "Add New Player", "")
        If Len(strSchool) = 0 Then Exit Sub
        If Len(strSchool) > 3 Then strSchool = Mid(strSchool, 1, 3)
        Do
            ' Loops until the grade is one letter from A to M. An answer that is too long shows
            ' the error and jumps to L0, the end of the loop body, to ask again.
            strGrade = InputBox("Enter New Player 1-letter Grade Code A - M.  Do NOT enter K for kindergarten -- use A for kindergarten, B for 1st grade, C for second grade, etc.", "Add New Player", "")
            If Len(strGrade) = 0 Then Exit Sub
            If Len(strGrade) > 1 Then
                MessageBox.Show("Please enter a single digit letter code (i.e.; A=K, B=1, C=2, D=3...etc.", "Error on Grade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                GoTo L0
            End If
            ' Asc of the upper-cased letter must be 65 to 77, "A" to "M". For example, "n" gives
            ' 78 and is refused.
            i = Asc(UCase(strGrade))
            If i > 77 Or i < 65 Then
                MessageBox.Show("Please enter a single digit letter code (i.e.; A=K, B=1, C=2, D=3...etc.", "Error on Grade", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                Exit Do
            End If
L0:
        Loop

        ' strSection is an Object starting at "0", whose code 48 is below 49, so the prompt runs
        ' at least once. The loop repeats while the first character's code is below 49, the code
        ' for "1", or the answer read as a number is over 57. An answer that cannot be read as a
        ' number raises an error and goes to L2.
        Dim strSection As Object = "0"
        Do While Asc(strSection) < 49 Or strSection > 57
            strSection = InputBox("Enter New Player Section (1-9)", "Add New Player", "")
            If Len(strSection) = 0 Then Exit Sub
        Loop
        strID = "   0"
        strRate = "0"
        ' Names are padded to 25 columns and the school code to 3, so every later field falls in
        ' its fixed column. Longer values were already cut to those widths above.
        l = 25 - Len(strLname)
        For j = 1 To l
            strLname = strLname & " "
        Next
        l = 25 - Len(strFname)
        For j = 1 To l
            strFname = strFname & " "
        Next
        l = 3 - Len(strSchool)
        For j = 1 To l
            strSchool = strSchool & " "
        Next
        ' With the school code padded to three letters the parts add up to 72 columns: 25 + 25 + 3
        ' + 1 + 1 + 2 + 4 + 2 + 1 + 8, so the section lands in column 73. ID "   0" and rating "0"
        ' mark an unrated player.
        strCurrentID = strLname & strFname & strSchool & " " & strGrade & "  " & strID & "  " & strRate & "        " & strSection & "     -     -"
        ' Upper-casing the whole line also normalises a lower-case grade letter; the section digit
        ' is unaffected.
        strCurrentID = UCase(strCurrentID)
        ListBox2.Items.Add(strCurrentID)
        ListBox2.SelectedIndex = ListBox2.Items.Count - 1
        bolSave = False
        ' Returns focus to the search box with its text selected, so the next name can be typed
        ' over it.
        TextBox1.Select()
        TextBox1.SelectAll()

        CountSecs()
        Exit Sub
' Errors raised by the prompts or by the section test land here, and the entry is not added.
L2:
        MessageBox.Show("There has been an error in the data you have tried to enter.  Entry has been cancelled.  Try again.", "New Player Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub


    ''' <summary>
    ''' Recounts ListBox2: players per section go into icnt and ListBox3, and the totals of entries,
    ''' rows flagged in (column 79) and rows flagged paid (column 85) go into the three labels. It
    ''' is called after each change to the entries' sections or flags. The sorts and rating updates
    ''' skip it because they change neither.
    ''' </summary>
    Public Sub CountSecs()

        On Error GoTo L0

        ListBox3.Items.Clear()
        ListBox3.Items.Add("Sect. Cnt.")
        ' icnt is cleared first, so each call counts from scratch rather than adding to the
        ' previous totals.
        For i = 1 To 9
            icnt(i) = 0
        Next i
        Dim x As Integer
        Dim SecNo As Integer = 0
        Dim NoIn As Integer = 0
        Dim NoPaid As Integer = 0
        Dim InCheck As String
        Dim PaidCheck As String

        If ListBox2.Items.Count > 0 Then
            For i = 1 To ListBox2.Items.Count
                ' Val reads the single section column. A blank or non-digit gives 0, which stops
                ' the count.
                x = Val(Mid(ListBox2.Items(i - 1), 73, 1))
                If x > 0 And x < 10 Then
                    icnt(x) = icnt(x) + 1
                    SecNo = SecNo + 1
                Else
                    ' Leaving here keeps ListBox3 with only its heading, leaves the labels as they
                    ' were, and leaves icnt holding this partial pass, which the exports then use.
                    MessageBox.Show("Section ID Does not match index for count")
                    Exit Sub
                End If
                InCheck = Mid(ListBox2.Items(i - 1), 79, 1)
                PaidCheck = Mid(ListBox2.Items(i - 1), 85, 1)
                If InCheck = "X" Then NoIn = NoIn + 1
                If PaidCheck = "X" Then NoPaid = NoPaid + 1
            Next i
        End If
        For i = 1 To 9
            ' Str puts a leading space before non-negative numbers, so each row reads like "  1
            ' 4".
            ListBox3.Items.Add(" " & Str(i) & "   " & Str(icnt(i)))
        Next i
        lblTotal.Text = "Total =     " & Str(SecNo)
        lblTotIn.Text = "No. In =    " & Str(NoIn)
        lblTotPaid.Text = "No. Paid = " & Str(NoPaid)
        Exit Sub

L0:
        MessageBox.Show("There was an error in the Section Counting Routine -- Maybe an error in the section listing", "Count Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Writes one plain-text file per section that has players, asking for each file name in turn.
    ''' Each player becomes a block of Name, Rating, ID#, Team and Age lines followed by a blank
    ''' line.
    ''' </summary>
    Public Sub ExportWin()

        On Error GoTo L0

        Dim sec As Integer
        For sec = 1 To 9


            If icnt(sec) > 0 Then
                ' Str(sec) keeps its leading space, so the suggested name for section 1 is
                ' "Section 1.txt".
                SaveFileDialog1.FileName = "Section" & Str(sec) & ".txt"
                SaveFileDialog1.Title = "Export to File - SECTION " & Str(sec)
                Dim strFilter As String = "Section " & Str(sec) & " " & "File (*.txt)|*.txt|All Files (*.*)|*.*"
                SaveFileDialog1.Filter = strFilter
                SaveFileDialog1.FilterIndex = 1

                SaveFileDialog1.OverwritePrompt = True
                ' Cancelling any dialog ends the whole export, so sections after it are not
                ' written; files already written stay.
                If SaveFileDialog1.ShowDialog() <> DialogResult.Cancel Then strFiname = SaveFileDialog1.FileName Else Exit Sub
                ' File number 1 is used by every file routine in the form, so it is closed before
                ' the next section's file is opened.
                FileOpen(1, strFiname, OpenMode.Output)
                For i = 1 To ListBox2.Items.Count
                    ' Rows are written in their current ListBox2 order, so sorting first controls
                    ' the order inside each file.
                    If sec = Val(Mid(ListBox2.Items(i - 1), 73, 1)) Then
                        strLname = Mid(ListBox2.Items(i - 1), 1, 25)
                        strFname = Mid(ListBox2.Items(i - 1), 26, 25)
                        PrintLine(1, "Name = " & Trim(strLname) & ", " & Trim(strFname))
                        ' Four columns from 64 hold the rating as laid out by getrate, for example
                        ' "1234", or "850 " with a trailing space.
                        strRate = Mid(ListBox2.Items(i - 1), 64, 4)
                        PrintLine(1, "Rating = " & strRate)
                        strSchool = Mid(ListBox2.Items(i - 1), 51, 3)
                        strGrade = Mid(ListBox2.Items(i - 1), 55, 1)
                        strID = Mid(ListBox2.Items(i - 1), 58, 4)
                        ' The ID# line joins school, grade and ID without separators. For example,
                        ' school "XYZ", grade "C" and ID "  42" give "XYZC  42".
                        PrintLine(1, "ID# = " & strSchool & strGrade & strID)
                        PrintLine(1, "Team = " & strSchool)
                        ' Grade letters A to M become ages 0 to 12 in alphabet order. Any other
                        ' character leaves age at 0, the same as A.
                        Dim age As Integer = 0
                        If strGrade = "A" Then age = 0
                        If strGrade = "B" Then age = 1
                        If strGrade = "C" Then age = 2
                        If strGrade = "D" Then age = 3
                        If strGrade = "E" Then age = 4
                        If strGrade = "F" Then age = 5
                        If strGrade = "G" Then age = 6
                        If strGrade = "H" Then age = 7
                        If strGrade = "I" Then age = 8
                        If strGrade = "J" Then age = 9
                        If strGrade = "K" Then age = 10
                        If strGrade = "L" Then age = 11
                        If strGrade = "M" Then age = 12

                        PrintLine(1, "Age = " & Str(age))
                        PrintLine(1, " ")
                    End If
                Next i
                FileClose(1)
            End If
        Next sec


        Exit Sub
L0:
        MessageBox.Show("There was an error in the export routine.  Most likely cause is a bad filename.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub
    ''' <summary>
    ''' Same per-section export as ExportWin, but with .ssi names and a Name line whose name is
    ''' fixed at 22 columns and followed by a 3-column age, where kindergarten shows as "  K".
    ''' </summary>
    Public Sub ExportDOS()

        On Error GoTo L0

        Dim sec As Integer
        For sec = 1 To 9


            If icnt(sec) > 0 Then
                SaveFileDialog1.FileName = "Section" & Str(sec) & ".ssi"
                SaveFileDialog1.Title = "Export to File - SECTION " & Str(sec)
                Dim strFilter As String = "Section " & Str(sec) & " " & "File (*.ssi)|*.ssi|All Files (*.*)|*.*"
                SaveFileDialog1.Filter = strFilter
                SaveFileDialog1.FilterIndex = 1

                SaveFileDialog1.OverwritePrompt = True
                If SaveFileDialog1.ShowDialog() <> DialogResult.Cancel Then strFiname = SaveFileDialog1.FileName Else Exit Sub
                FileOpen(1, strFiname, OpenMode.Output)

                For i = 1 To ListBox2.Items.Count
                    If sec = Val(Mid(ListBox2.Items(i - 1), 73, 1)) Then
                        strLname = Mid(ListBox2.Items(i - 1), 1, 25)
                        strFname = Mid(ListBox2.Items(i - 1), 26, 25)
                        strName = Trim(strLname) & ", " & Trim(strFname)
                        ' Names of 23 characters or more are cut to 22, and shorter ones are
                        ' padded to 22. Example: "DOE, JANE" has 9 characters and gets 13 spaces.
                        If Len(strName) >= 23 Then
                            strName = Mid(strName, 1, 22)
                        Else
                            For j = 1 To (22 - Len(strName))
                                strName = strName & " "
                            Next j
                        End If

                        strRate = Mid(ListBox2.Items(i - 1), 64, 4)
                        strSchool = Mid(ListBox2.Items(i - 1), 51, 3)
                        strGrade = Mid(ListBox2.Items(i - 1), 55, 1)
                        strID = Mid(ListBox2.Items(i - 1), 58, 4)
                        Dim age As Integer = 0
                        If strGrade = "A" Then age = 0
                        If strGrade = "B" Then age = 1
                        If strGrade = "C" Then age = 2
                        If strGrade = "D" Then age = 3
                        If strGrade = "E" Then age = 4
                        If strGrade = "F" Then age = 5
                        If strGrade = "G" Then age = 6
                        If strGrade = "H" Then age = 7
                        If strGrade = "I" Then age = 8
                        If strGrade = "J" Then age = 9
                        If strGrade = "K" Then age = 10
                        If strGrade = "L" Then age = 11
                        If strGrade = "M" Then age = 12
                        Dim age_str As String
                        age_str = Str(age)
                        ' Str gives " 5" for age 5, so one more space makes it "  5", while ages
                        ' 10 to 12 are already " 10" to " 12". Either way the field is 3 wide, so
                        ' the Name line's value is 25 columns. Age 0 becomes "  K" on the next
                        ' line.
                        If age < 10 Then age_str = " " & age_str
                        If age = 0 Then age_str = "  K"
                        PrintLine(1, "Name = " & strName & age_str)
                        PrintLine(1, "Rating = " & strRate)
                        PrintLine(1, "ID# = " & strSchool & strGrade & strID)
                        PrintLine(1, "Team = " & strSchool)

                        ' The Age line still uses the plain number, 0 for kindergarten.
                        PrintLine(1, "Age = " & Str(age))
                        PrintLine(1, " ")
                    End If
                Next i
                FileClose(1)
            End If
        Next sec


        Exit Sub
L0:
        MessageBox.Show("There was an error in the export routine.  Most likely cause is a bad filename.", "Export Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Writes the entry list as a text file whose first line is the row count and whose remaining
    ''' lines are the rows exactly as shown; mnuOpen_Click reads this format back.
    ''' </summary>
    Public Sub Save()
        On Error GoTo L0
        SaveFileDialog1.FileName = strFiname

        SaveFileDialog1.Title = "Save Registration File"

        Dim strFilter As String = "NORVEREL Registration File (*.wrs)|*.wrs|All Files (*.*)|*.*"
        SaveFileDialog1.Filter = strFilter
        SaveFileDialog1.FilterIndex = 1
        SaveFileDialog1.OverwritePrompt = True
        ' Cancel leaves bolSave unchanged, which is how mnuOpen_Click and mnuNew_Click tell that
        ' no file was written.
        If SaveFileDialog1.ShowDialog() <> DialogResult.Cancel Then strFiname = SaveFileDialog1.FileName Else Exit Sub
        FileOpen(1, strFiname, OpenMode.Output)

        PrintLine(1, ListBox2.Items.Count)
        For i = 1 To ListBox2.Items.Count
            PrintLine(1, ListBox2.Items(i - 1))
        Next
        FileClose(1)
        ' Set only after the file is closed without error, so an error or a Cancel leaves the
        ' unsaved state in place.
        bolSave = True
        Exit Sub

L0:
        MessageBox.Show("There was an error in the saving routine.  Most likely cause is a bad filename.", "Save Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub


    ''' <summary>
    ''' Replaces ListBox2 with the rows of a file written by Save, first offering to save unsaved
    ''' changes, then recounts sections.
    ''' </summary>
    Private Sub mnuOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuOpen.Click
        Dim numlines As Object
        Dim datarowstr As Object

        On Error GoTo L0

        If ListBox2.Items.Count > 0 Then
            ' The prompt appears only when the list has entries and has changed since the last
            ' save.
            If Not bolSave Then
                i = MessageBox.Show("Do you want to save before opening a new file?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
                If i = DialogResult.Cancel Then Exit Sub
                If i <> DialogResult.No Then
                    ' Yes saves first. If that save is cancelled or fails, bolSave stays False and
                    ' the open is abandoned, so no changes are lost.
                    Save()
                    If Not bolSave Then Exit Sub
                End If

            End If
        End If

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Open Existing Registration File"
        Dim strFilter As String = "NORVEREL Reg. File (*.wrs)|*.wrs|All Files (*.*)|*.*"
        OpenFileDialog1.Filter = strFilter
        OpenFileDialog1.FilterIndex = 1
        If OpenFileDialog1.ShowDialog() <> DialogResult.Cancel Then strFiname = OpenFileDialog1.FileName Else Exit Sub
        ' The list is cleared before the file is read, so a read error leaves only the rows read
        ' so far.
        ListBox2.Items.Clear()
        FileOpen(1, strFiname, OpenMode.Input)
        ' numlines is late-bound under Option Strict Off. Input reads the count line written by
        ' Save, and LineInput then takes that many whole lines, spaces included.
        Input(1, numlines)
        For i = 1 To numlines
            datarowstr = LineInput(1)
            ListBox2.Items.Add(datarowstr)
        Next

        FileClose(1)
        CountSecs()
        Exit Sub
' Closes the file number so later file routines can reuse it, and recounts whatever rows were
' loaded.
L0:
        FileClose(1)
        CountSecs()
        MessageBox.Show("There was an error in the Open file routine.  Most likely cause is a bad filename.", "Open Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    Private Sub mnuSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSave.Click
        Save()
    End Sub

    ''' <summary>
    ''' Yes saves first and keeps the list when no file was written, No discards the list, and
    ''' Cancel leaves it alone.
    ''' </summary>
    Private Sub mnuNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNew.Click
        i = MessageBox.Show("This will erase all current work.  Do you want to save first?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
        If i = DialogResult.Cancel Then Exit Sub
        If i <> DialogResult.No Then
            Save()
            If Not bolSave Then Exit Sub
        End If
        ListBox2.Items.Clear()
        CountSecs()

    End Sub

    ''' <summary>
    ''' Asks about unsaved changes before ending: Yes runs Save, No skips it, and Cancel keeps the
    ''' program running.
    ''' </summary>
    Public Sub Quit()
        If Not bolSave Then
            i = MessageBox.Show("Do you want to save before quitting?", "Warning", MessageBoxButtons.YesNoCancel, MessageBoxIcon.Warning)
            If i = DialogResult.Cancel Then Exit Sub
            If i <> DialogResult.No Then Save()
        End If
        Application.Exit()

    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click

        Quit()

    End Sub

    ''' <summary>
    ''' Called when the form closes. It offers only Yes or No, so the close cannot be cancelled from
    ''' here, and Yes runs Save.
    ''' </summary>
    Protected Overrides Sub OnClosing(ByVal e As System.ComponentModel.CancelEventArgs)
        If Not bolSave Then
            i = MessageBox.Show("Do you want to save before closing?", "Exiting Program", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If i <> DialogResult.No Then Save()
        End If

    End Sub

    Private Sub mnuExportWin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportWin.Click
        ExportWin()
    End Sub

    ''' <summary>
    ''' Runs the same export as mnuExportWin_Click.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ExportWin()
    End Sub

    ''' <summary>
    ''' Runs the same export as mnuExportDOS_Click.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ExportDOS()
    End Sub

    Private Sub mnuExportDOS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportDOS.Click
        ExportDOS()
    End Sub

    ''' <summary>
    ''' Sorts the entries by the whole line, which starts with the 25-column last name, so ties on
    ''' last name fall to first name and then school. Each click reverses the previous direction.
    ''' </summary>
    Private Sub btnSrtLname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtLname.Click
        Dim m As Integer
        Dim k As Integer
        ' The direction flips before the empty-list check, so a click on an empty list still
        ' reverses the next sort.
        If keyLname = 0 Then
            keyLname = 1
        Else
            keyLname = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        ' For each position i, any later row that belongs before the row now at i is moved to i,
        ' and rows i to j - 1 shift down one place. Only strict comparisons move a row, so equal
        ' rows keep their relative order; sorting by school after sorting by rating lists each
        ' school's players by rating. Example: 3, 1, 2 becomes 1, 3, 2 at j = 2, then 1, 2, 3 at i
        ' = 2.
        For i = 1 To n - 1
            For j = i + 1 To n
                If keyLname = 1 Then
                    ' Strings compare by character code under the default binary compare, so
                    ' padding spaces sort before letters and a padded "LEE" comes before "LEEDS".
                    If strEvent(i) > strEvent(j) Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        ' Shifts rows i to j - 1 down one place, working from the bottom (m runs
                        ' from j down to i + 2), so no row is overwritten before it is copied.
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If strEvent(i) < strEvent(j) Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ' Clearing and refilling the list leaves no row selected.
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub
    ''' <summary>
    ''' Same sort as btnSrtLname_Click, keyed only on the first-name columns 26 to 50, so ties keep
    ''' their current order.
    ''' </summary>
    Private Sub btnSrtFname_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtFname.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As String
        Dim d As String
        If keyFname = 0 Then
            keyFname = 1
        Else
            keyFname = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Mid(strEvent(i), 26, 25)
                d = Mid(strEvent(j), 26, 25)
                If keyFname = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub

    ''' <summary>
    ''' Same sort keyed on the 3-letter school code in columns 51 to 53.
    ''' </summary>
    Private Sub btnSrtSchool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtSchool.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As String
        Dim d As String
        If keySchool = 0 Then
            keySchool = 1
        Else
            keySchool = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Mid(strEvent(i), 51, 3)
                d = Mid(strEvent(j), 51, 3)
                If keySchool = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub
    ''' <summary>
    ''' Same sort keyed on the grade letter in column 55. Grades A to M map to ages 0 to 12 in the
    ''' exports, so ascending puts the youngest grade first.
    ''' </summary>
    Private Sub btnSrtGrade_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtGrade.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As String
        Dim d As String
        If keyGrade = 0 Then
            keyGrade = 1
        Else
            keyGrade = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Mid(strEvent(i), 55, 1)
                d = Mid(strEvent(j), 55, 1)
                If keyGrade = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub
    ''' <summary>
    ''' Same sort keyed on the ID in columns 58 to 61, compared as numbers through Val, so "  42"
    ''' comes before " 105". Entries with ID 0 come first when ascending.
    ''' </summary>
    Private Sub btnSrtID_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtID.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As Integer
        Dim d As Integer
        If keyID = 0 Then
            keyID = 1
        Else
            keyID = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Val(Mid(strEvent(i), 58, 4))
                d = Val(Mid(strEvent(j), 58, 4))
                If keyID = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub

    ''' <summary>
    ''' Same sort keyed on the rating in columns 64 to 67, read as a number. Players with rating 0
    ''' come first when ascending and last when descending.
    ''' </summary>
    Private Sub btnSrtRate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtRate.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As Integer
        Dim d As Integer
        If keyRate = 0 Then
            keyRate = 1
        Else
            keyRate = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Val(Mid(strEvent(i), 64, 4))
                d = Val(Mid(strEvent(j), 64, 4))
                If keyRate = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub

    ''' <summary>
    ''' Same sort keyed on the section digit in column 73, read as a number.
    ''' </summary>
    Private Sub btnSrtSection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtSection.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As Integer
        Dim d As Integer
        If keySection = 0 Then
            keySection = 1
        Else
            keySection = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Val(Mid(strEvent(i), 73, 1))
                d = Val(Mid(strEvent(j), 73, 1))
                If keySection = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub
    ''' <summary>
    ''' Same sort keyed on the in flag in column 79. "-" has a lower character code than "X", so
    ''' ascending lists players not yet in first.
    ''' </summary>
    Private Sub btnSrtIn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtIn.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As String
        Dim d As String
        If keyIn = 0 Then
            keyIn = 1
        Else
            keyIn = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Mid(strEvent(i), 79, 1)
                d = Mid(strEvent(j), 79, 1)
                If keyIn = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub
    ''' <summary>
    ''' Same sort keyed on the paid flag in column 85, with unpaid "-" rows first when ascending.
    ''' </summary>
    Private Sub btnSrtPaid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSrtPaid.Click
        Dim m As Integer
        Dim k As Integer
        Dim c As String
        Dim d As String
        If keyPaid = 0 Then
            keyPaid = 1
        Else
            keyPaid = 0
        End If
        n = ListBox2.Items.Count
        If n = 0 Then Exit Sub
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
        Next i
        For i = 1 To n - 1
            For j = i + 1 To n
                c = Mid(strEvent(i), 85, 1)
                d = Mid(strEvent(j), 85, 1)
                If keyPaid = 1 Then
                    If c > d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                Else
                    If c < d Then
                        strhold = strEvent(i)
                        strEvent(i) = strEvent(j)
                        For k = 1 To j - i - 1
                            m = j - k + 1
                            strEvent(m) = strEvent(m - 1)
                        Next k
                        strEvent(i + 1) = strhold
                    End If
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i
        bolSave = False

    End Sub


    ''' <summary>
    ''' Double-clicking an entry steps its in and paid flags through four states: neither, in, in
    ''' and paid, paid only, and then back to neither.
    ''' </summary>
    Private Sub ListBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox2.DoubleClick

        Dim i As Integer
        Dim s4 As String
        Dim s3 As String
        Dim s2 As String
        Dim s1 As String
        i = ListBox2.SelectedIndex + 1
        If i < 1 Then Exit Sub
        strCurrentID = ListBox2.SelectedItem
        ' The row is split around the two flag columns, 79 and 85; columns 80 to 84 are kept as
        ' they are.
        s1 = Mid(strCurrentID, 1, 78)
        s2 = Mid(strCurrentID, 79, 1)
        s3 = Mid(strCurrentID, 80, 5)
        s4 = Mid(strCurrentID, 85, 1)
        ' The current state is read from the row itself. Flags other than "-" and "X" leave
        ' keyDclick at its value from the previous double-click.
        If s2 = "-" And s4 = "-" Then keyDclick = 0
        If s2 = "X" And s4 = "-" Then keyDclick = 1
        If s2 = "X" And s4 = "X" Then keyDclick = 2
        If s2 = "-" And s4 = "X" Then keyDclick = 3
        ' Advances with wrap-around. A row showing "-" and "X" is state 3, becomes 4, wraps to 0,
        ' and is written back with both flags "-".
        keyDclick = keyDclick + 1
        If keyDclick > 3 Then keyDclick = 0
        If keyDclick = 1 Then
            s2 = "X"
            s4 = "-"
        End If
        If keyDclick = 2 Then
            s2 = "X"
            s4 = "X"
        End If
        If keyDclick = 3 Then
            s2 = "-"
            s4 = "X"
        End If
        If keyDclick = 0 Then
            s2 = "-"
            s4 = "-"
        End If
        strCurrentID = s1 & s2 & s3 & s4
        ListBox2.SelectedIndex = i - 1
        ' Replacing the item in place keeps the row's position and selection; CountSecs then
        ' updates the In and Paid totals.
        ListBox2.Items.Item(i - 1) = strCurrentID
        CountSecs()
        bolSave = False

    End Sub
    ''' <summary>
    ''' Loads a ratings file into ListBox1 and strAll, reformatting each line to 67 columns. It then
    ''' optionally refreshes the ratings of players already entered by matching their IDs.
    ''' </summary>
    Public Sub getrate()

        Dim rateint As Integer
        Dim rateline As String
        Dim rname As String
        Dim rnum As String
        Dim format2 As String
        Dim wsrsid As String
        Dim strz As String

        On Error GoTo L1
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Title = "Get Ratings File from Disk"
        Dim strFilter As String = "Ratings Database (*.dat)|*.dat|All Files (*.*)|*.*"
        OpenFileDialog1.Filter = strFilter
        OpenFileDialog1.FilterIndex = 1

        ' Cancel returns before anything is cleared, so the current ratings stay loaded.
        If OpenFileDialog1.ShowDialog() <> DialogResult.Cancel Then strRateFiname = OpenFileDialog1.FileName Else Exit Sub
        ListBox1.Items.Clear()
        FileOpen(1, strRateFiname, OpenMode.Input)
        intNumRate = 0
        intNumSelect = 0
        ' From here on, errors go to L0. The loop has no exit test, and reading past the last line
        ' raises an error that ends the loop and continues with closing the file.
        On Error GoTo L0
        Do
            rateline = LineInput(1)
            ' Columns 1 to 61 of the file line, name through ID, are kept and padded to 61
            ' characters if the line is short.
            rname = Mid(rateline, 1, 61)
            l = 61 - Len(rname)
            For j = 1 To l
                rname = rname & " "
            Next j
            ' The rating is read from columns 63 to 66 and rewritten with Str, which adds a
            ' leading space. Example: "1234" gives " 1234", five characters, so the line is 61 + 1
            ' + 5 = 67 long with the digits in columns 64 to 67. "850" gives " 850", so the line
            ' is 66 long and one space pads it to 67, leaving "850 " in columns 64 to 67.
            rateint = Val(Mid(rateline, 63, 4))
            strRate = Str(rateint)
            l = 4 - Len(strRate)
            For j = 1 To l
                strRate = strRate & " "
            Next j
            rateline = rname & " " & strRate
            l = 67 - Len(rateline)
            For j = 1 To l
                rateline = rateline & " "
            Next j
            ListBox1.Items.Add(rateline)
            intNumRate = intNumRate + 1
            intNumSelect = intNumSelect + 1
            ' strAll and strSelectEvent receive the same line at the same index, so an unfiltered
            ' ListBox1 and both arrays stay aligned.
            strAll(intNumRate) = rateline
            strSelectEvent(intNumRate) = rateline

        Loop
' Reached at the end of the file or on any read error; the lines read so far stay loaded.
L0:
        FileClose(1)
        ListBox1.SelectedIndex = 0
        If ListBox2.Items.Count > 0 Then
            ' rateint is reused to hold the dialog result and later serves as a loop counter.
            rateint = MessageBox.Show("Do you want to update ratings in the tournament file?", "Ratings Update", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If rateint = DialogResult.Yes Then
                n = ListBox2.Items.Count
                For i = 1 To n
                    strEvent(i) = ListBox2.Items(i - 1)
                    ' For each entry, the first ratings line with the same 4-character ID in
                    ' columns 58 to 61 supplies the new rating. Entries whose ID is not found keep
                    ' their row unchanged.
                    wsrsid = Mid(strEvent(i), 58, 4)
                    For j = 1 To intNumRate
                        strz = Mid(strAll(j), 58, 4)
                        If strz = wsrsid Then
                            rnum = Mid(strAll(j), 64, 4)
                            l = 4 - Len(rnum)
                            For rateint = 1 To l
                                rnum = rnum & " "
                            Next rateint
                            ' The row is rebuilt from columns 1 to 63 of the entry, the
                            ' 4-character rating from columns 64 to 67 of the ratings line, and
                            ' columns 68 to 85 of the entry. Each part is padded to its width, so
                            ' the section and flags stay where they were.
                            rname = Mid(strEvent(i), 1, 63)
                            l = 63 - Len(rname)
                            For rateint = 1 To l
                                rname = rname & " "
                            Next rateint
                            format2 = Mid(strEvent(i), 68, 18)
                            l = 18 - Len(format2)
                            For rateint = 1 To l
                                format2 = format2 & " "
                            Next rateint
                            strEvent(i) = rname & rnum & format2
                            ' Setting j to 10000, beyond the 9000 lines strAll can hold, ends the
                            ' inner loop after the first match.
                            j = 10000
                        End If
                    Next j
                Next i
                ' The list is rebuilt from strEvent in the same order, with the updated rows in
                ' place.
                ListBox2.Items.Clear()
                For i = 1 To n
                    ListBox2.Items.Add(strEvent(i))
                Next i
            End If
        End If

        ' The entry list is marked unsaved even when no update was chosen.
        bolSave = False
        Exit Sub

L1:
        MessageBox.Show("There was an error in the Get Ratings routine.  Most likely cause is a bad filename.", "Get Rate Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Refreshes entry ratings from the ratings already in strAll, using the same ID match and row
    ''' rebuild as the second half of getrate, without loading a file or asking. With no ratings
    ''' loaded, intNumRate is 0 and every row stays as it was.
    ''' </summary>
    Public Sub UpdateRatings()
        Dim rateint As Integer
        Dim rname As String
        Dim rnum As String
        Dim format2 As String
        Dim wsrsid As String
        Dim strz As String

        n = ListBox2.Items.Count
        For i = 1 To n
            strEvent(i) = ListBox2.Items(i - 1)
            wsrsid = Mid(strEvent(i), 58, 4)
            For j = 1 To intNumRate
                strz = Mid(strAll(j), 58, 4)
                If strz = wsrsid Then
                    rnum = Mid(strAll(j), 64, 4)
                    l = 4 - Len(rnum)
                    For rateint = 1 To l
                        rnum = rnum & " "
                    Next rateint
                    rname = Mid(strEvent(i), 1, 63)
                    l = 63 - Len(rname)
                    For rateint = 1 To l
                        rname = rname & " "
                    Next rateint
                    format2 = Mid(strEvent(i), 68, 18)
                    l = 18 - Len(format2)
                    For rateint = 1 To l
                        format2 = format2 & " "
                    Next rateint
                    strEvent(i) = rname & rnum & format2
                    j = 10000
                End If
            Next j
        Next i
        ListBox2.Items.Clear()
        For i = 1 To n
            ListBox2.Items.Add(strEvent(i))
        Next i

        bolSave = False

    End Sub


    Private Sub mnuGetRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuGetRatings.Click
        getrate()

    End Sub

    Private Sub mnuUpdateRatings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuUpdateRatings.Click
        UpdateRatings()
    End Sub
    ''' <summary>
    ''' Edits the selected entry through five prompts filled in with its current values. The row is
    ''' rewritten only after all five are answered, keeping its ID, rating and flags.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        On Error GoTo L0

        Dim iItem As Integer
        iItem = ListBox2.SelectedIndex + 1
        strCurrentID = ListBox2.SelectedItem
        strLname = Mid(strCurrentID, 1, 25)
        strFname = Mid(strCurrentID, 26, 25)
        strSchool = Mid(strCurrentID, 51, 3)
        strGrade = Mid(strCurrentID, 55, 1)
        strID = Mid(strCurrentID, 58, 4)
        ' ID and rating are padded to 4 characters, so they keep their width when the row is
        ' rebuilt.
        l = 4 - Len(strID)
        For i = 1 To l
            strID = strID & " "
        Next i
        strRate = Mid(strCurrentID, 64, 4)
        l = 4 - Len(strRate)
        For i = 1 To l
            strRate = strRate & " "
        Next i
        Dim strSection As String
        strSection = Mid(strCurrentID, 73, 1)
        Dim strFormat2 As String
        ' Columns 74 to 85 hold the spacing and the two flags, which are copied back unchanged
        ' after the section.
        strFormat2 = Mid(strCurrentID, 74, 12)

        strLname = InputBox("Part 1 of 5 - Changes to Last Name", _
            "Part 1 - Last Name", strLname)
        ' An empty answer, which is also what Cancel returns, becomes 25 spaces rather than
        ' keeping the old name.
        If Len(strLname) > 25 Then
            strLname = Mid(strLname, 1, 25)
        Else
            l = 25 - Len(strLname)
            For i = 1 To l
                strLname = strLname & " "
            Next i
        End If
        strFname = InputBox("Part 2 of 5 - Changes to First Name", _
            "Part 2 - First Name", strFname)
        If Len(strFname) > 25 Then
            strFname = Mid(strFname, 1, 25)
        Else
            l = 25 - Len(strFname)
            For i = 1 To l
                strFname = strFname & " "
            Next i
        End If
        strSchool = InputBox("Part 3 of 5 - Changes to School Code", _
            "Part 3 - School Code", strSchool)
        If Len(strSchool) > 3 Then
            strSchool = Mid(strSchool, 1, 3)
        Else
            l = 3 - Len(strSchool)
            For i = 1 To l
                strSchool = strSchool & " "
            Next i
        End If

        ' j starts at 0, so the grade prompt runs at least once and repeats until the first letter
        ' is A to M. An empty answer makes Asc raise an error, which goes to L0 and drops the
        ' whole edit, because the list is not touched until the end.
        j = 0
        While j < 65 Or j > 77
            strGrade = InputBox("Part 4 of 5 - Changes to Grade Code (Note, use codes A-M)", _
                "Part 4 - Grade Code", strGrade)
            j = Asc(UCase(strGrade))
        End While
        j = 0
        ' The section prompt works the same way, accepting a first character from "1" to "9"
        ' (codes 49 to 57).
        While j < 49 Or j > 57
            strSection = InputBox("Part 5 of 5 - Changes to Section (must be number 1-9)", _
                "Part 5 - Section", strSection)
            j = Asc(UCase(strSection))
        End While


        ' Widths 25 + 25 + 3 + 1 + 1 + 2 + 4 + 2 + 4 + 5 add up to 72. That puts the section in
        ' column 73 and the copied 12 columns in 74 to 85, the layout the other routines read.
        strCurrentID = strLname & strFname & strSchool & " " & _
            strGrade & "  " & strID & "  " & strRate & _
            "     " & strSection & strFormat2
        strCurrentID = UCase(strCurrentID)

        ' Writing through the saved index replaces the row in place, keeping its position in the
        ' list.
        ListBox2.Items.Item(iItem - 1) = strCurrentID
        ListBox2.SelectedIndex = iItem - 1
        bolSave = False
        CountSecs()
        TextBox1.Select()
        TextBox1.SelectAll()

        Exit Sub

L0:
        MessageBox.Show("There was an error in the Edit routine.  Most likely cause is bad data entered.  Try again.", "Edit Error", MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Sub

    ''' <summary>
    ''' Opens the SchoolCodes form modelessly, so this form stays usable.
    ''' </summary>
    Private Sub mnuAllcodes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAllcodes.Click
        Dim frm1 As New SchoolCodes
        frm1.Show()
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        MessageBox.Show("NORVEREL Registration Program -- Written by Jordan Smith, 2003", "About")
    End Sub

    Private Sub mnuHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuHelp.Click

        help()
    End Sub
    ''' <summary>
    ''' Opens the Help form modelessly; F1 in the text and list boxes also calls it.
    ''' </summary>
    Public Sub help()
        Dim frm1 As New Help
        frm1.Show()

    End Sub
    ''' <summary>
    ''' Enter in the name box does one of two things. With fewer than two commas, it adds the
    ''' selected ratings line. With two commas, it creates a new entry with ID "   0" and rating "0"
    ''' from text typed as "LAST,FIRST,SSSG", where SSS is the school code and G the grade letter.
    ''' Other keys pass through untouched.
    ''' </summary>
    Private Sub TextBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox1.KeyPress

        Dim d As String
        Dim start1 As Integer
        Dim start2 As Integer
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        ' These locals hide the form's iselect and icnt fields inside this handler, so the icnt
        ' section counts are changed here only through CountSecs.
        Dim iselect As Integer
        Dim strSection As String
        Dim lreg As Integer
        Dim icnt As Integer


        iselect = ListBox1.SelectedIndex
        strSelect = UCase(TextBox1.Text)
        lreg = Len(strSelect)
        icnt = 0
        ' Records the positions of the first two commas and gives up on a third.
        For i = 1 To lreg
            d = Mid(strSelect, i, 1)
            If d = "," Then
                icnt = icnt + 1
                If icnt > 2 Then Exit Sub
                If icnt = 1 Then
                    start1 = i
                Else
                    start2 = i
                End If
            End If
        Next i

        If iselect >= 0 And icnt < 2 Then
            If ListBox2.Items.Count > 0 Then
                strID = Mid(ListBox1.SelectedItem, 58, 4)
                For i = 1 To ListBox2.Items.Count
                    ListBox2.SelectedIndex = i - 1
                    strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                    If strID = strDup1 Then
                        l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                        If l = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
            ' The new entry takes the section of the last row in the list, or 1 for an empty list,
            ' so a run of players for one section can be added with Enter alone.
            If ListBox2.Items.Count > 0 Then
                ListBox2.SelectedIndex = ListBox2.Items.Count - 1
                strSection = Mid(ListBox2.SelectedItem, 73, 1)
            Else
                strSection = "1"
            End If
            strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
            TextBox1.SelectAll()
            CountSecs()

        ElseIf icnt <> 2 Then
            ' Fewer than two commas but nothing selected in ListBox1: there is nothing to add.
            Exit Sub

        ElseIf lreg - start2 <> 4 Then
            Exit Sub

        ElseIf start2 - start1 < 2 Then
            Exit Sub

        Else
            ' Reached with exactly two commas, exactly four characters after the second, and at
            ' least one character between the commas. Example: "DOE,JANE,XYZC" has commas at 4 and
            ' 9 and length 13, so 13 - 9 = 4; it gives last name "DOE", first name "JANE", school
            ' "XYZ" and grade "C".
            strLname = Mid(strSelect, 1, (start1 - 1))
            strFname = Mid(strSelect, start1 + 1, start2 - start1 - 1)
            strSchool = Mid(strSelect, start2 + 1, 3)
            strGrade = Mid(strSelect, start2 + 4, 1)

            If Len(strLname) = 0 Then Exit Sub
            If Len(strLname) > 25 Then strLname = Mid(strLname, 1, 25)
            If Len(strFname) = 0 Then Exit Sub
            If Len(strFname) > 25 Then strFname = Mid(strFname, 1, 25)
            ' The grade letter must be A to M, as in btnAddNew_Click.
            i = Asc(UCase(strGrade))
            If i > 77 Or i < 65 Then
                MessageBox.Show("Please enter a single digit letter code for Grade (i.e.; A=K, B=1, C=2, D=3...etc.", "Error on Grade", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            strSection = "0"
            ' strSection starts at "0" so the prompt shows at least once. An empty answer abandons
            ' the entry, and an answer that is not a number goes to L2 and cancels it.
            On Error GoTo L2
            While Asc(strSection) < 49 Or CDbl(strSection) > 57
                strSection = InputBox("Enter New Player Section (1-9)", "Add New Player", "")
                If Len(strSection) = 0 Then Exit Sub
            End While

            ' The school code is already exactly three characters here, so only the names need
            ' padding.
            strID = "   0"
            strRate = "0"
            l = 25 - Len(strLname)
            For j = 1 To l
                strLname = strLname & " "
            Next j
            l = 25 - Len(strFname)
            For j = 1 To l
                strFname = strFname & " "
            Next j
            strCurrentID = strLname & strFname & strSchool & " " & strGrade & "  " & strID & "  " & strRate & "        " & strSection & "     -     -"
            strCurrentID = UCase(strCurrentID)
            ListBox2.Items.Add(strCurrentID)
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            bolSave = False
            TextBox1.SelectAll()
            CountSecs()
        End If
        Exit Sub
L2:
        MessageBox.Show("There has been an error in the data you have tried to enter.  Entry has been cancelled.  Try again.", "New Player Data Entry Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Enter in the ratings list adds the selected line after the duplicate check. The entry goes
    ''' into the same section as the last entry, or section 1 when the list is empty.
    ''' </summary>
    Private Sub ListBox1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles ListBox1.KeyPress

        Dim isel As Integer
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        isel = ListBox1.SelectedIndex

        If isel < 0 Then Exit Sub
        If ListBox2.Items.Count > 0 Then
            strID = Mid(ListBox1.SelectedItem, 58, 4)
            For i = 1 To ListBox2.Items.Count
                ListBox2.SelectedIndex = i - 1
                strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                If strID = strDup1 Then
                    l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                    If l = DialogResult.Cancel Then Exit Sub
                End If
            Next
        End If
        Dim strSection As String

        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            strSection = Mid(ListBox2.SelectedItem, 73, 1)
        Else
            strSection = "1"
        End If

        strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
        ListBox2.Items.Add(strCurrentID)
        ListBox2.SelectedIndex = ListBox2.Items.Count - 1
        bolSave = False
        TextBox1.SelectAll()
        CountSecs()
    End Sub

    ''' <summary>
    ''' Enter adds the selected ratings line with the section of the last entry, or 1 when the list
    ''' is empty, and selects the filter text so it can be typed over.
    ''' </summary>
    Private Sub TextBox2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBox2.KeyPress


        'Determine if an Enter key is pressed
        'Then do the same as if add button is pressed
        'Otherwise, normal behavior
        Dim isel As Integer
        If e.KeyChar <> ControlChars.Cr Then Exit Sub
        isel = ListBox1.SelectedIndex

        If isel < 0 Then Exit Sub
        If ListBox2.Items.Count > 0 Then
            strID = Mid(ListBox1.SelectedItem, 58, 4)
            For i = 1 To ListBox2.Items.Count
                ListBox2.SelectedIndex = i - 1
                strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                If strID = strDup1 Then
                    l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                    If l = DialogResult.Cancel Then Exit Sub
                End If
            Next
        End If


        Dim strSection As String
        If ListBox2.Items.Count > 0 Then
            ListBox2.SelectedIndex = ListBox2.Items.Count - 1
            strSection = Mid(ListBox2.SelectedItem, 73, 1)
        Else
            strSection = "1"
        End If
        strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
        ListBox2.Items.Add(strCurrentID)
        ListBox2.SelectedIndex = ListBox2.Items.Count - 1
        bolSave = False
        TextBox2.SelectAll()
        CountSecs()
    End Sub

    ''' <summary>
    ''' Keyboard control from the school filter box. F5 moves focus to ListBox1 and F1 opens help.
    ''' The arrow and page keys move the ListBox1 selection by 1 or 12 rows within its bounds,
    ''' Delete clears the name box, and Alt with a top-row digit adds the selected player to that
    ''' section.
    ''' </summary>
    Private Sub TextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox2.KeyDown
        Dim strSection As String
        If e.KeyValue = Keys.F5 Then
            ListBox1.Select()
            Exit Sub
        End If

        If e.KeyValue = Keys.F1 Then help()

        If ListBox1.Items.Count <= 0 Then Exit Sub
        ' With no selection, the second line is selected before the key is handled.
        If ListBox1.SelectedIndex < 0 Then ListBox1.SelectedIndex = 1
        Select Case e.KeyCode
            Case Keys.Up
                i = ListBox1.SelectedIndex - 1
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                ' Puts the caret back at the end of the typed text after Up.
                TextBox2.SelectionStart = Len(TextBox2.Text)
            Case Keys.Down
                i = ListBox1.SelectedIndex + 1
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.PageUp
                i = ListBox1.SelectedIndex - 12
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                TextBox2.SelectionStart = Len(TextBox2.Text)
            Case Keys.PageDown
                i = ListBox1.SelectedIndex + 12
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.Delete
                ' Delete clears the name box, not this box.
                TextBox1.Text = ""
            Case Keys.D1 To Keys.D9

                ' Plain digits fall through to normal typing; only Alt with a digit adds an entry.
                If (Control.ModifierKeys And Keys.Alt) <> Keys.Alt Then Exit Sub
                ' Keys.D1 to Keys.D9 are the top-row digit keys, so subtracting Keys.D0 gives the
                ' section number 1-9.
                j = e.KeyCode - Keys.D0
                Dim isel As Integer = ListBox1.SelectedIndex
                If isel >= 0 Then
                    If ListBox2.Items.Count > 0 Then
                        strID = Mid(ListBox1.SelectedItem, 58, 4)
                        For i = 1 To ListBox2.Items.Count
                            ListBox2.SelectedIndex = i - 1
                            strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                            If strID = strDup1 Then
                                l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                                If l = DialogResult.Cancel Then Exit Sub
                            End If
                        Next
                    End If
                    ' Right takes the digit as text, so j = 5 gives "5", which lands in column 73
                    ' of the new entry.
                    strSection = Microsoft.VisualBasic.Right(j, 1)
                End If

                strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
                ListBox2.Items.Add(strCurrentID)
                ListBox2.SelectedIndex = ListBox2.Items.Count - 1
                bolSave = False
                TextBox2.SelectAll()
                CountSecs()

        End Select

    End Sub

    ''' <summary>
    ''' Same keyboard control from the name box, except that F5 moves focus to the school filter
    ''' box.
    ''' </summary>
    Private Sub TextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBox1.KeyDown

        Dim strSection As String

        If e.KeyValue = Keys.F5 Then
            TextBox2.Select()
            Exit Sub
        End If

        If e.KeyValue = Keys.F1 Then help()

        If ListBox1.Items.Count <= 0 Then Exit Sub
        If ListBox1.SelectedIndex < 0 Then ListBox1.SelectedIndex = 1
        Select Case e.KeyCode
            Case Keys.Up
                i = ListBox1.SelectedIndex - 1
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                TextBox1.SelectionStart = TextBox1.TextLength
            Case Keys.Down
                i = ListBox1.SelectedIndex + 1
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.PageUp
                i = ListBox1.SelectedIndex - 12
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                TextBox1.SelectionStart = Len(TextBox1.Text)
            Case Keys.PageDown
                i = ListBox1.SelectedIndex + 12
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.Delete
                TextBox1.Text = ""
            Case Keys.D1 To Keys.D9
                If (Control.ModifierKeys And Keys.Alt) <> Keys.Alt Then Exit Sub
                j = e.KeyCode - Keys.D0
                Dim isel As Integer = ListBox1.SelectedIndex
                If isel >= 0 Then
                    If ListBox2.Items.Count > 0 Then
                        strID = Mid(ListBox1.SelectedItem, 58, 4)
                        For i = 1 To ListBox2.Items.Count
                            ListBox2.SelectedIndex = i - 1
                            strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                            If strID = strDup1 Then
                                l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                                If l = DialogResult.Cancel Then Exit Sub
                            End If
                        Next
                    End If
                    strSection = Microsoft.VisualBasic.Right(j, 1)
                End If

                strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
                ListBox2.Items.Add(strCurrentID)
                ListBox2.SelectedIndex = ListBox2.Items.Count - 1
                bolSave = False
                TextBox1.SelectAll()
                CountSecs()

        End Select

    End Sub

    ''' <summary>
    ''' Same keyboard control while ListBox1 has focus. F5 moves focus to ListBox2, and Up and
    ''' PageUp also move both text boxes' carets to the end of their text.
    ''' </summary>
    Private Sub ListBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox1.KeyDown

        Dim strSection As String

        If e.KeyValue = Keys.F5 Then
            ListBox2.Select()
            Exit Sub
        End If
        If e.KeyValue = Keys.F1 Then help()

        If ListBox1.Items.Count <= 0 Then Exit Sub
        If ListBox1.SelectedIndex < 0 Then ListBox1.SelectedIndex = 1
        Select Case e.KeyCode
            Case Keys.Up
                i = ListBox1.SelectedIndex - 1
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                TextBox1.SelectionStart = Len(TextBox1.Text)
                TextBox2.SelectionStart = Len(TextBox2.Text)
            Case Keys.Down
                i = ListBox1.SelectedIndex + 1
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.PageUp
                i = ListBox1.SelectedIndex - 12
                If i < 0 Then i = 0
                ListBox1.SelectedIndex = i
                TextBox1.SelectionStart = Len(TextBox1.Text)
                TextBox2.SelectionStart = Len(TextBox2.Text)
            Case Keys.PageDown
                i = ListBox1.SelectedIndex + 12
                If i > ListBox1.Items.Count - 1 Then i = ListBox1.Items.Count - 1
                ListBox1.SelectedIndex = i
            Case Keys.Delete
                TextBox1.Text = ""
            Case Keys.D1 To Keys.D9
                If (Control.ModifierKeys And Keys.Alt) <> Keys.Alt Then Exit Sub
                j = e.KeyCode - Keys.D0
                Dim isel As Integer = ListBox1.SelectedIndex
                If isel >= 0 Then
                    If ListBox2.Items.Count > 0 Then
                        strID = Mid(ListBox1.SelectedItem, 58, 4)
                        For i = 1 To ListBox2.Items.Count
                            ListBox2.SelectedIndex = i - 1
                            strDup1 = Mid(ListBox2.SelectedItem, 58, 4)

                            If strID = strDup1 Then
                                l = MessageBox.Show("This player already entered.  Do you wish to enter a second time?", "Duplicate Entry", MessageBoxButtons.OKCancel)
                                If l = DialogResult.Cancel Then Exit Sub
                            End If
                        Next
                    End If
                    strSection = Microsoft.VisualBasic.Right(j, 1)
                End If

                strCurrentID = ListBox1.SelectedItem & "     " & strSection & "     -     -"
                ListBox2.Items.Add(strCurrentID)
                ListBox2.SelectedIndex = ListBox2.Items.Count - 1
                bolSave = False
                TextBox1.SelectAll()
                CountSecs()


        End Select

    End Sub

    ''' <summary>
    ''' In the entry list, only F5, back to the name box, and F1, help, are handled. This closes the
    ''' F5 focus cycle of name box, filter box, ratings list and entry list.
    ''' </summary>
    Private Sub ListBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListBox2.KeyDown
        If e.KeyValue = Keys.F5 Then
            TextBox1.Select()
            Exit Sub
        End If

        If e.KeyValue = Keys.F1 Then help()

    End Sub
End Class
