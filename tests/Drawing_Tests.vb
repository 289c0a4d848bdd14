''' <summary>
''' The drawing jobs, behind the licence check: the tests call the form's own handlers, as the
''' program would once Activate_Buttons ran, on a copy of the sample drawing that the Inventor
''' stand-in opened: Sheet:1 (42 x 30) holds VIEW1 and VIEW2, Sheet:2 (34 x 22) holds DETAIL.
''' </summary>
Public Class Drawing_Tests
    Implements IDisposable

    Private ReadOnly Drawing As String = Open_Drawing()
    Private ReadOnly Form As Main_Form = Start_Form()

    Public Sub New()
        ' Every test starts with the sheets listed and Sheet:1's views in the grid.
        Form.Load_Views_Click(Nothing, EventArgs.Empty)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Form.Dispose()
    End Sub

    Private Function Row(Index As Integer) As String
        ' Columns are name, centre X, centre Y, width, height, so a row reads like "VIEW1 0.25 0.5
        ' 0.2 0.2".
        Return String.Join(" ", Form.SheetView_DataGrid.Rows(Index).Cells.Cast(Of DataGridViewCell).Select(Function(c) c.Value))
    End Function

    Private Function Cell(RowIndex As Integer, ColumnIndex As Integer) As DataGridViewCell
        Return Form.SheetView_DataGrid.Rows(RowIndex).Cells(ColumnIndex)
    End Function

    Private Shared Function View(SheetIndex As Integer, ViewIndex As Integer) As Inventor.DrawingView
        Return Main_Form.Global_Vars.oDrawingDoc.Sheets(SheetIndex).DrawingViews(ViewIndex)
    End Function

    Private Function Save() As List(Of String)
        ' No answers are given, so any box Save opens is closed and reported; an empty list means
        ' the save raised no box.
        Return Answer(Sub() Form.Save_XML_Click(Nothing, EventArgs.Empty))
    End Function

    Private Function Update_Inventor() As String
        ' Single fails unless the update opens exactly one box, which is answered OK.
        Return Answer(Sub() Form.AutoView_Click(Nothing, EventArgs.Empty), "OK").Single()
    End Function

    ''' <summary>
    ''' Loads, through the open dialog, a template of Sheet:1 with VIEW1 and Sheet:3 with DETAIL, each
    ''' centred at 0.4, 0.6 and 0.3 x 0.1 in size: fewer views than the drawing holds.
    ''' </summary>
    Private Sub Load_Template()
        ' This is the same path that Save writes to, beside the drawing.
        Dim Template As String = IO.Path.ChangeExtension(Drawing, ".xml")
        Dim View As String = "<View label=""{0}""><CenterX>0.4</CenterX><CenterY>0.6</CenterY><ViewWidth>0.3</ViewWidth><ViewHeight>0.1</ViewHeight></View>"
        IO.File.WriteAllText(Template, "<Drawing_Views><Sheet label=""Sheet:1"">" & String.Format(View, "VIEW1") &
            "</Sheet><Sheet label=""Sheet:3"">" & String.Format(View, "DETAIL") & "</Sheet></Drawing_Views>")
        ' "Open:" types the template path into the dialog and then presses Open.
        Answer(Sub() Form.Load_XML_Click(Nothing, EventArgs.Empty), "Open:" & Template)
    End Sub

    <Fact>
    Public Sub Load_Views_Lists_Sheets_And_First_Sheet_As_Fractions()
        Assert.Equal({"Sheet:1", "Sheet:2"}, Form.Sheet_List.Items.Cast(Of String))
        Assert.Equal(2, Form.SheetView_DataGrid.Rows.Count)
        ' Values are fractions of the sheet: VIEW1 is 8.4 wide on a 42-wide sheet, so 8.4 / 42 =
        ' 0.2, and its centre X is 10.5 / 42 = 0.25.
        Assert.Equal("VIEW1 0.25 0.5 0.2 0.2", Row(0))
    End Sub

    <Fact>
    Public Sub Picking_A_Sheet_Shows_Its_Views()
        Form.Sheet_List.SelectedIndex = 1
        Assert.Equal(1, Form.SheetView_DataGrid.Rows.Count)
        Assert.Equal("DETAIL 0.5 0.5 0.2 0.2", Row(0))
    End Sub

    <Fact>
    Public Sub Grid_Edits_Are_Yellow_And_Bad_Values_Red_With_Warning()
        ' A negative centre is accepted: it raises no box, is only marked yellow as edited, and
        ' sets no error.
        Dim Seen = Answer(Sub() Cell(0, 1).Value = "-0.1")
        Assert.Empty(Seen)
        Assert.Equal(Color.FromArgb(255, 255, 204), Cell(0, 1).Style.BackColor)
        Assert.False(Main_Form.Global_Vars.View_Errors)
        ' Each bad value opens its own box, so Seen holds them in the order the cells were edited.
        Seen = Answer(Sub()
                          Cell(0, 2).Value = "abc"
                          Cell(0, 4).Value = "-1"
                      End Sub, "OK", "OK")
        Assert.Contains("The Y-Center entered must be a Number!", Seen(0))
        Assert.Contains("The Height entered cannot be less than 0!", Seen(1))
        Assert.Equal(Color.FromArgb(255, 153, 153), Cell(0, 2).Style.BackColor)
        Assert.Equal(Color.FromArgb(255, 153, 153), Cell(0, 4).Style.BackColor)
        Assert.True(Main_Form.Global_Vars.View_Errors)
    End Sub

    <Fact>
    Public Sub Picking_A_Sheet_Saves_Unsaved_Edits_Into_The_Sheet_Left()
        Cell(0, 1).Value = "0.3"
        ' Answering Yes keeps the Sheet:1 edit in the stored values before the grid is refilled
        ' with DETAIL.
        Assert.Contains("Do you wish to save the changes?", Answer(Sub() Form.Sheet_List.SelectedIndex = 1, "Yes").Single())
        Assert.Equal(0.3D, Main_Form.Global_Vars.mCenterX(0))
        Assert.Equal("DETAIL 0.5 0.5 0.2 0.2", Row(0))
    End Sub

    <Fact>
    Public Sub Save_Writes_Edited_Values_Beside_The_Drawing()
        Cell(0, 0).Value = "FRONT"
        Cell(1, 1).Value = "0.7"
        Assert.Empty(Save())
        Dim Saved As New Xml.XmlDocument
        Saved.Load(IO.Path.ChangeExtension(Drawing, ".xml"))
        ' The save covers every sheet, not just the one shown, so DETAIL on Sheet:2 is written
        ' too.
        Assert.Equal({"0.25", "0.7", "0.5"}, Saved.GetElementsByTagName("CenterX").Cast(Of Xml.XmlNode).Select(Function(n) n.InnerText))
        Assert.Equal({"FRONT", "VIEW2", "DETAIL"}, Saved.GetElementsByTagName("View").Cast(Of Xml.XmlNode).Select(Function(n) n.Attributes("label").Value))
        Assert.Equal("Sheet:2", Saved.SelectSingleNode("//View[@label='DETAIL']").ParentNode.Attributes("label").Value)
        ' Saving clears the yellow edit marks.
        Assert.Equal(Color.FromArgb(255, 255, 255), Cell(1, 1).Style.BackColor)
        ' A drawing named in upper case keeps its contents; the template goes beside it.
        Dim Upper As String = Open_Drawing(".IDW")
        Form.Load_Views_Click(Nothing, EventArgs.Empty)
        Assert.Empty(Save())
        Assert.StartsWith("Sheet:1,", IO.File.ReadAllText(Upper))
        Assert.True(IO.File.Exists(IO.Path.ChangeExtension(Upper, ".xml")))
    End Sub

    <Fact>
    Public Sub Save_Fails_While_A_Cell_Is_Red()
        Answer(Sub() Cell(0, 3).Value = "-1", "OK")
        Assert.Contains("Save Failed", Save().Single())
        ' A failed save writes no template file.
        Assert.False(IO.File.Exists(IO.Path.ChangeExtension(Drawing, ".xml")))
        ' Correcting the value clears the red mark, so the next save succeeds.
        Cell(0, 3).Value = "0.3"
        Assert.Empty(Save())
        Assert.Equal(0.3D, Main_Form.Global_Vars.mWidth(0))
    End Sub

    <Fact>
    Public Sub Load_Template_Fills_Sheets_And_Views_And_Cancel_Keeps_Them()
        Answer(Sub() Form.Load_XML_Click(Nothing, EventArgs.Empty), "Cancel")
        Assert.Equal(2, Form.Sheet_List.Items.Count)
        ' The template replaces the list of sheets, and Sheet:1 now shows only VIEW1.
        Load_Template()
        Assert.Equal({"Sheet:1", "Sheet:3"}, Form.Sheet_List.Items.Cast(Of String))
        Assert.Equal("VIEW1 0.4 0.6 0.3 0.1", Row(0))
        Assert.Equal(1, Form.SheetView_DataGrid.Rows.Count)
    End Sub

    <Fact>
    Public Sub Update_Inventor_Moves_And_Scales_Views_To_Saved_Data()
        ' VIEW1 (8.4 x 6) fits a width of 0.3 first; VIEW2 (12 x 9) fits a height of 0.45 first.
        Cell(0, 1).Value = "0.3"
        Cell(0, 3).Value = "0.3"
        Cell(0, 4).Value = "0.3"
        Cell(1, 3).Value = "0.5"
        Cell(1, 4).Value = "0.45"
        Save()
        Form.Sheet_List.SelectedIndex = 1
        Cell(0, 1).Value = "0.25"
        Cell(0, 3).Value = "0.5"
        Save()
        Assert.Equal("Update Complete: Inventor Drawing Views Updated Successfully", Update_Inventor())
        ' The targets are 0.3 × 42 = 12.6 and 0.3 × 30 = 9, and 8.4 × 6 scales by 1.5 to 12.6 × 9.
        ' VIEW2's ratios are 21/12 and 13.5/9, and the smaller one (1.5) gives 18 × 13.5.
        Assert.Equal({12.6, 15, 12.6, 9}, {View(1, 1).Position.X, View(1, 1).Position.Y, View(1, 1).Width, View(1, 1).Height}, New Tolerance)
        Assert.Equal({18, 13.5}, {View(1, 2).Width, View(1, 2).Height}, New Tolerance)
        ' For DETAIL, centre X is 0.25 × 34 = 8.5. Its size stays 6.8 × 4.4 because a height of
        ' 0.2 × 22 = 4.4 allows a scale of no more than 1.
        Assert.Equal({8.5, 6.8, 4.4}, {View(2, 1).Position.X, View(2, 1).Width, View(2, 1).Height}, New Tolerance)
    End Sub

    <Fact>
    Public Sub Update_Inventor_Renames_A_View_Renamed_In_The_Grid()
        Cell(0, 0).Value = "FRONT"
        Cell(0, 1).Value = "0.3"
        Save()
        Assert.Equal("Update Complete: Inventor Drawing Views Updated Successfully", Update_Inventor())
        Assert.Equal("FRONT", View(1, 1).Name)
        Assert.Equal(12.6, View(1, 1).Position.X, 6)
        ' A second update still succeeds, so the renamed view is found under its new name.
        Assert.Equal("Update Complete: Inventor Drawing Views Updated Successfully", Update_Inventor())
    End Sub

    <Fact>
    Public Sub Update_Inventor_Lists_Sheets_And_Views_Missing_From_The_Data()
        Load_Template()
        Dim Message As String = Update_Inventor()
        Assert.Contains("- View 'VIEW2' was not found", Message)
        Assert.Contains("- Sheet 'Sheet:2' was not found", Message)
        ' Views that are found are still moved (0.4 × 42 = 16.8), even though the message lists
        ' what is missing.
        Assert.Equal(16.8, View(1, 1).Position.X, 6)
    End Sub

    <Fact>
    Public Sub Find_DrawingView_Names_The_Sheet_Of_A_View()
        ' A found view is returned as "sheet@view", and an unknown one as an empty string.
        Assert.Equal("Sheet:2@DETAIL", Form.Find_DrawingView("DETAIL"))
        Assert.Equal("", Form.Find_DrawingView("NONE"))
    End Sub

    Private Class Tolerance
        Implements IEqualityComparer(Of Double)
        ''' <summary>
        ''' The tolerance absorbs rounding in products such as 0.3 × 42. A constant hash code leaves
        ''' every comparison to Equals.
        ''' </summary>
        Public Overloads Function Equals(x As Double, y As Double) As Boolean Implements IEqualityComparer(Of Double).Equals
            Return Math.Abs(x - y) < 0.000001
        End Function
        Public Overloads Function GetHashCode(obj As Double) As Integer Implements IEqualityComparer(Of Double).GetHashCode
            Return 0
        End Function
    End Class

End Class
