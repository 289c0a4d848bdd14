''' <summary>
''' The start and the licence check, which stays in force: the licence server stand-in refuses
''' every key.
''' </summary>
Public Class Start_Tests

    ''' <summary>
    ''' Several tests delete or rewrite this file. The assembly-wide switch that turns off parallel
    ''' runs keeps them from racing over it.
    ''' </summary>
    Private ReadOnly Settings_File As String = Main_Form.Global_Vars.Settings_File

    Private Shared Sub Check_Unregistered(Form As Main_Form)
        Assert.True(Form.Register_License.Visible)
        ' Or evaluates every operand, so this holds only if all four job buttons are disabled.
        Assert.False(Form.Load_Views.Enabled Or Form.Load_XML.Enabled Or Form.Save_XML.Enabled Or Form.AutoView.Enabled)
    End Sub

    <Fact>
    Public Sub Start_Writes_Settings_And_Shows_Unregistered()
        IO.File.Delete(Settings_File)
        Using Form = Start_Form()
            ' With no settings file, the start writes one holding only placeholders; TrimEnd
            ' allows for a trailing line break.
            Assert.Equal("AppKey:<<AppKey>>" & vbCrLf & "RegDate:<<RegDate>>", IO.File.ReadAllText(Settings_File).TrimEnd())
            Assert.Equal("Rev 1.2 - August 2023", Form.Lbl_Rev.Text)
            Assert.Equal("License Status:  Unregistered", Form.License_Info.Text)
            Check_Unregistered(Form)
        End Using
    End Sub

    <Fact>
    Public Sub Start_With_Stored_Key_Is_Refused()
        IO.File.WriteAllText(Settings_File, "AppKey:abc" & vbCrLf & "RegDate:<<RegDate>>" & vbCrLf)
        Try
            Using Form = Start_Form()
                Assert.StartsWith("License Status:  The License Key registered (abc) is either invalid or the License Server is currently not responding.", Form.License_Info.Text)
                Check_Unregistered(Form)
            End Using
        Finally
            IO.File.Delete(Settings_File)
        End Try
    End Sub

    <Fact>
    Public Sub Start_Without_Connection_Closes()
        Dim Proxy = Net.WebRequest.DefaultWebProxy
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:1")
        Try
            Dim Form As Main_Form = Nothing
            Dim Seen = Answer(Sub() Form = Start_Form(), "OK")
            Assert.StartsWith("Connection Error: This Application requires an active Internet Connection", Seen.Single())
            Assert.True(Form.IsDisposed)
        Finally
            Net.WebRequest.DefaultWebProxy = Proxy
        End Try
    End Sub

    <Fact>
    Public Sub Register_License_Refuses_Key_Until_Empty_Entry()
        Using Form = Start_Form()
            ' The key is entered, the refusal is acknowledged, and then an empty entry ends the
            ' prompt loop, giving three boxes.
            Dim Seen = Answer(Sub() Form.Register_License_Click(Nothing, EventArgs.Empty), "OK:abc", "OK", "OK:")
            Assert.Equal(3, Seen.Count)
            Assert.Contains("The Key entered (abc) is invalid", Seen(1))
            Assert.Contains("AppKey:<<AppKey>>", IO.File.ReadAllText(Settings_File))
            Check_Unregistered(Form)
        End Using
    End Sub

    <Fact>
    Public Sub Read_TextElement_Takes_Text_Between_Tags()
        ' The form is never shown, so its Load handler does not run.
        Using Form As New Main_Form
            Dim Settings As String = "AppKey:abc" & vbCrLf & "RegDate:1/2/2024" & vbCrLf
            Assert.Equal("abc", Form.Read_TextElement(Settings, "AppKey:", "RegDate:"))
            ' With "EOF" as the end marker, the rest of the text comes back, trailing line break
            ' included. A different end marker that is missing throws instead.
            Assert.Equal("1/2/2024" & vbCrLf, Form.Read_TextElement(Settings, "RegDate:", "EOF"))
            Assert.ThrowsAny(Of ArgumentException)(Function() Form.Read_TextElement("AppKey:abc", "AppKey:", "RegDate:"))
        End Using
    End Sub

End Class
