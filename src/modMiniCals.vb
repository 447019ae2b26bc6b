' Renders the month controls as HTML for insertion into the host application. GetHTMLCode picks
' every ucCalender flagged InsertCalendar, orders them by the month they show, and turns each
' one's title, weekday labels, six week numbers and 42 day buttons into a table that keeps their
' colors. The tables are placed side by side in a single row, followed by a legend of the fixed
' mark colors and of every entry in iCalLegends, which RefreshSelectediCalDates fills. Quote
' characters and umlauts are rewritten at the end.
Option Explicit On

Public Module modMiniCals

    Public Function CheckCell(aStr As String) As String

        On Error Resume Next
        ' Appending "" turns Nothing into an empty string. Blank or whitespace-only text becomes a
        ' non-breaking space, so the empty table cell keeps its height.
        If (Trim(aStr) & "") = "" Then
            CheckCell = "&nbsp;"
        Else
            CheckCell = aStr
        End If

    End Function

    Public Function GetHTMLCode(ucCal_1 As ucCalender, ucCal_2 As ucCalender, ucCal_3 As ucCalender, strHeaderText As String, strSig As String) As String
        ' macht aus den 3 Calendern 1 HTML-Tabelle
        Dim fntName As String
        ' Holds up to three tables. The index is the position in the sorted month order, not the
        ' control number.
        Dim HTMLCode(2) As String
        Dim ll, i, k, CelPos, m As Integer
        Dim strHTML As String
        Dim strMonthTitle As String
        Dim i1, j1 As Integer
        Dim tAppCol, tBackCol As Color
        Dim strAppName As String = GetApplicationName()
        ' Hosts below version 12 get one font family and size 2 in the month title; newer ones get
        ' the other font and size 3.
        fntName = IIf(GetApplicationVersion < 12, "Tahoma", "Calibri")
        Dim Ucal As ucCalender = Nothing
        Dim Lbl As Label
        Dim Btn As Button

        On Error Resume Next

        ' Bestimme die Anzahl der ausgewählten Kalender
        Dim lNums As ArrayList = New ArrayList
        If (ucCal_1.InsertCalendar) Then
            ' Each key is "yyyyMM|n". Because the four-digit year comes first, sorting the keys as
            ' strings orders the calendars by date, and the control number breaks ties. A month-12
            ' key of one year sorts before a month-01 key of the next.
            lNums.Add(ucCal_1.CurrDate.Year.ToString("0000") & ucCal_1.CurrDate.Month.ToString("00") & "|1")
        End If
        If (ucCal_2.InsertCalendar) Then
            lNums.Add(ucCal_2.CurrDate.Year.ToString("0000") & ucCal_2.CurrDate.Month.ToString("00") & "|2")
        End If
        If (ucCal_3.InsertCalendar) Then
            lNums.Add(ucCal_3.CurrDate.Year.ToString("0000") & ucCal_3.CurrDate.Month.ToString("00") & "|3")
        End If
        lNums.Sort()

        For ll = 0 To lNums.Count - 1
            ' Bestimme die Kalender-Nummern und gehe nach Datum aufsteigend

            Select Case CInt(Split(CStr(lNums.Item(ll)), "|")(1))
                Case 1
                    Ucal = ucCal_1
                Case 2
                    Ucal = ucCal_2
                Case 3
                    Ucal = ucCal_3
            End Select

            If (Ucal.InsertCalendar) Then

                i1 = 1
                j1 = 1
                HTMLCode(ll) = ""
                strHTML = "<table border=0 bgcolor=#FFFFFF>" & vbNewLine

                ' Monatsname und Jahr ohne trennende Leerzeichen eintragen
                strMonthTitle = Ucal.dbtnMonth.Text & " " & Ucal.dbtnYear.Text
                ' For this host the spaces become non-breaking, so the title cannot wrap inside
                ' its cell.
                If strAppName = "Excel" Then
                    strMonthTitle = "&nbsp;" & Replace(strMonthTitle, " ", "&nbsp;") & "&nbsp;"
                End If
                ' The title spans eight columns: one for the week numbers plus seven weekdays.
                strHTML = strHTML & "<tr valign='middle'><td height=24 bgcolor=#F2F2F2 colspan=8 align='center'>" &
                            "<font face='" & fntName & "' size=" & IIf(GetApplicationVersion < 12, "2", "3") & "><b>" & strMonthTitle & "</b></font></td></tr>" & vbNewLine

                ' die WochenTage eintragen
                strHTML = strHTML & "<tr valign='middle'>"
                strHTML = strHTML & "<td valign='bottom'><font color=#000000 face='" & fntName & "' size=2>" & Ucal.lblKW.Text & "</font></td>"
                For k = 0 To 6
                    ' The weekday labels lblDay1 to lblDay7 are read by name, so their colors
                    ' match what the control displays.
                    Lbl = Ucal.Controls("lblDay" & CStr(k + 1))
                    tAppCol = Lbl.ForeColor
                    strHTML = strHTML & "<td><font color=" & RGB2HTMLColor(ColorTranslator.ToOle(tAppCol)) & " face='" & fntName & "' size=2>" & Lbl.Text & "</font></td>"
                Next k
                strHTML = strHTML & "</tr>" & vbNewLine

                ' die Tage eintragen
                For i = 1 To 6
                    ' j1 walks lblKW1 to lblKW6 and i1 walks btn1 to btn42 row by row. Each of the
                    ' six rows therefore gets one week number and seven consecutive day buttons.
                    Lbl = Ucal.Controls("lblKW" & CStr(j1))
                    strHTML = strHTML & "<tr valign='top'><td align='center'><font color=#81BEF7 face='" & fntName & "' size=2>" & CheckCell(Lbl.Text) & "</font></td>"
                    j1 += 1
                    For m = 1 To 7
                        Btn = Ucal.pnlButtons.Controls("btn" & CStr(i1))
                        tBackCol = Btn.BackColor
                        ' An unset color has the Name "0", and it is written as white rather than
                        ' as a black code.
                        If tBackCol.Name = "0" Then
                            tBackCol = Color.White
                        End If
                        tAppCol = Btn.ForeColor
                        strHTML = strHTML & "<td align='center' bgcolor=" & RGB2HTMLColor(ColorTranslator.ToOle(tBackCol)) & "><font color=" & RGB2HTMLColor(ColorTranslator.ToOle(tAppCol)) & " face='" & fntName & "' size=2>" & CheckCell(Btn.Text) & "</font></td>" & vbNewLine
                        i1 += 1
                    Next m
                    strHTML = strHTML & "</tr>" & vbNewLine
                Next i

                strHTML = strHTML & "</table>" & vbNewLine
                HTMLCode(ll) = strHTML
            End If
            modOBVATOSubs.DoEvents()
        Next ll

        ' The last output index is that of the last table built.
        CelPos = lNums.Count - 1

        ' die Tabellen der Kalender nebeneinander anordnen
        strHTML = ""
        If strAppName = "Outlook" Then
            If strHeaderText <> "" Then
                strHTML = strHTML & "<div>"
                ' Apostrophes in the header become &#39; before the global quote replacement
                ' further down, so they survive as apostrophes. Each line break starts a new
                ' paragraph.
                strHTML = strHTML + "<p>" + Replace(Replace(strHeaderText, "'", "&#39;"), vbNewLine, "<p>") + "<p><p>" & "</div>" & vbNewLine
            End If
        End If

        strHTML = strHTML & "<table border=0 cellpadding=5 cellspacing=5>"
        strHTML = strHTML & "<tr valign=top>"
        For ll = 0 To CelPos
            strHTML = strHTML & "<td>" & HTMLCode(ll) & "</td>" & vbNewLine
            ' The spacer cell is added only between tables, never after the last one.
            If strAppName = "Excel" And ll < CelPos Then
                strHTML = strHTML & "<td>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbNewLine
            End If
        Next ll
        strHTML = strHTML & "</tr></table>" & vbNewLine

        ' Three fixed marks, using the colors of GetMarkColor 3, 1 and 2, come first. Each iCal
        ' legend entry then adds its own color and escaped title.
        strHTML = strHTML & "<div>" & IIf(strAppName = "Excel", "<p>", "") & "<font face=Webdings color=" & RGB2HTMLColor(ColorTranslator.ToOle(GetMarkColor(3))) & ">g</font> = Feiertage | " &
                "<font face=Webdings color=" & RGB2HTMLColor(ColorTranslator.ToOle(GetMarkColor(1))) & ">g</font> = Ferien | " &
                "<font face=Webdings color=" & RGB2HTMLColor(ColorTranslator.ToOle(GetMarkColor(2))) & ">g</font> = Termine vorhanden"
        For Each lName As String In iCalLegends.Keys
            strHTML &= " | "
            strHTML &= "<font face=Webdings color=" & RGB2HTMLColor(ColorTranslator.ToOle(iCalLegends.Item(lName))) & ">g</font> = " & Replace(lName, "'", "&#39;")
        Next
        strHTML &= "</div>"

        strHTML = strHTML & "<p><p><p>"
        If GratisVers Then
            Dim APPURL As String = "http://www.vendor.example/katalog/ol-monatskal"
            strHTML = strHTML & "<br><br>" & "<div>" & IIf(strAppName = "Excel", "<p>", "") & "...erstellt mit dem kostenlosen " & "<A href='" & APPURL & "' target='_top'>" &
                          "<B>DranoNia Monatskalender für " & GetApplicationName() & "</b></A></div><br><br>"
        End If

        ' Apostrophe durch Anführungszeichen ersetzen; Kopftext und Legende tragen ihre als &#39;,
        ' die Unterschrift bleibt unverändert
        strHTML = Replace(strHTML, "'", Chr(34))

        ' Unterschrift anhängen
        If strAppName = "Outlook" And (strSig <> "") Then
            If DoProto Then
                ' When DoProto is set, the raw signature is saved in the system default encoding.
                SaveTextFile(strSig, AppDataPath() & "SigHTML.txt", System.Text.Encoding.Default)
            End If

            strHTML = strHTML & "<br>" & strSig
        End If

        ' für Testzwecke ausgeben
        If DoProto Then
            ' This copy is taken after the apostrophes of the generated code became double quotes,
            ' but before the umlauts are replaced.
            SaveTextFile(strHTML, AppDataPath() & "tmp.htm", Nothing)
        End If

        ' Umlaute ersetzen (für DataObT)
        strHTML = Replace(strHTML, "ä", "&auml;")
        strHTML = Replace(strHTML, "Ä", "&Auml;")
        strHTML = Replace(strHTML, "ö", "&ouml;")
        strHTML = Replace(strHTML, "Ö", "&Ouml;")
        strHTML = Replace(strHTML, "ü", "&uuml;")
        strHTML = Replace(strHTML, "Ü", "&Uuml;")

        GetHTMLCode = strHTML

    End Function

End Module
