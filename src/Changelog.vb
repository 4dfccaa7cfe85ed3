''' <summary>
''' Builds the release-note text for every version newer than a given one. getChangelog clears and
''' refills the shared list on each call, resets saved login settings when the given version is old
''' enough, then joins each entry whose integer key is greater than the given version. Entries are
''' separated by blank lines, and the list holds valid data only during a call.
''' </summary>
Public Class Changelog
    ''' <summary>
    ''' Pairs of numeric key and formatted note text; because it is shared across calls,
    ''' getChangelog clears it before refilling so entries are never duplicated.
    ''' </summary>
    Private Shared list As New List(Of KeyValuePair(Of Integer, String))
    ''' <summary>
    ''' oldversion must be text that VB can convert to a number, because both comparisons convert it
    ''' implicitly, and non-numeric text throws. When no key is greater, the result is an empty
    ''' string.
    ''' </summary>
    Public Shared Function getChangelog(oldversion As String) As String
        list.Clear()
        fillChangelogList()
        ' Clears the stored nickname and password whenever the given version is below this key; it
        ' runs on every call where that holds, not only the first.
        If oldversion < 201506291 Then
            upgrade201506291()
        End If
        Dim changelog As String = ""
        ' Entries come out in insertion order, which ascends by key. Passing the key of the
        ' second-to-last entry, for example, returns only the last entry's text, with no leading
        ' separator, because the first match is assigned directly.
        For Each entry As KeyValuePair(Of Integer, String) In list
            If entry.Key > oldversion Then
                If changelog = "" Then
                    changelog = entry.Value
                Else
                    changelog += vbNewLine + vbNewLine + entry.Value
                End If
            End If
        Next
        Return changelog
    End Function

    ''' <summary>
    ''' Keys must be added in ascending order so the joined text reads from oldest to newest; only
    ''' the integer key, not the displayed version string, decides which entries are shown.
    ''' </summary>
    Private Shared Sub fillChangelogList()
        addChangeLog(201506191, "1.9.0", "- Erste Betaversion für 2.0
+ Serverseitige Vorbereitungen für Fahrer-Client
+ Benutzerverwaltung hinzugefügt (Bitte PW bei Timo holen)
* Changeloganzeige verbessert")
        addChangeLog(201506192, "1.9.1", "* Benutzung des Programmes beim Start verbessert
* Userlisten auswählbar gemacht
* Sortierung der Dienste verbessert
+ Startverbot für normale User hinzugefügt")
        addChangeLog(201506221, "1.9.1.1", "* Design in RensaZo geändert")
        addChangeLog(201506222, "1.9.1.2", "* Weitere Designänderungen")
        addChangeLog(201506223, "1.9.1.3", "* Verbessertes Errorhandling beim Leitstellenladen")
        addChangeLog(201506224, "1.9.1.4", "+ Zufallsbutton für Bus und Wagennummer hinzugefügt")
        addChangeLog(201506261, "1.9.1.5", "* LANDANIX-Logo angepasst")
        addChangeLog(201506291, "1.9.1.6", "+ Option, Benutzer und Paswort zu speichern, hinzugefügt")
        addChangeLog(201507041, "1.9.1.7", "* Bugfix bei erneuter Verbindung mit Server")
        addChangeLog(201507081, "1.9.1.8", "* Updater-Bugfix")
        addChangeLog(201507082, "1.9.2", "+ Userdaten übertragen hinzugefügt
* Uhrzeitanzeige durch Windows 10-Problem verschoben
* Bugfix bei Absturzdatenladung")
        addChangeLog(201507091, "1.9.2.1", "* Aktualisierung der Dienste effizienter gestaltet
* Bugfix hohe Netzwerkauslastung")
        addChangeLog(201507092, "1.9.2.2", "* Bugfix noch höhere Netzwerkauslastung")
        addChangeLog(201507093, "1.9.2.3", "* Bugfix fehlerhafte Datenübertragung")
        addChangeLog(201507101, "1.9.2.4", "* Bugfix Zeitänderung")
        addChangeLog(201507191, "1.9.2.5", "* Bugfix Ein/Ausklappen von Schichten
* OR an weiterere Stelle ersetzt
* Bugfix beim Verschieben des Hauptfensters")
        addChangeLog(201507192, "1.9.2.6", "/ Änderung: Laufende Fahrten werden bei Lst-Erstellung nicht mehr angezeigt")
        addChangeLog(201508021, "1.9.2.7", "+ Karte analysieren hinzugefügt
+ User löschen in Userverwaltung")
        addChangeLog(201509241, "1.9.2.8", "+ Anzeige, wieviele Fahrten im Dienst übrig sind
* Buttonname in Userverwaltung behoben")
        addChangeLog(201509251, "1.9.2.9", "* Verbesserung der Darstellung von Leerfahrten
* Loginfenster verbessert
* Laden von hof-Dateien vereinfacht
+ Symbol auch im Dateinamen")
        addChangeLog(201509261, "1.9.2.10", "+ Windows 10-Notification hinzugefügt
* Neue Zeilen im Bemerkungsfenster führen nicht zu merkwürdigem Verhalten")
        addChangeLog(201509271, "1.9.3", "* Benachrichtigungen verbessert
* Absturzfestigkeit verbessert
* Neue Zeilen im Bemerkungsfenster führen nicht zu merkwürdigem Verhalten")
        addChangeLog(201509272, "1.9.3.1", "* Häufigkeit der Benachrichtigung verringert")
        addChangeLog(201510251, "1.9.3.2", "* Usernamenhandling verbessert
* Unnötige Fehlermeldung entfernt
* Daten werden nicht mehr automatisch zum Client gesendet.")
        addChangeLog(201511011, "1.9.3.3", "+ Usernamenliste hinzugefügt
+ Musikwunsch hinzugefügt")
        addChangeLog(201511051, "1.9.3.4", "+ Update-Signierung hinzugefügt")
        addChangeLog(201511071, "1.9.3.5", "* Effizientere Usersynchronisierung")
        addChangeLog(201511091, "1.9.3.6", "* Icon geändert
* Tabnamen geändert
* Placeholder in Bemerkungsfeld
+ Meldung hinzugefügt")
        addChangeLog(201512121, "1.9.4", "* Design geändert")
        addChangeLog(201512122, "1.9.4.1", "* Serverneustartverhalten verbessert")
        addChangeLog(201512171, "1.9.4.2", "+ Glyphicons hinzugefügt
+ ToolStrip für häufig verwendete Funktionen hinzugefügt
+ Vorbereitungen für DFI-Ansicht
+ Serverbroadcastfunktion hinzugefügt
* Adminmenü zusammengefasst
* Designprobleme behoben")
        addChangeLog(201512201, "1.9.4.3", "* erledigte Fahrt wird nun automatisch synchronisiert
* Musikwunsch und Meldung sollten nun funktionieren")
        addChangeLog(201512251, "1.9.4.4", "* Passwortprobleme behoben")
        addChangeLog(201512252, "1.9.4.5", "* Bug mit Minimierung behoben
* Bug mit Username behoben
* Bug in Userverwaltung behoben")
        addChangeLog(201512261, "1.9.4.6", "* Bug mit Feiertagen behoben")
        addChangeLog(201601021, "1.9.4.7", "+ Bemerkung für alle eintragen
* Bug bei PMs behoben
* Userliste übersichtlicher")
        addChangeLog(201601022, "1.9.4.8", "* Bug mit beendeten Schichten behoben")
        addChangeLog(201601023, "1.9.4.9", "* Bug mit beendeten Schichten bei Usern behoben")
        addChangeLog(201601031, "1.9.4.10", "* Disconnected User werden in Unfall-Status verschoben")

    End Sub

    Private Shared Sub addChangeLog(version As Integer, versionsnummer As String, text As String)
        list.Add(New KeyValuePair(Of Integer, String)(version, "[Version " + versionsnummer + "]" + vbNewLine + text))
    End Sub

    ''' <summary>
    ''' Save writes the emptied values to the user settings store, so the cleared credentials are
    ''' still empty after a restart.
    ''' </summary>
    Private Shared Sub upgrade201506291()
        My.Settings.nickname = ""
        My.Settings.password = ""
        My.Settings.Save()
    End Sub
End Class
