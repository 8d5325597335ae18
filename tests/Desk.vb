Imports System.Reflection

''' <summary>
''' Drives Form1 as a user at the desk would: opens it as Main does, answers the modal dialogs that
''' a call opens, raises the key and mouse events that have no public trigger, and makes input
''' files in a folder of the test's own.
''' </summary>
Module Desk

    ''' <summary>Form1 created and shown as Main does, so that Form1_Load has run.</summary>
    Function OpenDesk() As Form1
        Dim desk As New Form1()
        desk.Show()
        Application.DoEvents()
        Return desk
    End Function

    ''' <summary>
    ''' Runs the call and answers each dialog it opens, in order. An answer is the text of the button
    ''' to click, led by "text|" where the dialog's box (file name or InputBox) is to be filled in
    ''' first. Returns "caption: message" for each dialog answered; a dialog beyond the answers is
    ''' recorded as "unexpected" and cancelled.
    ''' </summary>
    Function Answer(ByVal doIt As Action, ByVal ParamArray answers() As String) As List(Of String)
        Dim seen As New List(Of String)
        Dim pending As New Queue(Of String)(answers)
        Dim before As New List(Of Form)(Application.OpenForms.Cast(Of Form)())
        Dim timer As New Timer() With {.Interval = 40}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms(Application.OpenForms.Count - 1)
                If before.Contains(dialog) OrElse Not dialog.Modal Then Return
                Dim reply As String = If(pending.Count > 0, pending.Peek(), "Cancel")
                Dim parts() As String = reply.Split("|"c)
                Dim button As Button = FindButton(dialog, parts(parts.Length - 1))
                If button Is Nothing AndAlso pending.Count = 0 Then button = FindButton(dialog, "OK")
                If button Is Nothing Then Return
                seen.Add(If(pending.Count > 0, "", "unexpected ") & dialog.Text & ": " & MessageOf(dialog))
                If pending.Count > 0 Then pending.Dequeue()
                If parts.Length > 1 Then EntryBox(dialog).Text = parts(0)
                button.PerformClick()
            End Sub
        timer.Start()
        Try
            doIt()
        Finally
            timer.Stop()
            timer.Dispose()
        End Try
        Assert.That(pending, [Is].Empty, "dialogs that never came; answered: " & String.Join(" / ", seen))
        Assert.That(seen.Where(Function(dialog) dialog.StartsWith("unexpected ")), [Is].Empty)
        Return seen
    End Function

    Private Function AllControls(ByVal parent As Control) As IEnumerable(Of Control)
        Dim found As New List(Of Control)
        For Each child As Control In parent.Controls
            found.Add(child)
            found.AddRange(AllControls(child))
        Next
        Return found
    End Function

    Private Function FindButton(ByVal dialog As Form, ByVal caption As String) As Button
        Return AllControls(dialog).OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = caption AndAlso b.Visible)
    End Function

    ''' <summary>The file name box of a file dialog, or the answer box of an InputBox.</summary>
    Private Function EntryBox(ByVal dialog As Form) As Control
        Dim combo As Control = AllControls(dialog).OfType(Of ComboBox)().FirstOrDefault(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown)
        If combo IsNot Nothing Then Return combo
        Return AllControls(dialog).OfType(Of TextBox)().First()
    End Function

    ''' <summary>The text of a MessageBox, which draws it rather than holding it in a Label.</summary>
    Private Function MessageOf(ByVal dialog As Form) As String
        Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        If field Is Nothing Then Return ""
        Return CStr(field.GetValue(dialog))
    End Function

    ''' <summary>Raises a control's event the way the user's keyboard or mouse would, through its
    ''' protected On... method, so that the form's Handles clauses run.</summary>
    Sub Raise(ByVal target As Control, ByVal onEvent As String, ByVal args As EventArgs)
        target.GetType().GetMethod(onEvent, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {args})
    End Sub

    Sub PressKey(ByVal target As Control, ByVal key As Keys)
        Raise(target, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    Sub PressEnter(ByVal target As Control)
        Raise(target, "OnKeyPress", New KeyPressEventArgs(ChrW(13)))
    End Sub

    ''' <summary>A new folder of the test's own under the system's temporary folder.</summary>
    Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "midaren-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    ''' <summary>Writes the lines to a file of that name in a new folder and returns its path.</summary>
    Function WriteInput(ByVal name As String, ByVal ParamArray lines() As String) As String
        Dim file As String = Path.Combine(NewFolder(), name)
        System.IO.File.WriteAllLines(file, lines)
        Return file
    End Function

    ''' <summary>One ratings line in the .dat columns: last 1-25, first 26-50, school 51-53,
    ''' grade 55, ID 58-61, rating 63-66.</summary>
    Function RatingsLine(ByVal last As String, ByVal first As String, ByVal school As String, ByVal grade As String, ByVal id As Integer, ByVal rating As Integer) As String
        Return last.PadRight(25) & first.PadRight(25) & school.PadRight(3) & " " & grade & "  " & id.ToString().PadLeft(4) & " " & rating.ToString().PadLeft(4)
    End Function

End Module

''' <summary>A fresh Form1 for each test, closed with every window it opened, and the steps that
''' the tests share.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public MustInherit Class DeskFixture

    Protected desk As Form1

    <SetUp>
    Public Sub StartDesk()
        desk = OpenDesk()
    End Sub

    <TearDown>
    Public Sub CloseDesk()
        For Each other As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If other IsNot desk Then other.Dispose()
        Next
        desk.Dispose()
    End Sub

    ''' <summary>SMITH (row 0), LEESON (1), LEE (2) and DOE (3), ratings 1234, 1500, 850 and 600.</summary>
    Protected Function RatingsFile(Optional ByVal smithRating As Integer = 1234) As String
        Return WriteInput("rate.dat",
            RatingsLine("SMITH", "JOHN", "ABC", "E", 123, smithRating),
            RatingsLine("LEESON", "BOB", "ABC", "M", 1001, 1500),
            RatingsLine("LEE", "AN", "XYZ", "B", 45, 850),
            RatingsLine("DOE", "JANE", "QRS", "A", 77, 600))
    End Function

    Protected Sub LoadRatings()
        Answer(AddressOf desk.getrate, RatingsFile() & "|Open")
    End Sub

    ''' <summary>Selects the ratings row and clicks "Add to Section n", answering any dialogs.</summary>
    Protected Function AddPlayer(ByVal row As Integer, ByVal section As Integer, ByVal ParamArray answers() As String) As List(Of String)
        desk.ListBox1.SelectedIndex = row
        Return Answer(AddressOf DirectCast(desk.Controls("btnAdd" & section), Button).PerformClick, answers)
    End Function

    ''' <summary>An entry line: the names padded to 25 columns each, then columns 51-85.</summary>
    Protected Shared Function Entry(ByVal last As String, ByVal first As String, ByVal rest As String) As String
        Return last.PadRight(25) & first.PadRight(25) & rest
    End Function

    ''' <summary>Opens a registration file of these entries through File > Open; returns its path.</summary>
    Protected Function OpenEntries(ByVal ParamArray lines() As String) As String
        Dim saved As String = WriteInput("event.wrs", {CStr(lines.Length)}.Concat(lines).ToArray())
        Answer(AddressOf desk.mnuOpen.PerformClick, saved & "|Open")
        Return saved
    End Function

    ''' <summary>Saves the list through File > Save to a new file; returns its path.</summary>
    Protected Function SaveEntries() As String
        Dim file As String = Path.Combine(NewFolder(), "event.wrs")
        Answer(AddressOf desk.mnuSave.PerformClick, file & "|Save")
        Return file
    End Function

    Protected Function Entries() As String()
        Return desk.ListBox2.Items.Cast(Of String)().ToArray()
    End Function

    ''' <summary>Each entry as its last name (up to six letters) and its section, in list order.</summary>
    Protected Function NamesWithSections() As String()
        Return Entries().Select(Function(line) Left(line, 6).Trim() & Mid(line, 73, 1)).ToArray()
    End Function

    Protected Function Count(ByVal section As Integer) As Integer
        Return CInt(Mid(CStr(desk.ListBox3.Items(section)), 6))
    End Function

End Class
