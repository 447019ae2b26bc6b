''' <summary>
''' Die Schulferien aller Regionen von CurrCountry im Jahr, das clYear zeigt: eine Zeile je
''' Region, eine Spalte je Ferienart. frmMain füllt clYear und setzt das Jahr vor ShowDialog.
''' </summary>
Public Class frmFerienUebersicht

    Private Sub FerienZeigen(sender As Object, e As EventArgs) Handles MyBase.Load, clYear.SelectedIndexChanged
        Dim intYear As Integer = Val(clYear.Text)
        Dim lstArten As List(Of String)
        Dim arrZeile() As String
        Dim i As Integer

        Me.Text = "Ferienübersicht " & CurrCountryName & " " & clYear.Text
        FerienLaden(CurrCountry)

        ' Eine Spalte je Ferienart, nach dem frühesten Beginn im Jahreslauf geordnet (Winter- vor
        ' Osterferien, Weihnachtsferien zuletzt).
        lstArten = lstFerien.GroupBy(Function(f) f.Name).OrderBy(Function(g) g.Min(Function(f) f.Von.DayOfYear)).Select(Function(g) g.Key).ToList()

        With dgvFerien
            .Rows.Clear()
            .Columns.Clear()
            .Columns.Add("Region", IIf(CurrCountry = "CH", "Kanton", "Bundesland"))
            For Each strArt In lstArten
                .Columns.Add(strArt, strArt)
            Next

            ' Ferien, die nur teilweise im Jahr liegen (z.B. über Neujahr), zeigen die Jahreszahl
            ' beim Tag außerhalb des Jahres.
            For Each strBLKT In Regionen(CurrCountry)
                ReDim arrZeile(lstArten.Count)
                arrZeile(0) = Split(strBLKT, ";")(1)
                For Each objF In lstFerien
                    If objF.Region = Split(strBLKT, ";")(0) And objF.Von.Year <= intYear And objF.Bis.Year >= intYear Then
                        i = lstArten.IndexOf(objF.Name) + 1
                        arrZeile(i) = arrZeile(i) & IIf(arrZeile(i) = "", "", ", ") & TagText(objF.Von, intYear) & IIf(objF.Bis = objF.Von, "", " - " & TagText(objF.Bis, intYear))
                    End If
                Next
                .Rows.Add(arrZeile)
            Next
            .ClearSelection()
        End With
    End Sub

    Private Function TagText(dtTag As Date, intYear As Integer) As String
        Return dtTag.ToString(IIf(dtTag.Year = intYear, "dd.MM.", "dd.MM.yyyy"))
    End Function

End Class
