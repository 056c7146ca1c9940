' Crash screen that saves debug and game data into the crash folder as it loads, then waits for
' the user to quit the program.
Option Explicit On

Imports System.Windows.Forms

Public Class Frm_Crash
    Private CrashINI As String = CrashFolder & MsgBoxTitle & ".ini"

    Private MyExit As Boolean = False

    Private Sub Frm_Crash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.Text = MsgBoxTitle & " Crashed"

        C_Create_Folder(CrashFolder)

        DebugINI = CrashFolder & "##debug.ini"     'sets name of debug file so messages accumulate
        Pan_Done.Visible = False
        ' Each later step still runs if an earlier one fails, so one fault while saving does not
        ' stop the rest.
        On Error Resume Next

        Lab_Status.Text = "Creating debug data"
        DebugStore("Crashed")
        D_MatYesPut()

        Lab_Status.Text = "Creating game status data"
        ' Copying first and then redirecting INI_File makes GameSave write into the crash copy
        ' rather than the normal settings file.
        C_File_Copy(INI_File, CrashINI)             'Force INI_File to use Crash folder. 
        INI_File = CrashINI                         'So Crash INI is the same INI used, and most recent to Crash folder

        GameSave()

        Lab_Status.Text = "Debug data has been created"
        Lab_Instruct.Text = "Please email all of the files within '" & Mid(CrashFolder, 1, Len(CrashFolder) - 1) & "'" _
                    & vbCr & "to the embarrassed author at:" & vbCr & "author@mail.example"

        Pan_Done.Visible = True
    End Sub

    Private Sub But_Exit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles But_Exit.Click
        MyExit = True
        End
    End Sub

    Private Sub Frm_Crash_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused until the exit button sets MyExit, and that button ends the program
        ' itself.
        e.Cancel = Not MyExit
    End Sub

End Class
