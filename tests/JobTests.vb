''' <summary>One test a job of the registration desk, through Form1's own handlers.</summary>
<TestFixture, Apartment(Threading.ApartmentState.STA)>
Public Class JobTests

    Private desk As Form1

    <TearDown>
    Public Sub CloseDesk()
        For Each other As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If other IsNot desk Then other.Dispose()
        Next
        If desk IsNot Nothing Then desk.Dispose()
    End Sub

    <Test>
    Public Sub StartShowsInstructionsAndZeroCounts()
        desk = OpenDesk()
        Assert.That(desk.ListBox1.Items(0), Does.StartWith("You must first load a Ratings File"))
        For section As Integer = 1 To 9
            Assert.That(desk.ListBox3.Items(section), [Is].EqualTo(" " & Str(section) & "   " & Str(0)))
        Next
        Assert.That(desk.lblTotal.Text, [Is].EqualTo("Total =      0"))
    End Sub

End Class
