' Stand-in for the Windows Script Host shell object (COM ProgId "WScript.Shell",
' IWshRuntimeLibrary.WshShell). Only Popup, which NorlaLor calls late-bound after
' CreateObject("WScript.Shell").
Imports System.Drawing
Imports System.Runtime.InteropServices
Imports System.Windows.Forms

Namespace IWshRuntimeLibrary

    <ComVisible(True), ProgId("WScript.Shell")>
    Public Class WshShell

        ''' <summary>
        ''' A message box with an OK button that closes by itself after SecondsToWait seconds
        ''' (0 or missing: it waits). Returns -1 when it closed by itself, 1 when OK was pressed.
        ''' </summary>
        Public Function Popup(Text As String, Optional SecondsToWait As Object = Nothing, Optional Title As Object = Nothing, Optional Type As Object = Nothing) As Integer
            Dim seconds = If(SecondsToWait Is Nothing OrElse TypeOf SecondsToWait Is System.Reflection.Missing, 0, CInt(SecondsToWait))
            Dim caption = If(Title Is Nothing OrElse TypeOf Title Is System.Reflection.Missing, "Windows Script Host", CStr(Title))
            Dim timedOut = False
            Using form As New Form With {.Text = caption, .FormBorderStyle = FormBorderStyle.FixedDialog, .StartPosition = FormStartPosition.CenterScreen,
                                         .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False, .TopMost = True,
                                         .AutoSize = True, .AutoSizeMode = AutoSizeMode.GrowAndShrink, .Padding = New Padding(12)}
                Dim label As New Label With {.Text = Text, .AutoSize = True, .MaximumSize = New Size(400, 0), .Margin = New Padding(0, 0, 0, 12)}
                Dim ok As New Button With {.Text = "Aceptar", .DialogResult = DialogResult.OK, .Anchor = AnchorStyles.Right}
                Dim layout As New FlowLayoutPanel With {.FlowDirection = FlowDirection.TopDown, .AutoSize = True, .Dock = DockStyle.Fill}
                layout.Controls.Add(label)
                layout.Controls.Add(ok)
                form.Controls.Add(layout)
                form.AcceptButton = ok
                Using timer As New Timer()
                    If seconds > 0 Then
                        timer.Interval = seconds * 1000
                        AddHandler timer.Tick, Sub()
                                                   timer.Stop()
                                                   timedOut = True
                                                   form.Close()
                                               End Sub
                        timer.Start()
                    End If
                    form.ShowDialog()
                End Using
            End Using
            Return If(timedOut, -1, 1)
        End Function
    End Class

End Namespace
