''' <summary>
''' The user options dialog: the profile values of section "Person" in ibpmcounter.ini, which
''' Form1.ReadIni reads and RegEditForiTunes posts. OK saves them; Cancel or closing saves nothing.
''' </summary>
Public Class Form2

    ''' <summary>
    ''' The same file as Form1's: ibpmcounter.ini in the executable's folder.
    ''' </summary>
    Private iniFileName As String

    ''' <summary>
    ''' Each ini key of section "Person" and the box that shows it.
    ''' </summary>
    Private Function Fields() As Dictionary(Of String, TextBox)
        Return New Dictionary(Of String, TextBox) From {
            {"MyName", TxtMyName}, {"PostMain", TxtPostMain}, {"PostSub", TxtPostSub},
            {"Year", TxtYear}, {"Month", TxtMonth}, {"Day", TxtDay}, {"sex", TxtSex}}
    End Function

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        iniFileName = System.Windows.Forms.Application.StartupPath
        If iniFileName.EndsWith("\") = False Then
            iniFileName += "\"
        End If
        iniFileName += "ibpmcounter.ini"

        Dim value As New System.Text.StringBuilder(256)
        For Each field As KeyValuePair(Of String, TextBox) In Fields()
            Form1.GetPrivateProfileString("Person", field.Key, "", value, value.Capacity, iniFileName)
            field.Value.Text = value.ToString
        Next
    End Sub

    Private Sub BtnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnOK.Click
        For Each field As KeyValuePair(Of String, TextBox) In Fields()
            Form1.WritePrivateProfileString("Person", field.Key, field.Value.Text, iniFileName)
        Next
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Me.Close()
    End Sub
End Class
