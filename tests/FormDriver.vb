Imports System.Reflection

''' <summary>
''' Drives a form the way a user does: shows it, then runs one of its event handlers. A message box
''' that the handler opens is answered with its default button, and its text is returned, so a test
''' sees what the user would have read.
''' </summary>
Public Module FormDriver

    Public Function Press(form As Form, handler As String) As List(Of String)
        Dim messages As New List(Of String)
        Dim closer As New Timer With {.Interval = 50}
        AddHandler closer.Tick,
            Sub()
                For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
                    If open.GetType().FullName.StartsWith("System.Windows.Forms.MessageBox") Then
                        ' Mono's message box draws its text itself and keeps it in a private field.
                        Dim field = open.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                        Dim text = If(field Is Nothing, open.Text, CStr(field.GetValue(open)))
                        ' The notice that an external program is missing from C:\Temp speaks of the
                        ' test machine, not of the form: it is answered and not returned.
                        If Not text.EndsWith("was correctly copied to C:\Temp\") Then messages.Add(text)
                        open.Close()
                    End If
                Next
            End Sub
        closer.Start()
        Try
            Dim method = form.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)
            method.Invoke(form, New Object() {form, EventArgs.Empty})
        Finally
            closer.Stop()
        End Try
        Return messages
    End Function

    ''' <summary>
    ''' Puts text on the clipboard and presses Ctrl+V in the form's DataGridView1, as a user pastes.
    ''' </summary>
    Public Sub Paste(form As Form, text As String)
        Clipboard.SetText(text)
        form.GetType().GetMethod("DataGridView1_KeyDown", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(form, {form, New KeyEventArgs(Keys.Control Or Keys.V)})
    End Sub

End Module

''' <summary>
''' Every test starts as the program does: no form open and every model value at its default, so no
''' test sees what another left behind.
''' </summary>
Public MustInherit Class ModelTest

    Protected Sub New()
        For Each open As Form In Application.OpenForms.Cast(Of Form)().ToList()
            open.Dispose()
        Next
        For Each field In GetType(Variables).GetFields(BindingFlags.Static Or BindingFlags.Public)
            field.SetValue(Nothing, If(field.FieldType.IsValueType, Activator.CreateInstance(field.FieldType), Nothing))
        Next
    End Sub

    ''' <summary>
    ''' A new model of two girders: the girder-count form sizes every per-girder array on load.
    ''' </summary>
    Protected Shared Sub StartTwoGirderModel()
        NewOrExisting = 1 : SaveSpacing = 0 : HasMultipleGirders = 1
        Dim spacingForm As New Spacing()
        spacingForm.Show()
        spacingForm.Close()
    End Sub

End Class
