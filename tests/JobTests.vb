''' <summary>One test a job of the registration desk (shared/JOBS.md), through Form1's own handlers.</summary>
Public Class JobTests
    Inherits DeskFixture

    <Test>
    Public Sub StartShowsInstructionsAndZeroCounts()
        Assert.That(desk.ListBox1.Items(0), Does.StartWith("You must first load a Ratings File"))
        For section As Integer = 1 To 9
            ' Str gives a positive number a leading space, so section 1 expects "  1    0". Count
            ' reads that row from column 6, "  0", giving 0. Item 0 of ListBox3 is a header, so
            ' each section sits at its own index.
            Assert.That(desk.ListBox3.Items(section), [Is].EqualTo(" " & Str(section) & "   " & Str(0)))
        Next
        Assert.That(desk.lblTotal.Text, [Is].EqualTo("Total =      0"))
    End Sub

    <Test>
    Public Sub GetRatingsListsEachPlayerIn67ColumnsWithTheRatingAt64()
        ' RatingsFile writes its four rows in file order, so item 2 is LEE.
        Dim file As String = RatingsFile()
        Answer(AddressOf desk.mnuGetRatings.PerformClick, file & "|Open")
        Assert.That(desk.ListBox1.Items.Count, [Is].EqualTo(4))
        Dim lee As String = CStr(desk.ListBox1.Items(2))
        ' The listed row keeps the file's first 61 columns (names, school, grade, ID) and moves
        ' the rating to start at column 64, left-aligned, with a trailing space. LEE's " 850" in
        ' columns 63-66 becomes "850 " in 64-67, 67 columns in all.
        Assert.That(lee, [Is].EqualTo(Left(System.IO.File.ReadAllLines(file)(2), 61) & "  850 "))
        ' A four-digit rating fills columns 64-67 exactly.
        Assert.That(Mid(CStr(desk.ListBox1.Items(1)), 64, 4), [Is].EqualTo("1500"))
    End Sub

    <Test>
    Public Sub LastNameSearchSelectsTheFirstMatch()
        ' The search ignores case and selects the first row in list order that matches, so "lee"
        ' lands on LEESON (row 1) before LEE (row 2).
        LoadRatings()
        desk.TextBox1.Text = "lee"
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(1), "LEE is the start of LEESON")
        ' A comma ends the last name, which is then compared padded to its 25 columns, so only LEE
        ' matches.
        desk.TextBox1.Text = "LEE,"
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(2), "the padded last name matches LEE alone")
        ' Text after the comma is matched against the start of the first name.
        desk.TextBox1.Text = "DOE,JA"
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(3))
    End Sub

    <Test>
    Public Sub SchoolCodeFilterShowsThatSchoolOnly()
        LoadRatings()
        ' The school filter also ignores case and matches the leading letters: "ab" keeps the two
        ' ABC rows, in file order.
        desk.TextBox2.Text = "ab"
        Assert.That(desk.ListBox1.Items.Cast(Of String)().Select(Function(line) Left(line, 6).Trim()), [Is].EqualTo({"SMITH", "LEESON"}))
        desk.TextBox1.Text = "LEES"
        Assert.That(desk.ListBox1.SelectedItem, Does.StartWith("LEESON"), "the name search works within the filter")
        desk.TextBox2.Text = ""
        Assert.That(desk.ListBox1.Items.Count, [Is].EqualTo(4))
    End Sub

    <Test>
    Public Sub EachAddButtonAddsToItsSection()
        LoadRatings()
        For section As Integer = 1 To 9
            ' Rows cycle 0-3 over sections 1-4, again over sections 5-8, and section 9 takes row 0
            ' a third time.
            Dim row As Integer = (section - 1) Mod 4
            ' Re-entering a player asks the duplicate question. The test supplies one OK per
            ' earlier entry of that row: none for sections 1-4, one for 5-8, and two for SMITH in
            ' section 9. Answer fails if a supplied answer goes unused or an extra dialog appears.
            AddPlayer(row, section, Enumerable.Repeat("OK", (section - 1) \ 4).ToArray())
            Dim entry As String = Entries().Last()
            ' An entry is the 67-column ratings row, five spaces, the section digit at column 73,
            ' then the check-in marker at 79 and the payment marker at 85. Both markers are "-"
            ' when the entry is added.
            Assert.That(entry, [Is].EqualTo(CStr(desk.ListBox1.Items(row)) & "     " & section & "     -     -"))
            Assert.That(Mid(entry, 73, 1), [Is].EqualTo(CStr(section)))
            ' Each section receives exactly one entry, so every count reads 1.
            Assert.That(Count(section), [Is].EqualTo(1))
        Next
    End Sub

    <Test>
    Public Sub KeyboardEntryAddsToTheLastRowsSectionAndMovesTheSelection()
        LoadRatings()
        desk.TextBox1.Text = "SMITH"
        ' Enter with no entry yet uses section 1. Later Enter presses reuse the section of the
        ' last entry in the list.
        PressEnter(desk.TextBox1)
        Assert.That(Mid(Entries()(0), 73, 1), [Is].EqualTo("1"), "section 1 when the list is empty")
        desk.ListBox1.SelectedIndex = 2
        ' No dialog is expected here, so the click is made directly rather than through Answer.
        DirectCast(desk.Controls("btnAdd6"), Button).PerformClick()
        desk.ListBox1.SelectedIndex = 3
        ' Enter in the ratings list or the school box adds the selected row just as Enter in the
        ' name box does, taking section 6 from the last entry.
        PressEnter(desk.ListBox1)
        desk.ListBox1.SelectedIndex = 1
        PressEnter(desk.TextBox2)
        Assert.That(NamesWithSections(), [Is].EqualTo({"SMITH1", "LEE6", "DOE6", "LEESON6"}))

        desk.ListBox1.SelectedIndex = 0
        ' Arrow and paging keys move the ratings selection from any of these input controls. From
        ' row 1, PgDn would pass the end, so it stops at row 3.
        PressKey(desk.TextBox1, Keys.Down)
        PressKey(desk.TextBox2, Keys.Next)
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(3), "PgDn stops at the last row")
        PressKey(desk.ListBox1, Keys.Up)
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(2))
        PressKey(desk.TextBox1, Keys.PageUp)
        Assert.That(desk.ListBox1.SelectedIndex, [Is].EqualTo(0))
        ' D3 is the digit 3 pressed with no modifier.
        PressKey(desk.TextBox1, Keys.D3)
        Assert.That(Entries().Length, [Is].EqualTo(4), "a digit without Alt is only typing")
        ' Delete in the ratings list clears the name search box.
        PressKey(desk.ListBox1, Keys.Delete)
        Assert.That(desk.TextBox1.Text, [Is].Empty)

        ' F5 moves focus around a fixed cycle of four controls, wrapping from ListBox2 back to
        ' TextBox1.
        PressKey(desk.TextBox1, Keys.F5)
        Assert.That(desk.ActiveControl, [Is].SameAs(desk.TextBox2))
        PressKey(desk.TextBox2, Keys.F5)
        Assert.That(desk.ActiveControl, [Is].SameAs(desk.ListBox1))
        PressKey(desk.ListBox1, Keys.F5)
        Assert.That(desk.ActiveControl, [Is].SameAs(desk.ListBox2))
        PressKey(desk.ListBox2, Keys.F5)
        Assert.That(desk.ActiveControl, [Is].SameAs(desk.TextBox1))
        ' F1 opens Help without blocking, since no Answer runs here. CloseDesk disposes the window
        ' afterwards.
        PressKey(desk.ListBox2, Keys.F1)
        Assert.That(Application.OpenForms.OfType(Of Help)().Count(), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub QuickEntryMakesAnUnratedPlayer()
        ' Quick entry takes the last name, the first name, then the school code and grade run
        ' together. Names are upper-cased, and the last character of the third part becomes the
        ' grade.
        desk.TextBox1.Text = "newman,al,abce"
        ' Only the section is asked for, through an InputBox. Its message is recorded empty,
        ' because MessageOf finds text only on a MessageBox.
        Dim asked As List(Of String) = Answer(Sub() PressEnter(desk.TextBox1), "4|OK")
        Assert.That(asked, [Is].EqualTo({"Add New Player: "}))
        ' An unrated player gets ID 0 at column 61 and rating 0 at column 64.
        Assert.That(Entries(), [Is].EqualTo({Entry("NEWMAN", "AL", "ABC E     0  0        4     -     -")}))
        Assert.That(Count(4), [Is].EqualTo(1))
        ' The second dialog is the error box, and the list stays at one entry.
        asked = Answer(Sub() PressEnter(desk.TextBox1), "x|OK", "OK")
        Assert.That(asked.Last(), Does.StartWith("New Player Data Entry Error: "), "a section that is no number cancels")
        Assert.That(Entries().Length, [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub NewButtonBuildsTheEntryFromFivePrompts()
        ' The last-name prompt starts with the search box text, so the first plain OK accepts
        ' "Newman", which is stored upper-case.
        desk.TextBox1.Text = "Newman"
        ' The prompts come in order: last name, first name, school, grade, section.
        Answer(AddressOf desk.btnAddNew.PerformClick, "OK", "Al|OK", "abc|OK", "e|OK", "4|OK")
        Assert.That(Entries(), [Is].EqualTo({Entry("NEWMAN", "AL", "ABC E     0  0        4     -     -")}))
        Assert.That(Count(4), [Is].EqualTo(1))
        Answer(AddressOf desk.btnAddNew.PerformClick, "Park|OK", "Sue|OK", "ab|OK", "c|OK", "4|OK")
        ' A two-letter school code is padded to three columns, so the grade stays at column 55.
        Assert.That(Entries()(1), [Is].EqualTo(Entry("PARK", "SUE", "AB  C     0  0        4     -     -")), "a short school code is padded")
        Assert.That(Count(4), [Is].EqualTo(2))
    End Sub

    <Test>
    Public Sub DeleteRemovesTheSelectedEntry()
        LoadRatings()
        AddPlayer(0, 2)
        AddPlayer(1, 2)
        ' Index 0 is SMITH's entry, the first one added.
        desk.ListBox2.SelectedIndex = 0
        desk.btnDelete.PerformClick()
        Assert.That(Entries().Single(), Does.StartWith("LEESON"))
        Assert.That(Count(2), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub EditRebuildsTheEntryAndKeepsIdRatingAndMarkers()
        LoadRatings()
        AddPlayer(0, 2)
        ' One double-click marks the selected entry checked in, giving the X at column 79 that the
        ' edit must keep.
        Raise(desk.ListBox2, "OnDoubleClick", EventArgs.Empty)
        ' Plain OK answers keep the current first name and school; only the last name, grade and
        ' section change.
        Answer(AddressOf desk.btnEdit.PerformClick, "smythe|OK", "OK", "OK", "f|OK", "5|OK")
        ' ID 123 and rating 1234 carry over from the old entry, as do both markers.
        Assert.That(Entries(), [Is].EqualTo({Entry("SMYTHE", "JOHN", "ABC F   123  1234     5     X     -")}))
        Assert.That(Count(2), [Is].EqualTo(0))
        Assert.That(Count(5), [Is].EqualTo(1))
    End Sub

    <Test>
    Public Sub DoubleClickCyclesCheckInAndPayment()
        LoadRatings()
        AddPlayer(0, 1)
        Dim markers As New List(Of String)
        For click As Integer = 1 To 4
            Raise(desk.ListBox2, "OnDoubleClick", EventArgs.Empty)
            ' Each record holds the check-in marker, the payment marker, and the last digit of the
            ' In and Paid totals.
            markers.Add(Mid(Entries()(0), 79, 1) & Mid(Entries()(0), 85, 1) & Right(desk.lblTotIn.Text, 1) & Right(desk.lblTotPaid.Text, 1))
        Next
        ' Four double-clicks walk a cycle: checked in, then paid as well, then paid but no longer
        ' in, then neither, which is the starting state again.
        Assert.That(markers, [Is].EqualTo({"X-10", "XX11", "-X01", "--00"}))
    End Sub

    <Test>
    Public Sub CountsFollowEveryEntry()
        LoadRatings()
        AddPlayer(0, 2)
        AddPlayer(1, 2)
        AddPlayer(2, 9)
        Raise(desk.ListBox2, "OnDoubleClick", EventArgs.Empty)
        ' Two double-clicks leave the selected entry both checked in and paid, following the cycle
        ' shown in DoubleClickCyclesCheckInAndPayment.
        Raise(desk.ListBox2, "OnDoubleClick", EventArgs.Empty)
        ' CountSecs is called directly, after which the counts and totals must agree with the
        ' list.
        desk.CountSecs()
        Assert.That(Enumerable.Range(1, 9).Select(AddressOf Count), [Is].EqualTo({0, 2, 0, 0, 0, 0, 0, 0, 1}))
        Assert.That({desk.lblTotal.Text, desk.lblTotIn.Text, desk.lblTotPaid.Text}, [Is].EqualTo({"Total =      3", "No. In =     1", "No. Paid =  1"}))
    End Sub

    <Test>
    Public Sub EachSortButtonSortsItsColumnAndKeepsItsOwnDirection()
        LoadRatings()
        AddPlayer(0, 2)
        AddPlayer(1, 1)
        AddPlayer(2, 2)
        AddPlayer(3, 1)
        ' One entry marked checked in gives the In column differing values to sort.
        Raise(desk.ListBox2, "OnDoubleClick", EventArgs.Empty)
        ' Each tuple holds a sort button, its key's first column and the key's length. The
        ' last-name key spans 85 columns, the whole line, so entries are compared in full.
        For Each column In {(desk.btnSrtLname, 1, 85), (desk.btnSrtFname, 26, 25), (desk.btnSrtSchool, 51, 3),
                            (desk.btnSrtGrade, 55, 1), (desk.btnSrtID, 58, 4), (desk.btnSrtRate, 64, 4),
                            (desk.btnSrtSection, 73, 1), (desk.btnSrtIn, 79, 1), (desk.btnSrtPaid, 85, 1)}
            ' Every button sorts ascending first and flips on each click, independently of the
            ' other buttons' directions.
            For Each ascending As Boolean In {True, False}
                column.Item1.PerformClick()
                Dim keys = Entries().Select(Function(line) Mid(line, column.Item2, column.Item3)).
                    Select(Function(key) If(column.Item2 = 64, Val(key).ToString("0000"), key))
                Dim order = If(ascending, [Is].Ordered, [Is].Ordered.Descending)
                Assert.That(keys, order.Using(DirectCast(StringComparer.Ordinal, Collections.IComparer)), column.Item1.Name)
            Next
        Next

        ' A third click sorts ratings ascending again: DOE 600, LEE 850, SMITH 1234, LEESON 1500.
        desk.btnSrtRate.PerformClick()
        ' Section ascending keeps the rating order within each section, so the sort is stable: DOE
        ' before LEESON in section 1, LEE before SMITH in section 2.
        desk.btnSrtSection.PerformClick()
        Assert.That(NamesWithSections(), [Is].EqualTo({"DOE1", "LEESON1", "LEE2", "SMITH2"}))
        ' Descending reverses only the section order; ties keep the ascending rating order.
        desk.btnSrtSection.PerformClick()
        Assert.That(NamesWithSections(), [Is].EqualTo({"LEE2", "SMITH2", "DOE1", "LEESON1"}))
    End Sub

    <Test>
    Public Sub SaveWritesTheCountThenEachEntry()
        LoadRatings()
        AddPlayer(0, 1)
        AddPlayer(3, 2)
        Dim file As String = SaveEntries()
        ' The file starts with the entry count written as " 2 ", a space on each side, then each
        ' list line unchanged.
        Assert.That(System.IO.File.ReadAllLines(file), [Is].EqualTo({" 2 "}.Concat(Entries())))
    End Sub

    <Test>
    Public Sub OpenLoadsASavedListAndCountsIt()
        ' OpenEntries writes the count as a plain "2", and the reader accepts it without the
        ' spaces that Save writes.
        Dim saved As String = OpenEntries(
            Entry("LEE", "AN", "XYZ B    45  850      3     X     -"),
            Entry("DOE", "JANE", "QRS A    77  600      3     -     -"))
        Assert.That(Entries(), [Is].EqualTo(System.IO.File.ReadAllLines(saved).Skip(1)))
        Assert.That(Count(3), [Is].EqualTo(2))
        Assert.That(desk.lblTotIn.Text, [Is].EqualTo("No. In =     1"))

        Dim shortFile As String = WriteInput("short.wrs", " 3 ", Entry("LEE", "AN", "XYZ B    45  850      5     X     -"))
        ' No declines the save question asked first. The file's count of 3 exceeds its one entry,
        ' so reading ends in an Open Error.
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuOpen.PerformClick, "No", shortFile & "|Open", "OK")
        Assert.That(asked.Last(), Does.StartWith("Open Error: "), "fewer lines than the count")
        ' The line read before the error replaces the list: section 3 is now empty and section 5
        ' holds LEE.
        Assert.That({Count(3), Count(5)}, [Is].EqualTo({0, 1}))
        Dim file As String = SaveEntries()
        ' Saving afterwards still works and writes a count of 1 for that single entry.
        Assert.That(System.IO.File.ReadAllLines(file), [Is].EqualTo({" 1 "}.Concat(Entries())), "the failed open left no file open")
    End Sub

    <Test>
    Public Sub NewClearsTheListAfterAsking()
        LoadRatings()
        AddPlayer(0, 1)
        Answer(AddressOf desk.mnuNew.PerformClick, "Cancel")
        Assert.That(Entries().Length, [Is].EqualTo(1))
        ' Yes leads to a save dialog; cancelling that dialog keeps the list as well.
        Answer(AddressOf desk.mnuNew.PerformClick, "Yes", "Cancel")
        Assert.That(Entries().Length, [Is].EqualTo(1), "a cancelled save keeps the list")
        ' No erases without saving, and the warning is the only dialog.
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuNew.PerformClick, "No")
        Assert.That(asked.Single(), Does.StartWith("Warning: This will erase all current work."))
        Assert.That(Entries(), [Is].Empty)
        Assert.That(Count(1), [Is].EqualTo(0))
    End Sub

    <Test>
    Public Sub ExportWindowsWritesOneFilePerSectionWithEntries()
        LoadRatings()
        AddPlayer(0, 1)
        AddPlayer(2, 3)
        AddPlayer(3, 3)
        Dim folder As String = NewFolder()
        ' One save dialog appears for each section that has entries, in section order. Section 2
        ' is empty and gets none.
        Dim asked As List(Of String) = Answer(AddressOf desk.Button1.PerformClick, Path.Combine(folder, "s1.txt") & "|Save", Path.Combine(folder, "s3.txt") & "|Save")
        ' Left 28 covers the caption up to the colon that Answer adds; the message after it is not
        ' compared.
        Assert.That(asked.Select(Function(title) Left(title, 28)), [Is].EqualTo({"Export to File - SECTION  1:", "Export to File - SECTION  3:"}))
        ' Each player becomes six lines: the name as "last, first"; the rating as listed, trailing
        ' space included; ID# as school, grade and the four-column ID; Team as the school; an Age
        ' set by the grade, " 1" for B and " 0" for A; then a blank line.
        Assert.That(System.IO.File.ReadAllLines(Path.Combine(folder, "s3.txt")), [Is].EqualTo({
            "Name = LEE, AN", "Rating = 850 ", "ID# = XYZB  45", "Team = XYZ", "Age =  1", " ",
            "Name = DOE, JANE", "Rating = 600 ", "ID# = QRSA  77", "Team = QRS", "Age =  0", " "}))
        Assert.That(System.IO.File.ReadAllLines(Path.Combine(folder, "s1.txt"))(0), [Is].EqualTo("Name = SMITH, JOHN"))
    End Sub

    <Test>
    Public Sub ExportDosPutsTheAgeAtTheEndOfAFixedNameField()
        Dim saved As String = OpenEntries(
            Entry("WASHINGTONSMITH", "CHRISTOPHER", "ABC E   123  1234     2     -     -"),
            Entry("DOE", "JANE", "QRS A    77  600      2     -     -"),
            Entry("LEE", "AN", "XYZ M    45  850      2     -     -"))
        Dim file As String = Path.Combine(NewFolder(), "s2.ssi")
        Answer(AddressOf desk.mnuExportDOS.PerformClick, file & "|Save")
        Dim names As String() = System.IO.File.ReadAllLines(file).Where(Function(line) line.StartsWith("Name = ")).ToArray()
        ' The name part is cut or padded to 29 columns, followed by a three-column age.
        ' "WASHINGTONSMITH, CHRISTOPHER" is cut to 29 columns, ending in CHRIS, then "  4" follows
        ' for grade E. Grade A gives "  K" and grade M gives " 12".
        Assert.That(names, [Is].EqualTo({
            "Name = WASHINGTONSMITH, CHRIS  4",
            "Name = DOE, JANE".PadRight(29) & "  K",
            "Name = LEE, AN".PadRight(29) & " 12"}))
    End Sub

    <Test>
    Public Sub NewRatingsUpdateTheEntriesWithTheSameIdAndKeepTheRest()
        ' The first entry shares ID 123 with SMITH in the ratings file but differs in names,
        ' school and markers. NEWMAN's ID 0 matches no ratings row.
        Dim saved As String = OpenEntries(
            Entry("SMYTHE", "JON", "ABD F   123  1000     4     X     X"),
            Entry("NEWMAN", "AL", "ABC E     0  0        2     -     -"))
        Dim before As String() = Entries()
        ' Loading ratings while entries exist asks whether to update them. Yes rewrites columns
        ' 64-67 of matching entries only, 1000 becoming 1301, and leaves the rest of each line
        ' unchanged.
        Answer(AddressOf desk.mnuGetRatings.PerformClick, RatingsFile(1301) & "|Open", "Yes")
        Assert.That(Entries(), [Is].EqualTo({Left(before(0), 63) & "1301" & Mid(before(0), 68), before(1)}))
        ' No loads the new ratings but leaves the entries alone.
        Answer(AddressOf desk.mnuGetRatings.PerformClick, RatingsFile(987) & "|Open", "No")
        Assert.That(Mid(Entries()(0), 64, 4), [Is].EqualTo("1301"))
        ' Update Ratings applies the ratings now loaded, so 987 is written left-aligned as "987 ".
        desk.mnuUpdateRatings.PerformClick()
        Assert.That(Entries(), [Is].EqualTo({Left(before(0), 63) & "987 " & Mid(before(0), 68), before(1)}))
    End Sub

    <Test>
    Public Sub SchoolCodesListNarrowsByCodeAndByName()
        Dim fillers = Enumerable.Range(1, 998).Select(Function(k) "FIL  Filler School " & k)
        ' Four leading lines, one of them blank, plus 998 fillers and ZZZ make 1003 lines.
        Dim codes As String = WriteInput("allcodes.txt", {"ABC  Abbot Hill Elementary", "ABD  Spring Valley Middle", "XYZ  Spruce Academy", ""}.Concat(fillers).Concat({"ZZZ  Zenith Academy"}).ToArray())
        Answer(AddressOf desk.mnuAllcodes.PerformClick, codes & "|Open")
        Dim list As SchoolCodes = Application.OpenForms.OfType(Of SchoolCodes)().Single()
        Assert.That(list.ListBox1.Items.Count, [Is].EqualTo(1003))
        Dim shown = Function() list.ListBox1.Items.Cast(Of String)().Select(Function(line) Left(line, 3))
        ' Answer with no answers fails if typing opens any dialog.
        Answer(Sub() list.TextBox1.Text = "ab")
        Assert.That(shown(), [Is].EqualTo({"ABC", "ABD"}))
        ' XYZ appears although its code does not start with AB, so the name box filters on its
        ' own, ignoring case.
        Answer(Sub() list.TextBox2.Text = "spr")
        Assert.That(shown(), [Is].EqualTo({"ABD", "XYZ"}), "a blank line is no error")
        Answer(Sub() list.TextBox1.Text = "zz")
        ' ZZZ is the 1003rd line.
        Assert.That(shown(), [Is].EqualTo({"ZZZ"}), "lines past the 1000th are kept")
    End Sub

    <Test>
    Public Sub HelpShowsItsRows()
        desk.mnuHelp.PerformClick()
        Dim window As Help = Application.OpenForms.OfType(Of Help)().Single()
        Assert.That(window.lstHelp.Items.Count, [Is].EqualTo(161))
        Assert.That(window.lstHelp.Items.Cast(Of String)(), Has.None.Null)
    End Sub

    <Test>
    Public Sub AboutNamesTheProgram()
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuAbout.PerformClick, "OK")
        Assert.That(asked.Single(), Does.StartWith("About: NORVEREL Registration Program"))
    End Sub

    <Test>
    Public Sub ExitAndCloseAskToSaveUnsavedWork()
        ' Cancel on the quit question leaves the form shown.
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuExit.PerformClick, "Cancel")
        Assert.That(asked, [Is].EqualTo({"Warning: Do you want to save before quitting?"}))
        Assert.That(desk.Visible, [Is].True, "Cancel keeps the program open")
        ' Closing the window asks a differently worded question. No closes without saving, and a
        ' form opened with Show is disposed on close.
        asked = Answer(AddressOf desk.Close, "No")
        Assert.That(asked, [Is].EqualTo({"Exiting Program: Do you want to save before closing?"}))
        Assert.That(desk.IsDisposed, [Is].True)
    End Sub

End Class
