''' <summary>
''' Input dialog that hands its result back through Tag rather than a return value, so the text is
''' read from Tag after the form closes. Its link labels pass fixed addresses to runURL in the same
''' way as the information dialog.
''' </summary>
Public Class frmInputiCal

    Private Sub llLink1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink1.LinkClicked
        runURL("https://calovo.de", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub

    Private Sub llLink2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink2.LinkClicked
        runURL("https://www.wann-is-was.de", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub

    Private Sub llLink3_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink3.LinkClicked
        runURL("http://www.bundesliga.com/de/bundesliga/news/hol-dir-den-bundesliga-spielplan-auf-dein-smartphone-ical-outlook.jsp", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        ' An empty Tag signals cancellation, which looks the same as OK pressed with an empty text
        ' box.
        Me.Tag = ""
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        ' Dieser Button wurde geklickt, es wurde dieser Text eingetragen
        On Error Resume Next
        ' Tag is set before Close so the entered text is already in place when the dialog has
        ' closed.
        Me.Tag = Me.txtInput.Text
        Me.Close()
    End Sub
End Class
