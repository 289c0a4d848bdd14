' A Windows Forms tool that reads every drawing view of the running Autodesk Inventor drawing,
' lets the user edit each view's name, centre and size as fractions of its sheet, saves or loads
' those values as an XML file, and writes them back to the drawing. All state lives in the shared
' fields of Global_Vars, mainly a set of parallel arrays that Index_Views or Load_XML_Click fill
' and Save_View_Data, Save_XML_Template and AutoView_Click read. The grid shows one sheet's run of
' consecutive array slots at a time; ViewIndex is the shared cursor each method positions before
' walking that run. On load a license is checked against a downloaded file, and the buttons stay
' disabled unless it is valid.
Imports System.IO
Imports System.Net

Public Class Main_Form

    ''' <summary>
    ''' Shared state for the whole form. The arrays hold 1000 slots (indices 0 to 999), and the same
    ''' index in each array describes one drawing view.
    ''' </summary>
    Public Class Global_Vars
        ''' <summary>
        ''' Folder for the settings file, the downloaded license file and the downloaded revision
        ''' file; Main_Form_Load creates it when missing.
        ''' </summary>
        Public Shared Dir_Name As String = "C:\Users\Public\Documents\Autodesk\Viewer\"
        Public Shared App_Settings As String = "App_Settings.txt"
        Public Shared App_Rev As String = "1.2"
        Public Shared App_Rev_String As String = "Rev " & App_Rev & " - August 2023"
        Public Shared Published_Rev As String = ""
        ''' <summary>
        ''' Downloaded by App_Update and then read to get the published revision.
        ''' </summary>
        Public Shared Published_File As String = Dir_Name & "CloudRev.txt"
        Public Shared Published_Read As String = ""
        Public Shared Settings_File As String = Dir_Name & App_Settings
        Public Shared License_File As String = Dir_Name & "RegData.txt"
        ''' <summary>
        ''' Raw settings text; AppKey and AppDate are cut from it by Read_TextElement.
        ''' </summary>
        Public Shared Settings_Read As String
        Public Shared AppKey As String
        Public Shared AppDate As String
        ''' <summary>
        ''' License_Read, LicenseDevice and LicenseExpire come from the license file that
        ''' Load_LicenseFile downloads and then deletes.
        ''' </summary>
        Public Shared License_Read As String
        Public Shared LicenseDevice As String
        Public Shared LicenseExpire As String
        ''' <summary>
        ''' Set by Index_Views from the drawing's path; used as the save target and as the load
        ''' dialog's starting folder.
        ''' </summary>
        Public Shared XML_FileName As String
        ''' <summary>
        ''' Set True by any failed cell check in the grid and cleared only by Save_View_Data once no
        ''' red cell remains on the shown sheet; while True, nothing is saved.
        ''' </summary>
        Public Shared View_Errors As Boolean = False
        ''' <summary>
        ''' False after any grid edit; checked when the sheet selection changes to offer a save.
        ''' </summary>
        Public Shared View_Saved As Boolean = True
        Public Shared InventorApp As Inventor.Application
        ''' <summary>
        ''' Re-acquired through Active_InventorObject by Index_Views and AutoView_Click; ActiveSheet
        ''' and ActiveView are set as cursors before the Update_ methods run, which read them rather
        ''' than parameters.
        ''' </summary>
        Public Shared oDrawingDoc As Inventor.Document
        Public Shared ActiveSheet As Inventor.Sheet
        Public Shared ActiveView As Inventor.DrawingView
        ''' <summary>
        ''' Slots are filled from index 0 with no gaps, grouped by sheet, and the first slot with an
        ''' empty mSheet ends the list for Save_XML_Template's loop.
        ''' </summary>
        Public Shared mSheet(999) As String
        ''' <summary>
        ''' mView is the name the view has in the drawing (used to find it), while mView_New is the
        ''' name edited in the grid (used when renaming and saving).
        ''' </summary>
        Public Shared mView(999) As String
        Public Shared mView_New(999) As String
        ''' <summary>
        ''' Centre and size are fractions of the sheet's width or height, so 0.5 in mCenterX means
        ''' the view's centre sits halfway across the sheet.
        ''' </summary>
        Public Shared mCenterX(999) As Decimal
        Public Shared mCenterY(999) As Decimal
        Public Shared mWidth(999) As Decimal
        Public Shared mHeight(999) As Decimal
        ''' <summary>
        ''' Shared cursor into the arrays; Get_ViewIndex, FindView and the loops that walk a sheet's
        ''' run all move it, so its value only holds until the next such call.
        ''' </summary>
        Public Shared ViewIndex As Integer
        ''' <summary>
        ''' The sheet whose views the grid shows, set by List_DrawingViews. While the list's selection
        ''' changes, it is still the sheet being left.
        ''' </summary>
        Public Shared Shown_Sheet As String
        ''' <summary>
        ''' A second set filled alongside the m arrays by Index_Views with the values as first read
        ''' from the drawing; later edits and XML loads change only the m arrays.
        ''' </summary>
        Public Shared dSheet(999) As String
        Public Shared dView(999) As String
        Public Shared dCenterX(999) As Decimal
        Public Shared dCenterY(999) As Decimal
        Public Shared dWidth(999) As Decimal
        Public Shared dHeight(999) As Decimal
    End Class

    ''' <summary>
    ''' Stops at the connection check, then creates the folder and settings file as needed, checks
    ''' the license, and either hides the register button and checks for updates or disables the
    ''' working buttons.
    ''' </summary>
    Public Sub Main_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim Conn_Result As Boolean = CheckForInternetConnection()

        If Conn_Result = False Then
            MsgBox("This Application requires an active Internet Connection to validate your license.  Please connect your Computer to your local Network And try again.", MsgBoxStyle.Critical, "Connection Error")
            Me.Close()
        End If

        ' Confirms the Revision String of the Application
        Lbl_Rev.Text = Global_Vars.App_Rev_String

        ' Check for Application Files Folder in \Users\Public\Documents (Create if Needed)
        If Not System.IO.Directory.Exists(Global_Vars.Dir_Name) Then
            System.IO.Directory.CreateDirectory(Global_Vars.Dir_Name)
        End If

        ' Check for Application Settings File (Create if Needed)
        If Not My.Computer.FileSystem.FileExists(Global_Vars.Settings_File) Then
            Create_AppSettings()
        End If

        ' Load Application Settings
        Dim Lic_Status As String
        ' Returns a status text; only a text starting with "Valid" counts as licensed.
        Lic_Status = Check_AppKey()

        ' Confirm Valid License
        If Microsoft.VisualBasic.Left(Lic_Status, 5) = "Valid" Then
            Register_License.Visible = False
            ' Runs only for a valid license; its download is not wrapped in Try here, so a failure
            ' there propagates out of the load handler.
            App_Update()
        Else
            Deactivate_Buttons()
        End If

        License_Info.Text = "License Status:  " & Lic_Status

    End Sub

    ''' <summary>
    ''' Applies the arrays to the drawing: for each view found by sheet and current name, renames it
    ''' if the grid changed its name, rescales it and moves its centre, collecting a line of text
    ''' for every sheet or view that has no matching slot.
    ''' </summary>
    Public Sub AutoView_Click(sender As Object, e As EventArgs) Handles AutoView.Click

        Global_Vars.oDrawingDoc = Active_InventorObject() ' Confirms active document and Acquires base object
        Dim oSheet As Inventor.Sheet
        Dim SheetIndex As Integer = 1
        Dim find_sheet, find_view As Boolean
        Dim Update_Error As String = ""

        ' Load Views
        Global_Vars.ViewIndex = 0
        ' Sheets.Item is 1-based, so SheetIndex starts at 1 and advances in step with the For Each
        ' to keep ActiveSheet on the same sheet as oSheet.
        For Each oSheet In Global_Vars.oDrawingDoc.Sheets
            Global_Vars.ActiveSheet = Global_Vars.oDrawingDoc.Sheets.Item(SheetIndex)

            ' Confirm that the Sheet is called in the XML File
            find_sheet = FindSheet()
            If find_sheet = False Then
                Update_Error = Update_Error & "- Sheet '" & oSheet.Name & "' was not found in the active Inventor Drawing." & vbCrLf
            Else

                For Each oView As Object In Global_Vars.ActiveSheet.DrawingViews
                    Global_Vars.ActiveView = oView

                    ' Confirm Sheet/View Combination is found in the XML File
                    find_view = FindView()
                    If find_view = False Then
                        Update_Error = Update_Error & "- View '" & oView.Name & "' was not found in the active Inventor Drawing." & vbCrLf
                    Else

                        ' Renames the Drawing View, if necessary
                        If Global_Vars.mView(Global_Vars.ViewIndex) <> Global_Vars.mView_New(Global_Vars.ViewIndex) Then
                            oView.Name = Global_Vars.mView_New(Global_Vars.ViewIndex)
                            Global_Vars.mView(Global_Vars.ViewIndex) = Global_Vars.mView_New(Global_Vars.ViewIndex)
                        End If

                        ' Updates the View Scale
                        Update_ViewSize(Global_Vars.mWidth(Global_Vars.ViewIndex), Global_Vars.mHeight(Global_Vars.ViewIndex))

                        ' Updates the View Position
                        Update_ViewCenter(Global_Vars.mCenterX(Global_Vars.ViewIndex), Global_Vars.mCenterY(Global_Vars.ViewIndex))

                    End If

                    ' FindView sets ViewIndex afresh for every view, so this increment does not
                    ' choose the next slot.
                    Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
                Next
            End If

            SheetIndex = SheetIndex + 1
        Next

        If Update_Error = "" Then
            MsgBox("Inventor Drawing Views Updated Successfully", MsgBoxStyle.OkOnly, "Update Complete")
        Else
            Update_Error = "Inventor Drawing Views Updated with the following Errors/Exceptions:" & vbCrLf & vbCrLf & Update_Error
            MsgBox(Update_Error, MsgBoxStyle.Information, "Update Complete")
        End If

    End Sub

    ''' <summary>
    ''' Copies the grid rows of the shown sheet back into the m arrays, but only if no cell of those
    ''' rows is still red; sets View_Saved to report whether the copy happened.
    ''' </summary>
    Public Sub Save_View_Data()

        ' Points ViewIndex at the first slot of Shown_Sheet; grid row 0 matches that slot, row 1
        ' the next, and so on.
        Get_ViewIndex()
        Dim noErrorColor = Color.FromArgb(255, 255, 255)
        Dim ErrorColor = Color.FromArgb(255, 153, 153)
        Dim ActiveSheet As String
        ' With no list selection the grid shows the first sheet in the arrays, as
        ' List_DrawingViews also assumes.
        If Me.Sheet_List.SelectedItems.Count = 0 Then
            ActiveSheet = Global_Vars.mSheet(0)
        Else
            ActiveSheet = Global_Vars.Shown_Sheet
        End If
        Dim RowIndex As Integer = 0
        Dim ColumnIndex As Integer
        Dim isNotSaved As Boolean = False

        ' Check for View_Errors Color
        If Global_Vars.View_Errors = True Then
            ' Walks the sheet's run of slots row by row, looking in columns 0 to 4 for the error
            ' colour that the cell check sets.
            While ActiveSheet = Global_Vars.mSheet(Global_Vars.ViewIndex)
                For ColumnIndex = 0 To 4
                    If SheetView_DataGrid.Rows(RowIndex).Cells(ColumnIndex).Style.BackColor = ErrorColor Then
                        isNotSaved = True
                    End If
                Next
                Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
                RowIndex = RowIndex + 1
            End While
            ' The first walk moved ViewIndex and RowIndex to the end of the run, so both are reset
            ' before the copy walk below.
            If isNotSaved = False Then
                Global_Vars.View_Errors = False
                Get_ViewIndex()
                RowIndex = 0
            Else
                MsgBox("Save Failed:  Please correct the red-highlighted cells and try again", MsgBoxStyle.OkOnly, "View Data Error")
            End If
        End If

        ' Confirm No Errors in the View Data Sheet
        If Global_Vars.View_Errors = False Then

            ' Copy DataGridView into the arrays, as needed
            While ActiveSheet = Global_Vars.mSheet(Global_Vars.ViewIndex)

                ' View Name
                Global_Vars.mView_New(Global_Vars.ViewIndex) = SheetView_DataGrid.Rows(RowIndex).Cells(0).Value
                ' Cells are copied back in grid column order: name, centre X, centre Y, width,
                ' height; numeric cells are converted to Decimal on assignment.
                SheetView_DataGrid.Rows(RowIndex).Cells(0).Style.BackColor = noErrorColor

                ' Center X
                Global_Vars.mCenterX(Global_Vars.ViewIndex) = SheetView_DataGrid.Rows(RowIndex).Cells(1).Value
                SheetView_DataGrid.Rows(RowIndex).Cells(1).Style.BackColor = noErrorColor

                ' Center Y
                Global_Vars.mCenterY(Global_Vars.ViewIndex) = SheetView_DataGrid.Rows(RowIndex).Cells(2).Value
                SheetView_DataGrid.Rows(RowIndex).Cells(2).Style.BackColor = noErrorColor

                ' View Width
                Global_Vars.mWidth(Global_Vars.ViewIndex) = SheetView_DataGrid.Rows(RowIndex).Cells(3).Value
                SheetView_DataGrid.Rows(RowIndex).Cells(3).Style.BackColor = noErrorColor

                ' View Height
                Global_Vars.mHeight(Global_Vars.ViewIndex) = SheetView_DataGrid.Rows(RowIndex).Cells(4).Value
                SheetView_DataGrid.Rows(RowIndex).Cells(4).Style.BackColor = noErrorColor

                ' The copy stops at the first slot of another sheet, which relies on a sheet's
                ' slots being consecutive.
                Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
                RowIndex = RowIndex + 1
            End While

            Global_Vars.View_Saved = True

        Else
            Global_Vars.View_Saved = False
        End If

    End Sub

    ''' <summary>
    ''' Builds the XML text from the m arrays, one Sheet element per run of equal sheet names and
    ''' one View element per slot, then parses it and writes it to XML_FileName.
    ''' </summary>
    Public Sub Save_XML_Template()

        Dim XML_Template As String
        ' The template holds the placeholders {View}, {CenterX}, {CenterY}, {Width} and {Height}.
        XML_Template = Load_XML_View() ' Load the View Template

        Dim XML_Content As String = ""
        Dim ActiveSheet0 As String = ""
        Dim ActiveSheet1 As String = ""
        Dim ActiveView0 As String = ""

        ' Generate the XML from the native arrays
        Global_Vars.ViewIndex = 0
        ' Stops at the first empty sheet name, so only the filled run of slots is written.
        While Global_Vars.mSheet(Global_Vars.ViewIndex) <> ""

            ' Adds Sheet control if View is switched,
            ' if Sheet is being opened the first time, no closing bracket is needed
            If Global_Vars.mSheet(Global_Vars.ViewIndex) <> ActiveSheet1 Then
                ' A new sheet name closes the previous Sheet element, except for the very first
                ' one; the last Sheet is closed after the loop.
                If XML_Content <> "" Then
                    XML_Content = XML_Content & vbTab & "</Sheet>" & vbCrLf
                End If
                ' The closing ">" of the opening tag is followed by the vbCrLf that comes before
                ' each view's template text.
                XML_Content = XML_Content & vbTab & "<Sheet label=" & Chr(34) & System.Security.SecurityElement.Escape(Global_Vars.mSheet(Global_Vars.ViewIndex)) & Chr(34) & ">"
                ActiveSheet1 = Global_Vars.mSheet(Global_Vars.ViewIndex)
            End If

            ' Add XML Template Data
            XML_Content = XML_Content & vbCrLf & XML_Template

            ' Substitute Active Data into the XML Template
            XML_Content = Replace(XML_Content, "{View}", System.Security.SecurityElement.Escape(Global_Vars.mView_New(Global_Vars.ViewIndex)))
            ' Only the template just appended still has placeholders, so each Replace fills only
            ' the current view. Decimal values become text in the current culture's number format.
            XML_Content = Replace(XML_Content, "{CenterX}", Global_Vars.mCenterX(Global_Vars.ViewIndex))
            XML_Content = Replace(XML_Content, "{CenterY}", Global_Vars.mCenterY(Global_Vars.ViewIndex))
            XML_Content = Replace(XML_Content, "{Width}", Global_Vars.mWidth(Global_Vars.ViewIndex))
            XML_Content = Replace(XML_Content, "{Height}", Global_Vars.mHeight(Global_Vars.ViewIndex))
            Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1

        End While

        ' The view text is wrapped in the XML declaration, a comment header and the Drawing_Views
        ' root.
        XML_Content = "<?xml version=" & Chr(34) & "1.0" & Chr(34) & " encoding=" & Chr(34) & "UTF-8" & Chr(34) & "?>" & vbCrLf &
            "<!--  AI App: AutoViewer" & vbCrLf &
            "   Template : R1.1 - August 2023" & vbCrLf &
            "      Author: Sample Vendor, LLC - author@vendor.example -->" & vbCrLf & vbCrLf &
            "<Drawing_Views>" & XML_Content & vbCrLf & vbTab & "</Sheet>" & vbCrLf &
            "</Drawing_Views>"

        ' Create the XML Template File
        Dim xmlObj As New System.Xml.XmlDocument
        ' View and sheet names are escaped where they are inserted. LoadXml parses the text before
        ' Save runs, so malformed content throws before the file is written.
        xmlObj.LoadXml(XML_Content)
        ' Overwrites any file already at that path.
        xmlObj.Save(Global_Vars.XML_FileName)
        xmlObj = Nothing

    End Sub

    ''' <summary>
    ''' Rebuilds both array sets from the open drawing. It also sets XML_FileName to the drawing
    ''' path with every ".idw" (in any case) replaced by ".xml".
    ''' </summary>
    Public Sub Index_Views()

        ' Clear existing Arrays
        Array.Clear(Global_Vars.mSheet, 0, Global_Vars.mSheet.Length)
        ' Every array has the same length as mSheet, so its length clears each array completely.
        Array.Clear(Global_Vars.mView, 0, Global_Vars.mSheet.Length)
        Array.Clear(Global_Vars.mView_New, 0, Global_Vars.mSheet.Length)
        Array.Clear(Global_Vars.mCenterX, 0, Global_Vars.mSheet.Length)
        Array.Clear(Global_Vars.mCenterY, 0, Global_Vars.mSheet.Length)
        Array.Clear(Global_Vars.mWidth, 0, Global_Vars.mSheet.Length)
        Array.Clear(Global_Vars.mHeight, 0, Global_Vars.mSheet.Length)

        Array.Clear(Global_Vars.dSheet, 0, Global_Vars.dSheet.Length)
        Array.Clear(Global_Vars.dView, 0, Global_Vars.dSheet.Length)
        Array.Clear(Global_Vars.dCenterX, 0, Global_Vars.dSheet.Length)
        Array.Clear(Global_Vars.dCenterY, 0, Global_Vars.dSheet.Length)
        Array.Clear(Global_Vars.dWidth, 0, Global_Vars.dSheet.Length)
        Array.Clear(Global_Vars.dHeight, 0, Global_Vars.dSheet.Length)

        ' Reset View_Errors
        Global_Vars.View_Errors = False

        ' Determine the Inventor Drawing View
        Dim oSheet As Inventor.Sheet
        Dim SheetWidth, SheetHeight As Decimal
        Global_Vars.ViewIndex = 0
        ' This also ends the program if no Inventor drawing is open.
        Global_Vars.oDrawingDoc = Active_InventorObject() ' Confirms active document and Acquires base object
        Dim SheetIndex As Integer = 1

        ' Set Filename for Saving/Loading XML Template
        Global_Vars.XML_FileName = Replace(Global_Vars.oDrawingDoc.FullFileName, ".idw", ".xml", Compare:=CompareMethod.Text)

        ' Load Views
        For Each oSheet In Global_Vars.oDrawingDoc.Sheets
            ' Sheets.Item is 1-based; SheetIndex follows the For Each so ActiveSheet stays on
            ' oSheet.
            Global_Vars.ActiveSheet = Global_Vars.oDrawingDoc.Sheets.Item(SheetIndex)
            ' Sheet size is read per sheet because every ratio below is relative to the sheet that
            ' holds the view.
            SheetWidth = Global_Vars.ActiveSheet.Width
            SheetHeight = Global_Vars.ActiveSheet.Height
            Dim oView As Inventor.DrawingView
            For Each oView In Global_Vars.ActiveSheet.DrawingViews

                Global_Vars.mSheet(Global_Vars.ViewIndex) = Global_Vars.ActiveSheet.Name
                Global_Vars.mView(Global_Vars.ViewIndex) = oView.Name
                Global_Vars.mView_New(Global_Vars.ViewIndex) = oView.Name
                ' Position is the view's centre, so on a sheet 42 wide a view centred at 21 stores
                ' 0.5, and a view 10.5 wide stores 0.25 in mWidth.
                Global_Vars.mCenterX(Global_Vars.ViewIndex) = oView.Position.X / SheetWidth
                Global_Vars.mCenterY(Global_Vars.ViewIndex) = oView.Position.Y / SheetHeight
                Global_Vars.mWidth(Global_Vars.ViewIndex) = oView.Width / SheetWidth
                Global_Vars.mHeight(Global_Vars.ViewIndex) = oView.Height / SheetHeight

                ' The d arrays receive the same first values as the m arrays.
                Global_Vars.dSheet(Global_Vars.ViewIndex) = Global_Vars.mSheet(Global_Vars.ViewIndex)
                Global_Vars.dView(Global_Vars.ViewIndex) = Global_Vars.mView(Global_Vars.ViewIndex)
                Global_Vars.dCenterX(Global_Vars.ViewIndex) = Global_Vars.mCenterX(Global_Vars.ViewIndex)
                Global_Vars.dCenterY(Global_Vars.ViewIndex) = Global_Vars.mCenterY(Global_Vars.ViewIndex)
                Global_Vars.dWidth(Global_Vars.ViewIndex) = Global_Vars.mWidth(Global_Vars.ViewIndex)
                Global_Vars.dHeight(Global_Vars.ViewIndex) = Global_Vars.mHeight(Global_Vars.ViewIndex)

                Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
            Next
            SheetIndex = SheetIndex + 1
        Next

    End Sub

    ''' <summary>
    ''' Rebuilds the arrays from the drawing, fills the sheet list and grid, and enables saving and
    ''' applying.
    ''' </summary>
    Public Sub Load_Views_Click(sender As Object, e As EventArgs) Handles Load_Views.Click

        Index_Views()

        Load_TableData(1) ' Load the Sheets and Views
        Save_XML.Enabled = True ' Activate the Button
        AutoView.Enabled = True ' Activate the Button
        ' The list was just refilled with no selection, so choosing index 0 raises
        ' SelectedIndexChanged, which redraws the grid for that sheet.
        Sheet_List.SelectedIndex = 0 ' Sets the Default (first) Sheet for Viewing

    End Sub

    ''' <summary>
    ''' Index_Sheet is the 1-based Inventor sheet number used with Sheets.Item; the grid itself is
    ''' filled from the arrays by List_DrawingViews.
    ''' </summary>
    Public Sub Load_TableData(Index_Sheet As Integer)

        List_DrawingSheets() ' Sheets control
        Global_Vars.ActiveSheet = Global_Vars.oDrawingDoc.Sheets.Item(Index_Sheet)
        List_DrawingViews() ' SheetView_DataGrid (table)

    End Sub

    ''' <summary>
    ''' The list holds sheet names from the drawing in drawing order.
    ''' </summary>
    Public Sub List_DrawingSheets()

        Dim oSheet As Inventor.Sheet

        Sheet_List.Items.Clear()
        For Each oSheet In Global_Vars.oDrawingDoc.Sheets
            Sheet_List.Items.Add(oSheet.Name) ' Add Sheet to the listbox options
        Next

    End Sub

    ''' <summary>
    ''' Moves ViewIndex to the first slot whose sheet is Shown_Sheet, or to 0 when the list has no
    ''' selection.
    ''' </summary>
    Public Sub Get_ViewIndex()

        ' Confirm Attempt to Pull Last Index
        If Me.Sheet_List.SelectedItems.Count = 0 Then
            Global_Vars.ViewIndex = 0
        Else

            ' Set the ViewIndex to the first slot of the Sheet shown in SheetView_DataGrid
            Dim active_sheet As String
            Dim VI As Integer = 0
            Dim VFound As Boolean = False
            active_sheet = Global_Vars.Shown_Sheet
            ' If no slot belongs to the shown sheet, ViewIndex keeps its previous value.
            While VFound = False And VI < 1000
                If Global_Vars.mSheet(VI) = active_sheet Then
                    Global_Vars.ViewIndex = VI
                    VFound = True
                End If
                VI = VI + 1
            End While
        End If

    End Sub

    ''' <summary>
    ''' Linear scan of all 1000 slots for any slot naming ActiveSheet; it stops at the first match.
    ''' </summary>
    Public Function FindSheet() As Boolean

        Dim S_Found As Boolean = False
        Dim S_Loc As Integer = 0

        While S_Found = False And S_Loc < 1000
            If Global_Vars.mSheet(S_Loc) = Global_Vars.ActiveSheet.Name Then
                S_Found = True
            End If
            S_Loc = S_Loc + 1
        End While

        Return S_Found

    End Function

    ''' <summary>
    ''' Same scan as FindSheet, but needs the sheet and the view's current name to match in one
    ''' slot.
    ''' </summary>
    Public Function FindView() As Boolean

        Dim V_Found As Boolean = False
        Dim V_Loc As Integer = 0

        While V_Found = False And V_Loc < 1000
            ' Matches on sheet name plus the view's current name in the drawing. On success,
            ' ViewIndex points at the matching slot, and the caller reads the arrays there.
            If Global_Vars.mSheet(V_Loc) = Global_Vars.ActiveSheet.Name And Global_Vars.mView(V_Loc) = Global_Vars.ActiveView.Name Then
                V_Found = True
                Global_Vars.ViewIndex = V_Loc
            End If
            V_Loc = V_Loc + 1
        End While

        Return V_Found

    End Function

    ''' <summary>
    ''' Fills the grid with the run of slots for the selected sheet (or the first array sheet when
    ''' nothing is selected) and records it as Shown_Sheet.
    ''' </summary>
    Public Sub List_DrawingViews()

        SheetView_DataGrid.Rows.Clear() ' Clear All Values

        Dim oViewName As String
        Dim oCenterX, oCenterY, oWidth, oHeight As Decimal
        Dim strSheet As String
        If Me.Sheet_List.SelectedItems.Count = 0 Then
            strSheet = Global_Vars.mSheet(0) ' Set the First Item for DataGridView display
        Else
            strSheet = Sheet_List.SelectedItem.ToString()
        End If
        Global_Vars.Shown_Sheet = strSheet
        Get_ViewIndex()

        ' Ends at the first slot of another sheet or an empty slot; for a sheet missing from the
        ' arrays the cursor may sit on another sheet's slot, leaving the grid empty.
        While Global_Vars.mSheet(Global_Vars.ViewIndex) = strSheet
            oViewName = Global_Vars.mView_New(Global_Vars.ViewIndex)
            oCenterX = Global_Vars.mCenterX(Global_Vars.ViewIndex)
            oCenterY = Global_Vars.mCenterY(Global_Vars.ViewIndex)
            oWidth = Global_Vars.mWidth(Global_Vars.ViewIndex)
            oHeight = Global_Vars.mHeight(Global_Vars.ViewIndex)
            SheetView_DataGrid.Rows.Add(New Object() {oViewName, oCenterX, oCenterY, oWidth, oHeight})
            Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
        End While
        ' The grid now matches the arrays, so no unsaved change is pending.
        Global_Vars.View_Saved = True

    End Sub

    ''' <summary>
    ''' Save_View_Data must run before List_DrawingViews: it saves the rows of Shown_Sheet, the
    ''' sheet being left, and List_DrawingViews then changes Shown_Sheet to the new selection.
    ''' </summary>
    Public Sub Sheet_List_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Sheet_List.SelectedIndexChanged

        ' Verifies that the View_Saved variable if false
        If Global_Vars.View_Saved = False Then
            Dim reply As MsgBoxResult
            reply = MsgBox("Your changes to this Sheet have not been saved." & vbCrLf & vbCrLf & "Do you wish to save the changes?", MsgBoxStyle.YesNo, "Confirm Changes")
            If reply = MsgBoxResult.Yes Then
                Save_View_Data()
            End If
        End If
        List_DrawingViews()

    End Sub

    ''' <summary>
    ''' Gets the running Inventor instance and its active document, ending the program with a
    ''' message when there is no instance, no open document or the document is not a drawing.
    ''' </summary>
    Public Function Active_InventorObject() As Inventor.Document

        Global_Vars.InventorApp = Nothing

        Try
            ' GetObject with an empty path attaches to an already running instance and throws when
            ' none is found.
            Global_Vars.InventorApp = CType(GetObject(, "Inventor.Application"), Inventor.Application)
        Catch
            MsgBox("No instance of Autodesk Inventor is currently running.", MsgBoxStyle.OkOnly, "Application Error")
            ' Close_Inventor executes End, so the lines after these calls run only when the checks
            ' pass.
            Close_Inventor()
        End Try

        Dim oDoc As Inventor.Document
        oDoc = Global_Vars.InventorApp.ActiveDocument
        If IsNothing(oDoc) Then
            MsgBox("No Autodesk Inventor files are currently open.  Please open a valid Inventor Drawing Document and try again.", MsgBoxStyle.OkOnly, "Application Error")
            Close_Inventor()
        End If

        If Not (oDoc.DocumentType = Inventor.DocumentTypeEnum.kDrawingDocumentObject) Then
            MsgBox("AutoViewer is intended for use with Drawing Documents.  Please open a valid Inventor Drawing Document and try again.", MsgBoxStyle.OkOnly, "Invalid Document Type")
            Close_Inventor()
        End If

        Return oDoc

    End Function

    ''' <summary>
    ''' The XML is written only when Save_View_Data leaves no error flag set.
    ''' </summary>
    Public Sub Save_XML_Click(sender As Object, e As EventArgs) Handles Save_XML.Click

        Save_View_Data()
        If Global_Vars.View_Errors = False Then
            Save_XML_Template()
        End If

    End Sub

    ''' <summary>
    ''' Asks for an XML file, rebuilds the arrays from the open drawing, then overwrites them with
    ''' the file's sheets and views and shows the first sheet.
    ''' </summary>
    Public Sub Load_XML_Click(sender As Object, e As EventArgs) Handles Load_XML.Click

        ' Open the Load Dialog
        Dim fdlg As OpenFileDialog = New OpenFileDialog()
        fdlg.Title = "Open XML File"
        fdlg.Filter = "XML Files|*.xml"
        fdlg.FilterIndex = 2
        fdlg.RestoreDirectory = True
        If Global_Vars.XML_FileName = "" Then
            fdlg.InitialDirectory = "C:\"
        Else
            ' Cuts XML_FileName after its last backslash to get its folder.
            fdlg.InitialDirectory = Microsoft.VisualBasic.Left(Global_Vars.XML_FileName, InStrRev(Global_Vars.XML_FileName, "\"))
        End If
        If fdlg.ShowDialog() <> DialogResult.OK Then
            Return
        End If

        ' Clear existing XML Load options
        Me.Sheet_List.Items.Clear()
        ' Called for XML_FileName and the open document; the slots it fills are then overwritten
        ' from the file.
        Index_Views()

        ' Load the XML
        Dim path As String = fdlg.FileName
        Dim objXML As New System.Xml.XmlDocument
        ' With no resolver, external resources referenced by the file are not fetched while
        ' loading.
        objXML.XmlResolver = Nothing
        objXML.Load(path)

        Dim XSheet_Label, XView_Label As String
        Dim Xcount As Integer
        Dim XData(3) As String
        Global_Vars.ViewIndex = 0
        ' Sheet label comes from the label attribute; a missing attribute gives an empty string.
        For Each objSheet As Xml.XmlElement In objXML.DocumentElement.GetElementsByTagName("Sheet")
            XSheet_Label = GetAttributeValue(objSheet, "label")
            For Each objView As Xml.XmlElement In objSheet.GetElementsByTagName("View")
                XView_Label = GetAttributeValue(objView, "label")
                Xcount = 0
                ' Child values are taken by position, not by element name, so they must follow the
                ' template's order: CenterX, CenterY, ViewWidth, ViewHeight.
                For Each objXMLData As Xml.XmlElement In objView
                    XData(Xcount) = objXMLData.InnerText
                    Xcount = Xcount + 1
                Next

                Global_Vars.mSheet(Global_Vars.ViewIndex) = XSheet_Label
                Global_Vars.mView(Global_Vars.ViewIndex) = XView_Label
                Global_Vars.mView_New(Global_Vars.ViewIndex) = XView_Label
                ' The text is converted to Decimal on assignment, so a non-numeric value throws
                ' here.
                Global_Vars.mCenterX(Global_Vars.ViewIndex) = XData(0)
                Global_Vars.mCenterY(Global_Vars.ViewIndex) = XData(1)
                Global_Vars.mWidth(Global_Vars.ViewIndex) = XData(2)
                Global_Vars.mHeight(Global_Vars.ViewIndex) = XData(3)
                Global_Vars.ViewIndex = Global_Vars.ViewIndex + 1
            Next
            ' The sheet list shows the file's sheet labels, not the drawing's.
            Sheet_List.Items.Add(XSheet_Label)
        Next
        ' Slots after the template's views still hold the drawing's views from Index_Views.
        Array.Clear(Global_Vars.mSheet, Global_Vars.ViewIndex, Global_Vars.mSheet.Length - Global_Vars.ViewIndex)
        ' No sheet is selected yet, so this shows the first array sheet.
        List_DrawingViews()

        ' Enable the Save / AutoView Buttons
        Save_XML.Enabled = True ' Activate the Button
        AutoView.Enabled = True ' Activate the Button
        ' Resets the flag because the grid has just been filled from the arrays.
        Global_Vars.View_Saved = True

    End Sub

    ''' <summary>
    ''' Returns the named attribute's value, or an empty string when the node, its attributes or
    ''' that attribute is missing.
    ''' </summary>
    Function GetAttributeValue(node As Xml.XmlNode, attributeName As String) As String
        Dim returnval As String = String.Empty
        If Not node Is Nothing AndAlso
                Not node.Attributes Is Nothing Then
            Dim namenode As Xml.XmlNode = node.Attributes.GetNamedItem(attributeName)
            If Not namenode Is Nothing Then
                returnval = namenode.Value
            End If
        End If
        Return returnval
    End Function

    ''' <summary>
    ''' Checks each edited cell: columns 1 to 4 must be numeric, and width and height (columns 3 and
    ''' 4) must not be negative. A failing cell turns red, shows a warning and sets View_Errors; any
    ''' edit clears View_Saved.
    ''' </summary>
    Public Sub SheetView_DataGrid_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles SheetView_DataGrid.CellValueChanged

        ' Ensures that the Row Index and Column Index are non-negative
        If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then

            ' Set Default Color
            Dim noErrorColor = Color.FromArgb(255, 255, 204)
            ' The cell is recoloured first so that a corrected value loses its red background.
            SheetView_DataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = noErrorColor

            ' Initialize local variables
            Dim ColumnName, CustomMsg As String
            ColumnName = ""
            CustomMsg = ""
            Dim ErrorColor = Color.FromArgb(255, 153, 153)

            ' Gather Column Name from the Column Index
            ColumnName = SheetView_DataGrid.Columns(e.ColumnIndex).HeaderText

            ' Conduct error checking based on the input data
            If e.ColumnIndex > 0 Then
                ' Column 0, the view name, is not checked.
                If Not IsNumeric(SheetView_DataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value) Then
                    CustomMsg = "WARNING:  The " & ColumnName & " entered must be a Number!"
                ElseIf (e.ColumnIndex = 3 Or e.ColumnIndex = 4) And SheetView_DataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value < 0 Then
                    CustomMsg = "WARNING:  The " & ColumnName & " entered cannot be less than 0!"
                End If
            End If

            ' Alert on CustomMsg
            If CustomMsg <> "" Then
                ' This colour is what Save_View_Data looks for to refuse a save.
                SheetView_DataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Style.BackColor = ErrorColor
                MsgBox(CustomMsg, MsgBoxStyle.OkOnly, "View Data Error")
                Global_Vars.View_Errors = True
            End If

            Global_Vars.View_Saved = False
        End If

    End Sub

    ''' <summary>
    ''' Writes placeholder key and date lines; Check_AppKey treats the key placeholder as
    ''' unregistered and Register_License_Click replaces it.
    ''' </summary>
    Public Sub Create_AppSettings()

        Dim CF As StreamWriter
        CF = New StreamWriter(Global_Vars.Settings_File, True)
        CF.WriteLine("AppKey:<<AppKey>>" & vbCrLf & "RegDate:<<RegDate>>")
        CF.Close()

    End Sub

    ''' <summary>
    ''' Returns "Unregistered" for the placeholder key; otherwise downloads the license, compares
    ''' its device with this machine and its expiry with now, and returns a status text. Any
    ''' exception on the way gives the invalid-key message.
    ''' </summary>
    Public Function Check_AppKey() As String

        Load_AppSettings()
        If Global_Vars.AppKey = "<<AppKey>>" Then
            Check_AppKey = "Unregistered"
        Else
            Try

                Load_LicenseFile()

                ' The device test passes when the license names this machine or equals one fixed
                ' device value.
                Dim Curr_Device As String = System.Environment.MachineName ' Set Device

                ' Check License Key is Valid
                If Curr_Device <> Global_Vars.LicenseDevice And Global_Vars.LicenseDevice <> "AUTOVIEWER_20237" Then
                    Return "This License Key is not registered to the Active User (" & Curr_Device & ")." & vbCrLf & vbCrLf & "If you continue to receive this message, and believe it to be in error, please reach out to your Representative."
                Else

                    ' Check License Expiration
                    Dim d As Date = Now
                    ' LicenseExpire is text, so it is converted to a date for the comparison; text
                    ' that does not convert throws and is caught below.
                    If d > Global_Vars.LicenseExpire Then
                        Return "The License Key registered has expired on " & Global_Vars.LicenseExpire & "." & vbCrLf & vbCrLf & "Please reach out to your Representative to renew your license."
                    Else
                        Return "Valid until " & Global_Vars.LicenseExpire
                    End If

                End If

            Catch

                Check_AppKey = "The License Key registered (" & Global_Vars.AppKey &
                    ") is either invalid or the License Server is currently not responding." & vbCrLf & vbCrLf &
                    "If you continue to receive this message, and believe it to be in error, please reach out to your Representative."

            End Try
        End If

    End Function

    ''' <summary>
    ''' Reads the settings file and cuts the key between "AppKey:" and "RegDate:" and the date after
    ''' "RegDate:".
    ''' </summary>
    Public Sub Load_AppSettings()

        Global_Vars.Settings_Read = My.Computer.FileSystem.ReadAllText(Global_Vars.Settings_File)
        Global_Vars.AppKey = Read_TextElement(Global_Vars.Settings_Read, "AppKey:", "RegDate:")
        Global_Vars.AppDate = Read_TextElement(Global_Vars.Settings_Read, "RegDate:", "EOF")

    End Sub

    ''' <summary>
    ''' Downloads the license file for the current AppKey, cuts the device and expiry values from it
    ''' and deletes the local copy; download or read failures throw to the caller.
    ''' </summary>
    Public Sub Load_LicenseFile()

        ' Load the License file
        Dim URL As String = "https://drive.google.com/u/0/uc?id=" & Global_Vars.AppKey & "&export=download"
        Dim webClient As New WebClient
        ' The key is placed in the download address, so a bad key fails here.
        webClient.DownloadFile(URL, Global_Vars.License_File)

        ' Load the License File
        Global_Vars.License_Read = My.Computer.FileSystem.ReadAllText(Global_Vars.License_File)
        Global_Vars.LicenseDevice = Read_TextElement(Global_Vars.License_Read, "Device:", "Expire:")
        Global_Vars.LicenseExpire = Read_TextElement(Global_Vars.License_Read, "Expire:", "EOF")

        My.Computer.FileSystem.DeleteFile(Global_Vars.License_File)

    End Sub

    Public Sub Deactivate_Buttons()

        License_Info.Visible = True
        Register_License.Visible = True
        Load_XML.Enabled = False
        Save_XML.Enabled = False
        Load_Views.Enabled = False
        AutoView.Enabled = False

    End Sub

    Public Sub Activate_Buttons()

        License_Info.Visible = True
        Register_License.Visible = False
        License_Info.Text = "License Status:  Valid until " & Global_Vars.LicenseExpire
        Load_XML.Enabled = True
        Save_XML.Enabled = True
        Load_Views.Enabled = True
        AutoView.Enabled = True

    End Sub

    ''' <summary>
    ''' Asks for a key until one downloads and parses, or until the box is left empty or cancelled.
    ''' On success the key replaces the placeholder in the settings file and all buttons are
    ''' enabled.
    ''' </summary>
    Public Sub Register_License_Click(sender As Object, e As EventArgs) Handles Register_License.Click

        Do
            Dim Reg_Key = InputBox("License Key:", "Register License Key", "")
            ' InputBox returns an empty string on Cancel as well as on empty input.
            If Reg_Key = "" Then
                Exit Do
            End If
            Try
                Global_Vars.AppKey = Reg_Key
                ' Load_LicenseFile is the key check: a download failure jumps to the Catch and the
                ' loop asks again.
                Load_LicenseFile()
                Dim DeviceName As String
                If Global_Vars.LicenseDevice = "<<DeviceName>>" Then
                    DeviceName = System.Environment.MachineName ' Set Device
                End If
                ' Only the placeholder text is replaced, so a key already written to the file
                ' stays unchanged.
                Dim Settings_Updated As String = My.Computer.FileSystem.
                    ReadAllText(Global_Vars.Settings_File).Replace("<<AppKey>>", Reg_Key)

                My.Computer.FileSystem.WriteAllText(Global_Vars.Settings_File, Settings_Updated, False)

                Dim Polling_Response    As                    Object
                Polling_Response = MsgBox("Your License Key has been successfully registered.  Thank you!", MsgBoxStyle.OkOnly, "License Registered")
                ' The expiry shown comes from the license file just loaded.
                Activate_Buttons()

                Exit Do

            Catch

                Dim ErrMsg = MsgBox("The Key entered (" & Reg_Key & ") is invalid", MsgBoxStyle.OkOnly, "Invalid Key")

            End Try
        Loop

    End Sub

    ''' <summary>
    ''' Returns the text after Start_Tag, ending two characters before Stop_Tag or at the end when
    ''' Stop_Tag is "EOF". For "AppKey:ABC" + CRLF + "RegDate:x", Strt is 1+7=8, "RegDate:" is at
    ''' 13, Lngth is 11, and Mid takes 11-8=3 characters, "ABC".
    ''' </summary>
    Public Function Read_TextElement(ReadText As String, Start_Tag As String, Stop_Tag As String) As String

        Dim Strt As Integer
        Strt = InStr(ReadText, Start_Tag) + Len(Start_Tag)
        Dim Lngth As Integer
        If Stop_Tag = "EOF" Then
            Lngth = Len(ReadText) + 1
        Else
            ' The minus 2 drops the line break (vbCrLf) before the stop tag.
            Lngth = InStr(ReadText, Stop_Tag) - 2
        End If
        Read_TextElement = Mid(ReadText, Strt, Lngth - Strt)

    End Function

    ''' <summary>
    ''' End stops the whole program at once, so callers never get control back.
    ''' </summary>
    Public Sub Close_Inventor()

        Global_Vars.InventorApp = Nothing
        End

    End Sub


    ''' <summary>
    ''' Searches sheets in order and returns "sheet@view" for the first view with that name, or an
    ''' empty string when none matches.
    ''' </summary>
    Public Function Find_DrawingView(ViewLabel As String) As String

        Dim i, j As Integer
        Dim oDrawingViews As Inventor.DrawingViews
        Dim oDrawingView As Inventor.DrawingView

        For i = 1 To Global_Vars.oDrawingDoc.Sheets.Count
            Dim oSheet = Global_Vars.oDrawingDoc.Sheets.Item(i)
            oDrawingViews = oSheet.DrawingViews
            For j = 1 To oDrawingViews.Count
                oDrawingView = oDrawingViews(j)
                If oDrawingView.Name = ViewLabel Then
                    Return oSheet.Name & "@" & oDrawingView.Name
                End If
            Next
        Next
        Return ""

    End Function


    ''' <summary>
    ''' Turns the centre fractions back into sheet units: with CenterX 0.5 on a sheet 42 wide, the
    ''' view's X becomes 21.
    ''' </summary>
    Public Sub Update_ViewCenter(CenterX As Decimal, CenterY As Decimal)

        Dim SheetWidth, SheetHeight As Decimal
        Dim oCenterPoint As Inventor.Point2d
        SheetWidth = Global_Vars.ActiveSheet.Width ' Set Sheet Width
        SheetHeight = Global_Vars.ActiveSheet.Height ' Set Sheet Height

        ' Set the Center
        oCenterPoint = Global_Vars.ActiveView.Position
        ' The Point2d is read from the view, changed and assigned back, which is how the new
        ' position is applied.
        oCenterPoint.X = CenterX * SheetWidth
        oCenterPoint.Y = CenterY * SheetHeight
        Global_Vars.ActiveView.Position = oCenterPoint

    End Sub

    ''' <summary>
    ''' Rescales ActiveView so it fits the requested width and height fractions of the sheet,
    ''' keeping its aspect ratio.
    ''' </summary>
    Public Sub Update_ViewSize(UserWidth As Decimal, UserHeight As Decimal)

        ' Initialize local variables
        Dim BaseScale, MaxScaleX, MaxScaleY As Decimal
        BaseScale = Global_Vars.ActiveView.Scale ' Sets the Base Scale from the View
        MaxScaleX = Global_Vars.ActiveView.Width / Global_Vars.ActiveSheet.Width ' Set the Max Horizontal Scale
        MaxScaleY = Global_Vars.ActiveView.Height / Global_Vars.ActiveSheet.Height ' Set the Max Vertical Scale

        Dim AspectRatio, AllowedRatio As Decimal
        ' A zero UserHeight or a view with zero current size makes this Decimal division throw.
        AspectRatio = UserWidth / UserHeight
        ' MaxScaleX and MaxScaleY are the view's current width and height fractions at the current
        ' scale, so scale grows in proportion to the target fraction.
        AllowedRatio = MaxScaleX / MaxScaleY

        ' Views scaled from their base view keep that scale
        If Global_Vars.ActiveView.ScaleFromBase = True Then
        Else

            ' The tighter side wins. A view now 0.25 by 0.2 at scale 1 has AllowedRatio 1.25; a
            ' target of 0.5 by 0.5 has AspectRatio 1.0, so width governs, the scale becomes
            ' 0.5/0.25*1 = 2, and the view becomes 0.5 by 0.4.
            If AspectRatio <= AllowedRatio Then
                Global_Vars.ActiveView.Scale = (UserWidth / MaxScaleX) * BaseScale
            Else
                Global_Vars.ActiveView.Scale = (UserHeight / MaxScaleY) * BaseScale
            End If

        End If

    End Sub

    ''' <summary>
    ''' One View element with placeholders that Save_XML_Template fills per slot; the child order
    ''' here is the order Load_XML_Click relies on.
    ''' </summary>
    Public Function Load_XML_View() As String


        Load_XML_View =
            "<View label=" & Chr(34) & "{View}" & Chr(34) & ">" & vbCrLf & vbTab &
            "<CenterX>{CenterX}</CenterX>" & vbCrLf & vbTab &
            "<CenterY>{CenterY}</CenterY>" & vbCrLf & vbTab &
            "<ViewWidth>{Width}</ViewWidth>" & vbCrLf & vbTab &
            "<ViewHeight>{Height}</ViewHeight>" & vbCrLf &
            "</View>"

    End Function

    ''' <summary>
    ''' Treats any exception while opening a well-known public web page as no connection.
    ''' </summary>
    Public Function CheckForInternetConnection() As Boolean

        Try
            Using client = New WebClient()
                Using stream = client.OpenRead("http://www.google.com")
                    Return True
                End Using
            End Using
        Catch
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Downloads the published revision file and shows the update label when its revision text
    ''' differs in any way from App_Rev, whether newer or older.
    ''' </summary>
    Public Function App_Update() As Boolean

        Dim URL As String = "https://drive.google.com/u/0/uc?id=<UPDATE_FILE_ID>&export=download"
        Dim webClient As New WebClient
        webClient.DownloadFile(URL, Global_Vars.Published_File)

        Global_Vars.Published_Read = My.Computer.FileSystem.ReadAllText(Global_Vars.Published_File)
        ' Reads everything after "AppRev:", less a trailing line break. That text is compared with
        ' App_Rev below.
        Global_Vars.Published_Rev = Read_TextElement(Global_Vars.Published_Read, "AppRev:", "EOF").Trim()

        ' Plain text inequality, so "1.2" and "1.20" count as different revisions.
        If Global_Vars.App_Rev <> Global_Vars.Published_Rev Then
            Lbl_Update.Visible = True
            Lbl_Update.Text = "R" & Global_Vars.Published_Rev & " is now Available for download!"
            Return True
        Else
            Lbl_Update.Visible = False
            Return False
        End If

    End Function

    ''' <summary>
    ''' Opens the vendor's download page through Process.Start.
    ''' </summary>
    Private Sub Lbl_Update_Click(sender As Object, e As EventArgs) Handles Lbl_Update.Click

        Dim URL As String = "https://www.vendor.example/autoviewer/"
        Process.Start(URL)

    End Sub


End Class
