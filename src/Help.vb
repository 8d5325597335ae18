' Shows a fixed help text in a list box, one row per array entry. The Load handler fills strtext
' with hand-wrapped lines at indices 1 to 161, then adds those entries to lstHelp in index order,
' so each entry becomes one list row. Index 0 and every index above 161 are never assigned, and
' within this class only the Load handler uses the array and the counter.
Option Strict Off
Option Explicit On
Public Class Help

    ''' <summary>
    ''' Has 1001 slots, 0 to 1000; only 1 to 161 are filled, so 839 more lines fit before the
    ''' declared size must grow.
    ''' </summary>
    Dim strtext(1000) As String
    ''' <summary>
    ''' Loop counter kept as a field and used only by the Load handler; after the loop it holds 162,
    ''' one past the last index added.
    ''' </summary>
    Dim i As Integer

    ''' <summary>
    ''' InitializeComponent has to run before the form loads, because the Load handler adds rows to
    ''' lstHelp.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each paragraph is broken by hand into chunks of roughly equal length that split between
    ''' words and keep a trailing space, so each chunk shows as its own row. Empty strings add blank
    ''' rows that set headings apart from the paragraphs. Rewording a sentence usually means
    ''' re-balancing the neighbouring entries so the rows stay a similar length.
    ''' </summary>
    Private Sub Help_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The title row, followed by a blank row, like each section heading below.
        strtext(1) = "NORVEREL Registration program"
        strtext(2) = ""
        strtext(3) = "This program was written by Brinetro Calnofen to replace the old SwissMix program.  This "
        strtext(4) = "help file is pretty thin because the program is intuitive and not difficult to use (I hope).  "
        strtext(5) = "Basically, the program serves as an interface between the ratings database and all "
        strtext(6) = "versions of the SwissSys pairing program.  The user can quickly and accurately enter "
        strtext(7) = "player data into files that can be directly read by SwissSys."
        strtext(8) = ""
        ' The section on adding players covers the nine section buttons, the Alt-number shortcut
        ' and the Enter key, which reuses the section of the last entry in the tournament list.
        strtext(9) = "Getting Started"
        strtext(10) = ""
        strtext(11) = "If you got this far, the program has been installed.  You will need two other things to use "
        strtext(12) = "this program effectively: a ratings file, and a school code file.  Both of these files can be "
        strtext(13) = "obtained from the MELDELIO website.  The ratings file is in the new .dat format - not the "
        strtext(14) = "old .dta format used by SwissMix.  Get the latest ratings file - it will probably be called "
        strtext(15) = "rate58.dat or some similar name.  The school code file is optional, but if you want to look "
        strtext(16) = "up school codes while you are in the registration program, you will also need to "
        strtext(17) = "download from the website the latest allcodes.txt file.  Both of these files are packaged in "
        strtext(18) = "a zipped file on the website called TDdata.zip.  Once you download these files and unzip "
        strtext(19) = "them in a directory where you can find them, you are ready to start working."
        strtext(20) = ""
        ' Heading rows carry no marker; only the blank rows around them set them apart from the
        ' paragraph text.
        strtext(21) = "Load the Ratings File"
        strtext(22) = ""
        strtext(23) = "The first thing you will want to do is load the ratings data.  From the ratings menu, select "
        strtext(24) = "GetRatings and navigate to the ratings file you downloaded from the website.  There will "
        strtext(25) = "be a (hopefully short) delay while these data load and the upper (database) box will fill "
        strtext(26) = "with ratings data.  "
        strtext(27) = ""
        strtext(28) = "Adding Players to the Tournament"
        strtext(29) = ""
        strtext(30) = "The process of adding players to the tournament list is easy.  Just highlight the data for "
        strtext(31) = "the player you wish to add and click one of the 9 add buttons below the database box.  "
        strtext(32) = "Note that each button adds the player to a different section.  You can have up to 9 "
        strtext(33) = "sections.  Alternatively, you can enter players using the keyboard.  Hold the alt key down "
        strtext(34) = "and hit a number.  Alt-1 puts the selected player in Section 1, alt-2 in Section 2 and so on.  "
        strtext(35) = "You can also just hit the enter key and the player will be entered in the same section as "
        strtext(36) = "the bottom entry in the tournament list box.  If you are uncertain of the section, just pick "
        strtext(37) = "one -- you can change the player's section later if you have to.  "
        strtext(38) = ""
        ' The name filter described here takes a last-name prefix, optionally followed by a comma
        ' and a first-name prefix with no space after the comma.
        strtext(39) = "You can find players quickly using the two small selection boxes above the database box.  "
        strtext(40) = "Type the first few characters of the last name in the select by last name box and the "
        strtext(41) = "database box will home in on players that match those characters.  For common last "
        strtext(42) = "names where there are multiple entries, you can further home in on the player you want "
        strtext(43) = "by entering a comma and the first characters of the first name (note - no space between "
        strtext(44) = "the comma and first name).  Alternatively, you can limit the database box to showing you "
        strtext(45) = "just the players from a particular school by typing the 3-letter school code in the select by "
        strtext(46) = "school box.  If the database box goes blank, that means there is no player in the database "
        strtext(47) = "that matches your school code criteria.  Players can be deleted from the tournament file "
        strtext(48) = "by selecting the player data in the tournament box and clicking the delete button.  "
        strtext(49) = ""
        strtext(50) = "New players can be entered by one of two methods.  The easiest way is simply clicking "
        strtext(51) = "the new button at any time.  This button is used for entering players that are not already "
        strtext(52) = "in the system.  Tournament Directors should look up all new players to make sure they "
        strtext(53) = "are new additions and to avoid a duplicate entry when the tournament is ultimately rated.  "
        strtext(54) = "After clicking the new button the user will be asked for 5 items for the new player: last "
        strtext(55) = "name, first name, 3-letter school code, 1-letter grade code and section.  "
        strtext(56) = ""
        ' The quick entry form is last name, comma, first name, comma, then three school letters
        ' and one grade letter run together, all in one string.
        strtext(57) = "The second method is to type the needed information in the name selection box with "
        strtext(58) = "commas as follows: the last name, a comma, the first name (no space), another comma "
        strtext(59) = "and the 3-letter school code followed by the 1-letter grade code.  For example to enter me "
        strtext(60) = "if I was a senior at Redmond High School, you would type calnofen,brinetro,redm in the name "
        strtext(61) = "selection box and hit enter.  The program will prompt you for the section, enter 1-9 and "
        strtext(62) = "hit enter again, and the new player is entered."
        strtext(63) = ""
        strtext(64) = "Note that you cannot enter a rating at this time.  The player will be entered with a zero ID "
        strtext(65) = "Number and rating.  If you desire to change any of these fields it must be done either "
        strtext(66) = "manually, or in SwissSys.  Regarding 3-letter school codes, it is OK to make up new "
        strtext(67) = "codes at this point, if there is no school code for the school in question.  See the "
        strtext(68) = "directions below for accessing the school code list.  Regarding grade code DO NOT enter "
        ' The grade letters start at A for kindergarten and go up one grade per letter. For
        ' example, K is the eleventh letter, so it stands for tenth grade, and M stands for
        ' twelfth grade.
        strtext(69) = "K for kindergarten - use the A-M system where A is kindergarten, B is 1st grade, C is "
        strtext(70) = "second grade, etc.  K is for 10th grade, not kindergarten.  Do not confuse the NEW button "
        strtext(71) = "on the main form with the New File option on the File menu.  The New File button on the "
        strtext(72) = "main menu will clear the entire tournament file - use this with great caution."
        strtext(73) = ""
        strtext(74) = "Looking Up School Codes"
        strtext(75) = ""
        strtext(76) = "The View List option off the School Codes menu allows you to see a list of school codes.  "
        strtext(77) = "When this option is selected, it will ask you to navigate to the allcodes.txt file that you "
        strtext(78) = "downloaded from the MELDELIO website above.  It has selection boxes much like the main "
        strtext(79) = "screen that allow you to quickly find school codes and names.  You can close this "
        strtext(80) = "window when done, or leave it active throughout your session.  If you close it, you will "
        strtext(81) = "have to reload the allcodes.txt file if you decide to view the code list at a later time."
        strtext(82) = ""
        strtext(83) = "Editing Player Data"
        strtext(84) = ""
        strtext(85) = "Only 5 of the fields are available for editing.  By selecting a player in the tournament list "
        ' The check-in cycle has four states in this order: neither box checked, in only, in and
        ' paid, then paid only. The fourth double-click returns to neither box checked.
        strtext(86) = "and clicking on the edit button, you will be allowed to change the players last name, first "
        strtext(87) = "name, school code, grade code and section.  This option is useful for players who have "
        ' Only this row of the table uses vbTab. The next three rows use runs of spaces, so their
        ' columns line up only in a fixed-width font.
        strtext(88) = "changed schools or grades since the last database.  It also facilitates spelling corrections "
        strtext(89) = "in first and last names.  It is most useful for switching the section for a player."
        strtext(90) = ""
        strtext(91) = "Sorting"
        strtext(92) = ""
        strtext(93) = "One of the useful features of the program is the ability to sort players in the tournament.  "
        strtext(94) = "The small sort buttons above the tournament box can be used to sort the players by any of "
        strtext(95) = "the fields in the tournament data.  It's particularly useful when the program is used as a "
        strtext(96) = "check-in and pay-on-site management tool, as described below.  It allows the user to "
        strtext(97) = "quickly move all players who have yet to check in to the top of the list, or find players "
        ' The export text describes two output forms. One writes a separate file per section with
        ' the grade placed at the right end of the name field. The other leaves the grade out and
        ' uses a .txt extension.
        strtext(98) = "who have yet to pay.  Each click of the sort button reverses the sort order.  Sorting is also "
        strtext(99) = "held over from one sort to the next, so if you want the players sorted by section and then "
        strtext(100) = "by rating within the section, sort the data by rating first, then sort by section.  "
        strtext(101) = ""
        strtext(102) = "Using the Program for Check In"
        strtext(103) = ""
        strtext(104) = "All MELDELIO events are check-in and pay-on-site.  The program allows tracking of who "
        strtext(105) = "has checked in and who has paid.  Double-clicking the player data sequences the two "
        strtext(106) = "check lists in a series of four possible cases: "
        strtext(107) = vbTab & "Initial condition" & vbTab & "Neither box checked"
        strtext(108) = "    First Click         Checked as in but not paid"
        strtext(109) = "    Second Click        Checked as both in and paid"
        strtext(110) = "    Third Click         Not checked in but checked as paid"
        strtext(111) = "Subsequent clicks cycle the check lists through these four options.  Using these options "
        ' This warning separates the export files from the saved session files described in the
        ' next section.
        strtext(112) = "and the sort buttons, it is easy to determine on day of the event who has yet to pay and "
        strtext(113) = "who is not here yet."
        strtext(114) = ""
        strtext(115) = "Exporting to SwissSys"
        strtext(116) = ""
        strtext(117) = "When you are ready to create the SwissSys files, the two blue buttons on the right will "
        strtext(118) = "allow you to export to either the older DOS version of SwissSys or the newer Windows "
        strtext(119) = "Version of SwissSys.  The export process will create a separate file for each section of "
        strtext(120) = "the tournament, and you will be asked to provide file names for each of these files.  If you "
        strtext(121) = "elect to go to the old DOS version, the grade number will be placed in the right end of the "
        strtext(122) = "name field and the format of the file will be exactly the same as a SwissMix output.  The "
        strtext(123) = ".SSI extension is used to follow the pattern of the old SwissMix program.  The SWISS96 "
        strtext(124) = "version of the program can read these files through the f2 menu just as it reads SwissMix "
        strtext(125) = "files.  If you Export through the Windows option, a similar series of files are created, but "
        strtext(126) = "without the grade number to the right of the name field.  In this case the files that are "
        strtext(127) = "created will have a .txt extension and can be read into SwissSys for Windows through the "
        ' The rating update text warns that new players entered without an ID are not matched when
        ' a newer ratings file is loaded.
        strtext(128) = "read from club file option.  The export process can be started either from the blue buttons "
        strtext(129) = "on the main window or through the file menu.  The result is exactly the same."
        strtext(130) = ""
        strtext(131) = "CAUTION - creating these files does not save your tournament file for later use.  These "
        strtext(132) = "export files are for reading by SwissSys only.  Use the file save option and file open "
        strtext(133) = "option to save your work and return to it later (see below)."
        strtext(134) = ""
        strtext(135) = "File Operations"
        strtext(136) = ""
        ' The closing rows end at index 161, the last filled entry, which must stay equal to the
        ' loop's upper bound.
        strtext(137) = "You can save your work and pick up at a later time if you desire.  The File Save and File "
        strtext(138) = "Open menu options allow you to save and restore a session.  Note that the extension for "
        strtext(139) = "these files is .wrs, for Washington Rating System.  The NEW option from the file menu "
        strtext(140) = "will erase all the tournament data, so use this option with extreme care.  "
        strtext(141) = ""
        strtext(142) = "Updating Ratings"
        strtext(143) = ""
        strtext(144) = "One of the advantages to this program is that you can begin the process of registering "
        strtext(145) = "players before the final ratings come out, and then upload a new ratings file when it "
        strtext(146) = "becomes available.  You will be given the option at that point to update all the "
        strtext(147) = "tournament players with the newer ratings.  HOWEVER - there is a problem with "
        strtext(148) = "unrated players.  If you enter unrated players who are not in the database then pull in a "
        strtext(149) = "new ratings file that has an ID and rating for this player (because he has played and "
        strtext(150) = "gotten an ID since you got his registration), the program will not find those duplicates.  "
        strtext(151) = "The end result is that your unrated player will continue to be unrated in the event and a "
        strtext(152) = "duplicate entry will be placed in the ratings database.  To avoid this either don't enter "
        strtext(153) = "unrateds until you have the latest ratings file, or check all the unrateds you have entered "
        strtext(154) = "to make sure that they did not appear in the new ratings file.  "
        strtext(155) = ""
        strtext(156) = "Good luck with the registration program.  If you have questions or problems, contact:"
        strtext(157) = ""
        strtext(158) = "Brinetro Calnofen"
        strtext(159) = "kwinges@mail.example  (this e-mail is soon to change as of 2/4/2003)"
        strtext(160) = "(555) 010-0101 (work)"
        strtext(161) = "(555) 010-0102 (home)"

        ' The bound 161 is fixed. An entry added at index 162 or above stays hidden until this
        ' bound is raised. Raising the bound past the last assigned index adds Nothing, and a
        ' ListBox item collection rejects Nothing with an ArgumentNullException.
        For i = 1 To 161
            ' Rows are added in index order, so list row n-1 shows strtext(n). For example, row 0
            ' is the title and row 1 is the blank entry below it.
            lstHelp.Items.Add(strtext(i))
        Next i

    End Sub
End Class
