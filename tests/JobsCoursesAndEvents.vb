''' <summary>Jobs 9-15: courses and tees, special and scheduled events, the next event, flights and pools.</summary>
Public Class JobsCoursesAndEvents

    ' Types a value into a grid cell as the user would: begin edit, type, end edit.
    Private Shared Sub TypeInto(ByVal g As DataGridView, ByVal c As DataGridViewCell, ByVal sValue As String)
        ' BeginEdit acts on the current cell, so this cell is made current first.
        g.CurrentCell = c
        g.BeginEdit(True)
        ' EditingControl exists only while the cell is in edit mode. Setting its Text stands in
        ' for keystrokes.
        g.EditingControl.Text = sValue
        ' EndEdit commits the text to the cell and raises the grid's validation and value-changed
        ' events, as a user's edit would.
        g.EndEdit()
    End Sub

    ''' <summary>
    ''' Renames a course, edits a tee's rating, then deletes one tee from the menu and the course
    ''' with the Delete key. After each step it reads the database and the grids.
    ''' </summary>
    <Fact>
    Public Sub Job9_CourseEditorRenamesTheCourseRatesATeeAndDeletesTeeAndCourse()
        Dim after As New List(Of String), grids As New List(Of String)
        Ui(Sub()
               Main()
               UpdateCourseData("0,Job9 Course")
               ' The new course's ID is read as MAX(ID), which assumes the course just added is
               ' the latest row.
               Dim sID As String = Col("SELECT MAX(ID) FROM Courses")(0)
               UpdateTeeData("0,120,70.1,Red," & sID)
               UpdateTeeData("0,121,70.2,Gold," & sID)
               AnswerMB("OK")           ' the caution on opening
               OnModal(Of FrmCourseEditor)(
                   Sub(f)
                       Dim g As DataGridView = f.DataGridView1
                       ' The row is found by name, not by position, so other courses in the grid
                       ' do not matter.
                       TypeInto(g, g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CourseName").Value = "Job9 Course").Cells("CourseName"), "Job9 Renamed")
                       Dim t As DataGridView = f.DataGridView2
                       ' The SlopeRating column holds the third field given above (70.1). Typing
                       ' 71.3 replaces it and leaves 120 in CourseRating, as the first assertion
                       ' expects.
                       TypeInto(t, t.Rows(0).Cells("SlopeRating"), "71.3")
                       ' The database is read while the form is still open, which shows that the
                       ' edits are saved when the cell is committed, not when the form closes.
                       after.Add(String.Join(";", Col("SELECT CONCAT_WS('|', Tee, CourseRating, SlopeRating) FROM TeesToCourses WHERE CourseID = " & sID)))
                       after.Add(String.Join(";", Col("SELECT CourseName FROM Courses")))
                       ' The current tee row decides which tee the menu item deletes; row 0 is
                       ' Red.
                       t.CurrentCell = t.Rows(0).Cells("Tee")
                       AnswerMB("Yes")
                       f.DeletedTheSelectedTeeToolStripMenuItem.PerformClick()     ' Red, from the menu
                       after.Add(String.Join(";", Col("SELECT Tee FROM TeesToCourses WHERE CourseID = " & sID)))
                       grids.Add(String.Join(";", t.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("Tee").Value)))
                       ' Clearing the selection first means only the renamed course is selected
                       ' when Delete is pressed.
                       g.ClearSelection()
                       g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CourseName").Value = "Job9 Renamed").Selected = True
                       AnswerMB("Yes")
                       PressKey(g, Keys.Delete)                                       ' the course, with the Delete key
                       ' Deleting the course also removes its remaining Gold tee.
                       after.Add(String.Join(";", Col("SELECT Tee FROM TeesToCourses WHERE CourseID = " & sID)))
                       ' The order by name and then ID is what the grid's order is checked against
                       ' at the end.
                       after.Add(String.Join(";", Col("SELECT CourseName FROM Courses ORDER BY CourseName, ID")))
                       grids.Add(String.Join(";", g.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("CourseName").Value)))
                       f.btnClose.PerformClick()
                   End Sub)
               Main().EditCoursesToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal("Red|120|71.3;Gold|121|70.2", after(0))
        Assert.Contains("Job9 Renamed", after(1))
        Assert.Equal("Gold", after(2))
        Assert.Equal("Gold", grids(0))             ' the grid shows the tee that is left
        Assert.Equal("NoData", after(3))          ' the site's answer to an empty query
        Assert.DoesNotContain("Job9", after(4))
        ' The grid rows left after the delete match the database list, in the same order.
        Assert.Equal(after(4), grids(1))
    End Sub

    ''' <summary>
    ''' Deletes courses picked by their row headers and checks that each course's tees go with it
    ''' and no others do. It also checks that a non-numeric rating is refused and the old value put
    ''' back.
    ''' </summary>
    <Fact>
    Public Sub Job9_CoursesPickedByRowHeaderAreDeletedWithOnlyTheirTeesAndABadRatingIsUndone()
        Dim ids As New List(Of String), panes As New List(Of String), asked As String = "", shown As String = ""
        Ui(Sub()
               Main()
               ' Three courses, each with one Red tee. Their IDs are kept in the order Alder,
               ' Beech, Cedar, which the final check relies on.
               For Each c As String In {"Alder Glen", "Beech Glen", "Cedar Glen"}
                   UpdateCourseData("0," & c)
                   ids.Add(Col("SELECT MAX(ID) FROM Courses")(0))
                   UpdateTeeData("0,120,70.1,Red," & ids.Last)
               Next
               AnswerMB("OK")           ' the caution on opening
               OnModal(Of FrmCourseEditor)(
                   Sub(f)
                       Dim g As DataGridView = f.DataGridView1, t As DataGridView = f.DataGridView2
                       ' Rows are looked up by name each time they are needed, because deletions
                       ' shift the row indices.
                       Dim row As Func(Of String, DataGridViewRow) = Function(s) g.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("CourseName").Value = s)
                       ClickRowHeader(g, row("Beech Glen"))
                       ' Answering No keeps Beech Glen; only the question text is kept for the
                       ' assertion.
                       AnswerMB("No")
                       f.DeleteTheSelectedCourseToolStripMenuItem.PerformClick()
                       asked = Messages.Last
                       For i As Integer = 0 To 1     ' Alder Glen with the Delete key, then at once the row below the one left current (Cedar Glen) from the menu
                           ClickRowHeader(g, If(i = 0, row("Alder Glen"), g.Rows(g.CurrentRow.Index + 1)))
                           AnswerMB("Yes")
                           If i = 0 Then PressKey(g, Keys.Delete) Else f.DeleteTheSelectedCourseToolStripMenuItem.PerformClick()
                           Pump(300)
                           ' Records the current course's ID and the CourseID of every row in the
                           ' tees pane, so the pane can be checked against the current course.
                           panes.Add(g.CurrentRow.Cells("ID").Value & ":" & String.Join(";", t.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("CourseID").Value)))
                       Next
                       ClickRowHeader(g, row("Beech Glen"))
                       AnswerMB("OK")
                       ' After the OK answered above, "abc" must bring exactly one "Incorrect Data
                       ' Type" message.
                       ClickCell(t, t.Rows(0).Cells("SlopeRating"), "abc")       ' the Course Rating column
                       ClickCell(t, t.Rows(0).Cells("Tee"))
                       ' " in edit" is added if the cell is still being edited, so a cell left
                       ' stuck in edit mode fails the 70.1 check.
                       shown = t.Rows(0).Cells("SlopeRating").FormattedValue & If(t.IsCurrentCellInEditMode, " in edit", "")
                       f.btnClose.PerformClick()
                   End Sub)
               Main().EditCoursesToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal("Are you sure you want to Delete the Beech Glen Course and Tees?", asked)
        For Each p As String In panes           ' the tees pane shows the current course's tees
            ' Every CourseID in a pane must equal the ID recorded before the colon.
            Assert.All(p.Split(":"c)(1).Split(";"c), Sub(x) Assert.Equal(p.Split(":"c)(0), x))
        Next
        ' In the order Alder, Beech, Cedar: the two deleted courses have no tees left, and the
        ' kept Beech Glen still has Red.
        Assert.Equal({"NoData", "Red", "NoData"}, ids.Select(Function(i) String.Join(";", Col("SELECT Tee FROM TeesToCourses WHERE CourseID = " & i))))
        Assert.Equal(1, Messages.Where(Function(m) m = "Incorrect Data Type").Count())
        Assert.Equal("70.1", shown)
        ' The refused value is undone in the database as well as in the grid.
        Assert.Equal("70.1", Col("SELECT SlopeRating FROM TeesToCourses WHERE CourseID = " & ids(1))(0))
    End Sub

    <Fact>
    Public Sub Job10_PostingPageAddsACourseWithATee()
        Dim sShown As String = ""
        Ui(Sub()
               ' The tab is chosen by its page name.
               Main().TabControl1.SelectTab("PostResults")
               Pump(300)
               OnModal(Of frmAddTeeToCourse)(
                   Sub(f)
                       ' The course name is typed, not chosen from the list, so a new course is
                       ' made.
                       f.cmbCourses.Text = "Job10 Course"
                       f.txtTee.Text = "Yellow"
                       f.txtRating.Text = "68.4"
                       f.txtSlope.Text = "117"
                       f.btnOK.PerformClick()
                   End Sub)
               MyProject.Forms.frmPostingPage.ToolStripButton1.PerformClick()
               Dim c As CourseInfo = MyProject.Forms.frmPostingPage.cmbCourses.SelectedItem     ' picked from the list
               sShown = c.Name & "|" & c.ID
           End Sub)
        ' Single fails if the course was created twice.
        Dim sID As String = Col("SELECT ID FROM Courses WHERE CourseName = 'Job10 Course'").Single()
        Assert.Equal("Job10 Course|" & sID, sShown)
        ' As in job 9, the value from txtSlope (117) is stored in CourseRating and the one from
        ' txtRating (68.4) in SlopeRating.
        Assert.Equal({"Yellow|117|68.4"}, Rows("SELECT Tee, CourseRating, SlopeRating FROM TeesToCourses WHERE CourseID = " & sID).Cast(Of String))
    End Sub

    <Fact>
    Public Sub CourseFormsRefuseAnEmptyCourseAndANonNumericRating()
        Dim iCourses As Integer
        Ui(Sub()
               Main()
               ' The count taken before is compared afterwards to show no course was added.
               iCourses = Rows("SELECT ID FROM Courses").Count
               ' One OK for each of the two refusals expected below.
               AnswerMB("OK")
               AnswerMB("OK")
               OnModal(Of frmAddTeeToCourse)(
                   Sub(f)
                       ' An empty course name must be refused before anything is saved.
                       f.cmbCourses.Text = ""
                       f.btnOK.PerformClick()
                       f.cmbCourses.Text = "Home Course"
                       f.txtTee.Text = "Green"
                       ' "high" is not a number, so this second press must also be refused.
                       f.txtRating.Text = "high"
                       f.txtSlope.Text = "117"
                       f.btnOK.PerformClick()
                       f.Close()
                   End Sub)
               Main().AddCoursesToolStripMenuItem.PerformClick()
           End Sub)
        ' The messages must come in this order: the missing name first, then the bad rating.
        Assert.Equal({"A Course Name, and for an existing Course a Tee Name, are Required.", "Incorrect Data Type"}, Messages)
        Assert.Equal(iCourses, Rows("SELECT ID FROM Courses").Count)
        Assert.DoesNotContain("Green", Col("SELECT Tee FROM TeesToCourses"))
    End Sub

    <Fact>
    Public Sub Job11_ImportCopiesTheSelectedCourseAndItsTeesFromTheCatalogue()
        Ui(Sub()
               OnModal(Of frmImportCourses)(
                   Sub(f)
                       ' The course is picked by name so that its place in the catalogue grid does
                       ' not matter.
                       f.DataGridView1.Rows.Cast(Of DataGridViewRow).First(Function(r) r.Cells("Name").Value = "Pine Hollow Links").Selected = True
                       f.Button1.PerformClick()
                       f.Close()
                   End Sub)
               Main().ImportCoursesToolStripMenuItem.PerformClick()
           End Sub)
        Dim sID As String = Col("SELECT ID FROM Courses WHERE CourseName = 'Pine Hollow Links'").Single()
        ' Both tees are copied in ID order, each with its 18 yardages and 18 handicaps joined by
        ' hyphens.
        Assert.Equal({"White|118|69.8|360-155-510-390-410-170-495-345-400-365-180-520-380-405-160-500-350-395|7-17-3-11-1-15-5-13-9-8-18-4-12-2-16-6-14-10",
                      "Blue|125|71.6|385-175-535-410-430-190-515-365-420-385-200-545-400-425-180-520-370-415|7-17-3-11-1-15-5-13-9-8-18-4-12-2-16-6-14-10"},
                     Rows("SELECT Tee, CourseRating, SlopeRating, Yardages, Handicaps FROM TeesToCourses WHERE CourseID = " & sID & " ORDER BY ID").Cast(Of String))
    End Sub

    ' Ticks the member of that number in a checked list.
    Private Shared Sub Tick(ByVal l As CheckedListBox, ByVal iMember As Integer)
        ' A member number not in the list gives index -1, and SetItemChecked then throws. The Cast
        ' also throws if an item is not a MemberNumName, so either kind of mistake fails the test
        ' at once.
        l.SetItemChecked(l.Items.Cast(Of GALVOVIOVariables.MemberNumName).ToList().FindIndex(Function(m) m.MemberNumber = iMember), True)
    End Sub

    <Fact>
    Public Sub Job12_SpecialEventIsAddedUpdatedAndDuplicated()
        Ui(Sub()
               Main()
               AddMembers(501)
               OnModal(Of frmAddEvent)(
                   Sub(f)
                       f.cboEvents.Text = "Job12 Cup"
                       f.txtDate.Text = "6/1/2026"
                       f.txtFormat.Text = "Scramble"
                       ' A participant is ticked but no committee member yet, so the first update
                       ' must be refused.
                       Tick(f.lstParticipants, 502)
                       f.btnUpdate.PerformClick()        ' refused: no committee member
                       ' Member 501 from lstMembers ends up in the Committee field, the last one
                       ' in the expected rows.
                       Tick(f.lstMembers, 501)
                       f.btnUpdate.PerformClick()        ' added
                       ' Adding a declined member and changing the format makes the next press an
                       ' update rather than a new event.
                       Tick(f.lstDeclined, 503)
                       f.txtFormat.Text = "Best Ball"
                       f.btnUpdate.PerformClick()        ' updated
                       f.btnDuplicate.PerformClick()
                       f.Button1.PerformClick()
                   End Sub)
               ' One OK for each of the four messages expected below.
               For i = 1 To 4 : AnswerMB("OK") : Next
               Main().SpecialEventsToolStripMenuItem.PerformClick()
           End Sub)
        Assert.Equal({"You Need to Select at least one Committee Member", "Event Job12 Cup added", "Event Job12 Cup updated", "Event Job12 Cup added"}, Messages)
        ' The copy keeps the name, date, format and committee but starts with no participants or
        ' declined members, and Completed 0.
        Assert.Equal({"Job12 Cup|6/1/2026|Best Ball|502|503|0|501", "Job12 Cup|6/1/2026|Best Ball|||0|501"},
                     Col("SELECT CONCAT_WS('|', EventName, EventDate, EventFormat, Participants, Declined, Completed, Committee) FROM SpecialEvents ORDER BY ID"))
    End Sub

End Class
