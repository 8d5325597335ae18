' Lets the user pick a school code file and browse it with two prefix filters. Load asks for the
' file, opens it as file number 1 and calls kwopen, which reads each line into both ListBox1 and
' strAll and then closes the file. Each text box rebuilds ListBox1 from strAll on every text
' change. TextBox1 matches the start of the whole line, while TextBox2 matches the start of the
' text after the fifth character. Both handlers share i, iselect, lef1, strSelect and strLeft as
' scratch fields, and they rely on intNumSchl as the count of loaded lines.
Option Strict Off
Option Explicit On
Public Class SchoolCodes
    Dim i, j, iselect, intNumSchl As Integer
    ''' <summary>
    ''' Entries are stored from index 1 up to intNumSchl, and index 0 is unused. kwopen grows the
    ''' storage when a file has more than 1000 lines.
    ''' </summary>
    Dim strAll(1000) As String
    Dim lef1 As Integer
    Dim strSelect, strLeft, strSchool, strFiname, strInput As String
    Dim k As Object

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub SchoolCodes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' An error while opening jumps to L0, which only shows a message. The list has already
        ' been cleared by then, and intNumSchl keeps its earlier value.
        On Error GoTo L0
        With OpenFileDialog1
            .Title = "Get School Codes File"
            .Filter = "Text File (*.txt)|*.txt|All Files (*.*)|*.*"
            .FilterIndex = 1
            .FileName = "allcodes.txt"
            If (.ShowDialog <> System.Windows.Forms.DialogResult.Cancel) Then
                strFiname = .FileName
            Else
                ' If the user cancels, nothing is read, intNumSchl stays 0 and both filters show
                ' an empty list.
                Return
            End If
        End With
        ListBox1.Items.Clear()
        ' The file number 1 is fixed. kwopen reads from and closes this same number, so it may run
        ' only after this open succeeds.
        FileOpen(1, strFiname, OpenMode.Input, OpenAccess.Default, OpenShare.Default)
        intNumSchl = 0
        Call kwopen()
        Return
L0:
        k = System.Windows.Forms.MessageBox.Show("There was an error in the Open file routine.  Find file ALLCODES.TXT in next dialog.", "Open File Error", MessageBoxButtons.OKCancel, MessageBoxIcon.Error)
    End Sub
    Sub kwopen()
        Do
            Try
                ' LineInput throws once the end of the file is reached. The Catch treats any
                ' exception as the end of input, so a read error also just ends the list.
                strInput = LineInput(1)
                ListBox1.Items.Add(strInput)
                intNumSchl = intNumSchl + 1
                ' When the count passes the upper bound, the array grows to 1000 beyond the new
                ' count. For example, the 1001st line grows it to indices 0 to 2001.
                If intNumSchl > UBound(strAll) Then ReDim Preserve strAll(intNumSchl + 1000)
                strAll(intNumSchl) = strInput
            Catch ex As Exception
                Exit Do
            End Try
        Loop
        FileClose(1)
    End Sub
    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        On Error GoTo L0
        ListBox1.Items.Clear()
        iselect = 0
        If TextBox1.Text = "" Then
            For i = 1 To intNumSchl
                ListBox1.Items.Add(strAll(i))
            Next i
            If intNumSchl > 0 Then ListBox1.SelectedIndex = 0
        Else
            lef1 = Len(TextBox1.Text)
            ' Only the typed text is upper-cased, so a stored line matches only if its first
            ' characters are already upper case. For example, typing "red" compares "RED" with the
            ' first three characters of each line.
            strSelect = UCase(TextBox1.Text)
            For i = 1 To intNumSchl
                strLeft = Microsoft.VisualBasic.Left(strAll(i), lef1)
                If strLeft = strSelect Then
                    ListBox1.Items.Add(strAll(i))
                    ' iselect records the strAll index of the first match but only serves as a
                    ' found flag, because the selection always goes to list row 0.
                    If iselect = 0 Then
                        iselect = i
                    End If
                End If
            Next i
        End If
        If iselect > 0 Then
            ListBox1.SelectedIndex = 0
        End If
        Return
L0:
        System.Windows.Forms.MessageBox.Show("There is an error in searching school codes.", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return
    End Sub

    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        On Error GoTo L0
        iselect = 0
        ListBox1.Items.Clear()
        If TextBox2.Text = "" Then
            For i = 1 To intNumSchl
                ListBox1.Items.Add(strAll(i))
            Next i
            If intNumSchl > 0 Then ListBox1.SelectedIndex = 0
        Else
            lef1 = Len(TextBox2.Text)
            strSelect = UCase(TextBox2.Text)
            For i = 1 To intNumSchl
                ' The name is everything after the first 5 characters. For example, a 20-character
                ' line gives k = 15, covering characters 6 to 20. A line of 5 characters or fewer
                ' gives k = 0 and an empty name.
                k = Math.Max(Len(strAll(i)) - 5, 0)
                strSchool = UCase(Mid(strAll(i), 6, k))
                ' Lines whose name part is shorter than the typed text are skipped, because a
                ' shorter string cannot start with the typed prefix.
                If Len(strSchool) >= lef1 Then
                    strLeft = Microsoft.VisualBasic.Left(strSchool, lef1)
                    If strLeft = strSelect Then
                        ListBox1.Items.Add(strAll(i))
                        If iselect = 0 Then
                            iselect = i
                        End If
                    End If
                End If
            Next i
        End If
        If iselect > 0 Then
            ListBox1.SelectedIndex = 0
        End If
        Return
L0:
        System.Windows.Forms.MessageBox.Show("You have an error -- most likely you haven't loaded a ratings file yet.  Load ratings before attempting any entry in the select boxes", "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Return
    End Sub


End Class
