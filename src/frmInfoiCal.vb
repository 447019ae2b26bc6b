''' <summary>
''' Information dialog: each of its three link labels hands a fixed web address to runURL with a
''' normal window style and False as the last argument, and the OK button just closes the form.
''' </summary>
Public Class frmInfoiCal

    ''' <summary>
    ''' Closing is the only effect here; the form reports nothing back to whoever showed it.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    Private Sub llLink1_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink1.LinkClicked
        runURL("https://calovo.de", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub

    Private Sub llLink2_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink2.LinkClicked
        runURL("https://www.wann-is-was.de", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub

    Private Sub llLink3_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llLink3.LinkClicked
        runURL("http://www.bundesliga.com/de/bundesliga/news/hol-dir-den-bundesliga-spielplan-auf-dein-smartphone-ical-outlook.jsp", System.Diagnostics.ProcessWindowStyle.Normal, False)
    End Sub
End Class
