<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Joins the tests to the stand-ins as the start script joins the program, and answers the modal
''' boxes that a step opens.
''' </summary>
Public Module Stand_Ins

    Private Proxy As Threading.Thread

    ''' <summary>
    ''' Starts the network stand-in once and shows a new main window, which runs Main_Form_Load.
    ''' </summary>
    Public Function Start_Form() As Main_Form

        If Proxy Is Nothing Then
            Proxy = New Threading.Thread(Sub() Network.Network_Proxy.Serve(18128)) With {.IsBackground = True}
            Proxy.Start()
            Environment.SetEnvironmentVariable("http_proxy", "http://127.0.0.1:18128")
        End If
        Dim Form As New Main_Form
        Form.Show()
        Return Form

    End Function

    ''' <summary>
    ''' Opens a fresh copy of the sample drawing, under the extension given, in the running Inventor
    ''' stand-in and returns its path.
    ''' </summary>
    Public Function Open_Drawing(Optional Extension As String = ".idw") As String

        Dim Drawing As String = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName() & Extension)
        IO.File.Copy("Sample.idw", Drawing)
        Environment.SetEnvironmentVariable("INVENTOR_DRAWING", Drawing)
        GetObject(, "Inventor.Application").ActiveDocument = New Inventor.Document(Drawing)
        Return Drawing

    End Function

    ''' <summary>
    ''' Runs Steps while a timer answers each modal box it opens, in order: an answer is the button to
    ''' press, with the text to type first after a colon ("OK:abc"). Returns each box's caption and
    ''' message. A box with no answer left is closed.
    ''' </summary>
    Public Function Answer(Steps As Action, ParamArray Answers() As String) As List(Of String)

        Dim Seen As New List(Of String)
        Dim Left As New Queue(Of String)(Answers)
        Dim Ticker As New Timer With {.Interval = 50}
        AddHandler Ticker.Tick,
            Sub()
                For Each Box As Form In Application.OpenForms
                    If Box.Modal And Box.Visible Then
                        Seen.Add((Box.Text & ": " & String.Join(" ", Texts(Box))).Trim())
                        If Left.Count = 0 Then
                            Box.Close()
                        Else
                            Dim Parts() As String = Left.Dequeue().Split({":"c}, 2)
                            If Parts.Length = 2 Then Find(Box, Function(c) TypeOf c Is TextBox OrElse TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown).Text = Parts(1)
                            CType(Find(Box, Function(c) TypeOf c Is Button AndAlso c.Text.Replace("&", "") = Parts(0)), Button).PerformClick()
                        End If
                        Exit For
                    End If
                Next
            End Sub
        Ticker.Start()
        Try
            Steps()
        Finally
            Ticker.Stop()
        End Try
        Return Seen

    End Function

    Private Function Find(Parent As Control, Match As Func(Of Control, Boolean)) As Control
        For Each Child As Control In Parent.Controls
            If Match(Child) Then Return Child
            Dim Inner As Control = Find(Child, Match)
            If Inner IsNot Nothing Then Return Inner
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' The box's labels and, for Mono's message box, the private fields that hold its message.
    ''' </summary>
    Private Function Texts(Box As Form) As IEnumerable(Of String)
        Return Box.GetType().GetFields(Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance Or Reflection.BindingFlags.DeclaredOnly).
            Where(Function(f) f.FieldType Is GetType(String)).Select(Function(f) CStr(f.GetValue(Box))).
            Concat(Box.Controls.OfType(Of Label).Select(Function(l) l.Text))
    End Function

End Module
