''' <summary>The rules and error paths that the jobs rest on.</summary>
Public Class RuleTests
    Inherits DeskFixture

    <Test>
    Public Sub DuplicateIdAsksAndCancelLeavesTheList()
        ' Row 0 is SMITH, ID 123, already entered in section 1.
        LoadRatings()
        AddPlayer(0, 1)
        AddPlayer(1, 1)
        Dim before As String() = Entries()
        ' Adding him again, even to another section, asks first, and Cancel adds nothing.
        Dim asked As List(Of String) = AddPlayer(0, 2, "Cancel")
        Assert.That(asked, [Is].EqualTo({"Duplicate Entry: This player already entered.  Do you wish to enter a second time?"}))
        Assert.That(Entries(), [Is].EqualTo(before))
        desk.TextBox1.Text = "SMITH"
        ' The Enter key path asks the same question and honours Cancel too.
        Answer(Sub() PressEnter(desk.TextBox1), "Cancel")
        Assert.That(Entries(), [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub GradeOutsideAToMIsRefused()
        ' Z lies outside grades A to M, so quick entry refuses it before asking for a section.
        desk.TextBox1.Text = "NEWMAN,AL,ABCZ"
        Dim asked As List(Of String) = Answer(Sub() PressEnter(desk.TextBox1), "OK")
        Assert.That(asked.Single(), Does.StartWith("Error on Grade: "))
        Assert.That(Entries(), [Is].Empty)
        ' The New button repeats the grade prompt after each error: N is refused, "bc" is refused,
        ' and "b" is accepted and stored as B.
        asked = Answer(AddressOf desk.btnAddNew.PerformClick, "NEWMAN|OK", "AL|OK", "ABC|OK", "N|OK", "OK", "bc|OK", "OK", "b|OK", "5|OK")
        ' Dialogs are indexed in order: 0-2 names and school, 3 grade N, 4 error, 5 "bc", 6 error,
        ' 7 "b", 8 section.
        Assert.That({asked(4), asked(6)}, Has.All.StartWith("Error on Grade: "))
        Assert.That(Entries().Single(), Does.StartWith("NEWMAN").And.Contains("ABC B"))
    End Sub

    <Test>
    Public Sub NewButtonAbandonsOnAnEmptyAnswerOrASectionThatIsNoNumber()
        ' Cancel on an InputBox returns an empty string, which ends the New button without an
        ' entry.
        Answer(AddressOf desk.btnAddNew.PerformClick, "NEWMAN|OK", "Cancel")
        Dim asked As List(Of String) = Answer(AddressOf desk.btnAddNew.PerformClick, "NEWMAN|OK", "AL|OK", "ABC|OK", "B|OK", "x|OK", "OK")
        Assert.That(asked.Last(), Does.StartWith("New Player Data Entry Error: "))
        Assert.That(Entries(), [Is].Empty)
    End Sub

    <Test>
    Public Sub EditCancelledAtGradeOrSectionChangesNothing()
        LoadRatings()
        AddPlayer(0, 2)
        Dim before As String() = Entries()
        ' Cancel at the fourth prompt, the grade, gives an Edit Error at index 4, the fifth dialog
        ' answered.
        Dim asked As List(Of String) = Answer(AddressOf desk.btnEdit.PerformClick, "SMYTHE|OK", "OK", "OK", "Cancel", "OK")
        ' The second run cancels at the section prompt. Its error is its sixth dialog, index 10 in
        ' the joined list.
        asked.AddRange(Answer(AddressOf desk.btnEdit.PerformClick, "SMYTHE|OK", "OK", "OK", "OK", "Cancel", "OK"))
        Assert.That({asked(4), asked(10)}, Has.All.StartWith("Edit Error: "))
        Assert.That(Entries(), [Is].EqualTo(before))
    End Sub

    <Test>
    Public Sub SectionOutsideOneToNineStopsTheCount()
        ' Column 73 holds x instead of a section digit.
        Dim saved As String = WriteInput("bad.wrs", " 1 ", Entry("LEE", "AN", "XYZ B    45  850      x     -     -"))
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuOpen.PerformClick, saved & "|Open", "OK")
        ' The error box has an empty caption, so Answer records only the colon and the message.
        Assert.That(asked.Last(), [Is].EqualTo(": Section ID Does not match index for count"))
        Assert.That(desk.ListBox3.Items.Count, [Is].EqualTo(1), "the header alone")
    End Sub

    <Test>
    Public Sub SchoolFilterBeforeAnyLoadShowsTheError()
        ' Typing A opens no dialog, since no Answer is running here; only emptying the box with no
        ' ratings loaded raises the error.
        desk.TextBox2.Text = "A"
        Dim asked As List(Of String) = Answer(Sub() desk.TextBox2.Text = "", "OK")
        Assert.That(asked.Single(), Does.StartWith("Error: You have an error -- most likely you haven't loaded a ratings file yet."))
    End Sub

    <Test>
    Public Sub OpenAsksToSaveOnlyUnsavedWorkAndCancelKeepsTheList()
        LoadRatings()
        AddPlayer(0, 1)
        ' Unsaved work makes Open ask first; Cancel stops before any file dialog.
        Dim asked As List(Of String) = Answer(AddressOf desk.mnuOpen.PerformClick, "Cancel")
        Assert.That(asked.Single(), Does.StartWith("Warning: Do you want to save before opening a new file?"))
        Assert.That(Entries().Length, [Is].EqualTo(1))
        ' Yes opens a save dialog; cancelling it keeps the list as well.
        Answer(AddressOf desk.mnuOpen.PerformClick, "Yes", "Cancel")
        Assert.That(Entries().Length, [Is].EqualTo(1), "a cancelled save keeps the list")
        Dim file As String = SaveEntries()
        ' Once the work is saved, Open goes straight to the file dialog, and its Cancel leaves the
        ' list and counts alone.
        Answer(AddressOf desk.mnuOpen.PerformClick, "Cancel")
        Assert.That({Entries().Length, Count(1)}, [Is].EqualTo({1, 1}), "a cancelled file dialog keeps the list")
        ' The file dialog, with its own title, is the only dialog.
        asked = Answer(AddressOf desk.mnuOpen.PerformClick, file & "|Open")
        Assert.That(asked.Single(), Does.StartWith("Open Existing Registration File"))
        Assert.That(Entries().Length, [Is].EqualTo(1))
    End Sub

End Class
