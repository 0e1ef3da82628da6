' Lists the available practice tests from a database file and lets the user pick one before moving
' on to frmAdvOption. Load reads every ExamInfo row into the combo box as "number(title)". Next
' copies the chosen text into the public ExamSelected and hides this form, while Exit and closing
' return to frmITE.
Imports System.Data.OleDb
Imports System.Management
Imports System.Security
Imports Microsoft.VisualBasic.FileIO

Public Class frmSelExam
    Public ExamSelected As String = ""
    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        frmITE.Show()
        Me.Close()
    End Sub
    ''' <summary>
    ''' Folder under the machine-wide application data path that holds ExamDetails.mdb.
    ''' </summary>
    Private Function App_path1()
        Return _
     Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData) & _
        "\CalsaTo.com\ITESetup"
    End Function

    Private Sub frmSelExam_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        frmITE.Show()
    End Sub
    Private Sub frmSelExam_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Add the available exam names to the comboBox.
        Dim MyConnection As OleDbConnection

        MyConnection = New OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & App_path1() & _
       "\ExamDetails.mdb" & ";Persist Security Info=True;Jet OLEDB:Database Password=ExamPassword")
        MyConnection.Open()

        Dim MyCommand As OleDbCommand

        Dim query As String = "Select ExamNum,ExamTitle from ExamInfo"
        Dim exam As String = ""
        Dim examNum As String = ""
        Dim examTitle As String = ""
        MyCommand = New OleDbCommand(query, MyConnection)
        ' Each row becomes one combo entry, e.g. ExamNum 101 and ExamTitle "Basics" give
        ' "101(Basics)".
        Dim dr As OleDbDataReader = MyCommand.ExecuteReader()
        Try
            While dr.Read()

                examNum = dr.Item(0)
                examTitle = dr.Item(1)
                exam = examNum & "(" & examTitle & ")"
                cboExamList.Items.Add(exam)

            End While
        Finally
            ' Reader, command and connection are released in that order even if reading a row
            ' fails.
            dr.Close()
            MyCommand.Dispose()
            MyConnection.Close()
        End Try

    End Sub

    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        ' With no selection SelectedItem is Nothing, which VB compares equal to "", so the warning
        ' path covers both cases.
        ExamSelected = cboExamList.SelectedItem
        If ExamSelected = "" Then
            MsgBox("Please select an practice test", MsgBoxStyle.Exclamation, "No Exam Selected")
            cboExamList.Focus()
        Else
            ' frmAdvOption opens while this form is only hidden, so ExamSelected stays readable on
            ' it.
            frmAdvOption.Show()
            Me.Hide()
        End If
    End Sub

    
End Class
