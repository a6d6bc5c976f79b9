''' <summary>
''' Holds every interface text twice, in German and English, and returns the one for the language
''' picked at construction. langNr is set only in the constructor, so an instance cannot switch
''' language afterwards.
''' </summary>
Public Class Translation

    ''' <summary>
    ''' Column index into tr: 0 is German and 1 is English. It starts at 0, so German is the
    ''' fallback when the constructor gets a code it does not recognise.
    ''' </summary>
    Dim langNr As Integer = 0
    ''' <summary>
    ''' Visual Basic array bounds are upper indices, so this is 201 rows (0 to 200) by 2 columns.
    ''' Row 0 and rows 169 to 200 are never filled and read back as Nothing. A new text needs a free
    ''' number no higher than 200 with both columns set. Otherwise GetTrans returns Nothing for the
    ''' missing language.
    ''' </summary>
    Dim tr(200, 1) As String

    ''' <summary>
    ''' Fills the table. Callers look texts up by number, so an existing entry must keep its number.
    ''' Renumbering would put the wrong texts on controls and messages across the program.
    ''' </summary>
    Private Sub fillTransArray()

        ' Each entry sets column 0 (German) and then column 1 (English) under the same row number.
        ' The two lines belong together: if one is dropped, GetTrans returns Nothing for that
        ' number in that language while the other language still works.
        tr(1, 0) = "...bitte warten, Programm wird geladen"
        tr(1, 1) = "...please wait, program loaded"

        ' Entries 2 to 9 are single labels with no leading or trailing spaces, so any text joined
        ' to them needs its own separator.
        tr(2, 0) = "Tabelle neu laden"
        tr(2, 1) = "reload table"

        tr(3, 0) = "Datenansicht"
        tr(3, 1) = "dataview"

        tr(4, 0) = "Feld"
        tr(4, 1) = "field"

        tr(5, 0) = "enthält"
        tr(5, 1) = "contains"

        tr(6, 0) = "OK"
        tr(6, 1) = "ok"

        tr(7, 0) = "Angezeigte löschen"
        tr(7, 1) = "delete displayed"

        tr(8, 0) = "Angezeigte geocodieren"
        tr(8, 1) = "geocode displayed"

        tr(9, 0) = "Angezeigte übertragen"
        tr(9, 1) = "transmit displayed"

        tr(10, 0) = "Datei"
        tr(10, 1) = "File"

        tr(11, 0) = "Neues Projekt"
        tr(11, 1) = "new Project"

        tr(12, 0) = "Projekt öffnen"
        tr(12, 1) = "open project"

        tr(13, 0) = "Projekt Schliessen"
        tr(13, 1) = "close Project"

        tr(14, 0) = "Beenden"
        tr(14, 1) = "close"

        ' Entry 15 is identical in both columns, so it reads the same whatever the language. The
        ' same holds for entry 166, while entry 6 differs only in case (OK, ok).
        tr(15, 0) = "Im-/ Export"
        tr(15, 1) = "Im-/ Export"

        tr(16, 0) = "Import CSV-Datei"
        ' Entries 59 to 61 end in a space so a value can be appended directly, e.g. "Lösche " & 12
        ' gives "Lösche 12".
        tr(16, 1) = "import CSV-file"

        tr(17, 0) = "Portal-Adressdatenbank löschen"
        tr(17, 1) = "delete portal address database"

        tr(18, 0) = "Nach Updates suchen..."
        tr(18, 1) = "searching for new updates..."

        tr(19, 0) = "Einstellungen"
        tr(19, 1) = "Settings"

        tr(20, 0) = "Autorisierungsschlüssel"
        ' Entries 71/72 and 130/131 are halves that go around a record or project name. The
        ' trailing space here and the leading space in the second half keep the name apart from
        ' the words.
        tr(20, 1) = "authorization codes"

        tr(21, 0) = "Debugging"
        tr(21, 1) = "debugging"

        tr(22, 0) = "Debugging löschen"
        tr(22, 1) = "delete debugging"

        tr(23, 0) = "Sprache"
        tr(23, 1) = "language"

        ' Entries 24 and 25 name the two languages in the selected language, not in their own.
        ' GetTrans(24) gives "Deutsch" for a "DE" instance but "German" for an "ENG" one.
        tr(24, 0) = "Deutsch"
        tr(24, 1) = "German"

        tr(25, 0) = "Englisch"
        tr(25, 1) = "English"

        tr(26, 0) = "Hilfe"
        tr(26, 1) = "Help"

        tr(27, 0) = "Über"
        tr(27, 1) = "about"

        tr(28, 0) = "Lade Anwendung..."
        tr(28, 1) = "load Application..."

        ' Entry 29 has the same English text as entry 18, while the German texts differ. An
        ' English string therefore does not lead back to a single number, and texts must be looked
        ' up by number only.
        tr(29, 0) = "Suche nach neuen Updates..."
        tr(29, 1) = "searching for new updates..."

        tr(30, 0) = "Keine neuen Updates gefunden"
        tr(30, 1) = "no new updates found"

        tr(31, 0) = "Datenbank aktiv"
        tr(31, 1) = "database activ"

        tr(32, 0) = "Bitte wählen Sie die Tabellenzeile aus, die Sie löschen möchten"
        tr(32, 1) = "please choose the table row you want to delete"


        ' A doubled quote inside the literal yields one quote character. The quoted status is the
        ' same text as entries 49 and 109, so a change there should be mirrored here.
        tr(33, 0) = "Bereit"
        tr(33, 1) = "ready"


        tr(34, 0) = "-- bitte auswählen --"
        tr(34, 1) = "-- please choose --"

        ' Entries 35 to 42 are eight consecutive option texts. Entry 35 means all, and each of 36
        ' to 42 starts with "nur" in German. Inserting a text among them would mean renumbering,
        ' which the fill method's rule forbids, so a new option goes into a free row at the end.
        tr(35, 0) = "alle anzeigen"
        tr(35, 1) = "show all"

        tr(36, 0) = "nur bereits geocodierte"
        tr(36, 1) = "only geocoded"

        tr(37, 0) = "nur noch zu bearbeitende"
        tr(37, 1) = "only to edit"

        tr(38, 0) = "nur noch nicht geocodierte"
        tr(38, 1) = "not yet geocoded"

        tr(39, 0) = "nur fehlerhaft geocodierte"
        tr(39, 1) = "failing geocoded"

        tr(40, 0) = "nur bereits übertragene"
        tr(40, 1) = "already transmitted"

        tr(41, 0) = "nur noch nicht übertragene"
        tr(41, 1) = "not yet transmitted"

        tr(42, 0) = "nur die mit einem bestimmten Inhalt"
        tr(42, 1) = "with certain content"

        ' Entries 43 to 48 and 62 are address field names. Entry 62 is an abbreviation kept almost
        ' unchanged in both columns, with the capital only in German.
        tr(43, 0) = "Name"
        tr(43, 1) = "name"

        tr(44, 0) = "PLZ"
        tr(44, 1) = "postcode"

        tr(45, 0) = "Ort"
        tr(45, 1) = "city"

        tr(46, 0) = "Land"
        tr(46, 1) = "country"

        tr(47, 0) = "Strasse"
        tr(47, 1) = "street"

        tr(48, 0) = "Anzeigetext"
        tr(48, 1) = "positon description"

        ' Entry 49 matches entry 109 exactly in both columns, but the two rows are independent, so
        ' editing one leaves the other as it was.
        tr(49, 0) = "zu bearbeiten"
        tr(49, 1) = "to edit"

        ' The limit 9999 appears only as a literal inside both language texts in this class. A
        ' changed limit must be written into both columns here by hand.
        tr(50, 0) = "Es können maximal 9999 Datensätze gespeichert werden. Datenbankoperation abgebrochen!"
        tr(50, 1) = "It is only possible to store 9999 records. Databaseoperation cancelled!"

        tr(51, 0) = "Speicherfehler"
        tr(51, 1) = "memory error"

        ' Entry 52 names a company key and an import key. Entries 118, 119 and 146 to 148 refer to
        ' the same two keys, so a change of wording in one place leaves the others as they were.
        tr(52, 0) = "Es wurde noch kein Autorisierungsschlüssel eingegeben. Bitte geben Sie den Firmen- und Import-Key aus dem SelveNia RTI, welchen sie Portal unter Extras finden, ein."
        tr(52, 1) = "No authorization code available. Please input your selvenia rti company and import key, which you will find in the portal menu Extras"

        tr(53, 0) = "Hinweis"
        tr(53, 1) = "advice"

        tr(54, 0) = "Fehler"
        tr(54, 1) = "error"

        tr(55, 0) = "Sie haben keinen Suchtext eingegeben"
        tr(55, 1) = "No search text entered"

        tr(56, 0) = "Sie haben kein Suchfeld ausgewählt"
        tr(56, 1) = "No search field choosen"

        tr(57, 0) = "Das Suchfeld ist fehlerhaft"
        tr(57, 1) = "failing search field"

        tr(58, 0) = "Wollen Sie die angezeigten Daten wirklich aus dem Projekt löschen?"
        tr(58, 1) = "Would you really like to delete the shown records from this project?"

        tr(59, 0) = "Lösche "
        tr(59, 1) = "Delete "

        tr(60, 0) = "Codiere "
        tr(60, 1) = "Encode "

        tr(61, 0) = "Importiere "
        tr(61, 1) = "Import "

        tr(62, 0) = "Hnr"
        tr(62, 1) = "hnr"

        tr(63, 0) = "auf Karte"
        tr(63, 1) = "on map"

        ' Entries 64 to 67 are status words. 65 and 66 grade a geocoding result as exact or near,
        ' matching the longer messages in entries 112 and 113.
        tr(64, 0) = "codiert"
        tr(64, 1) = "encoded"

        tr(65, 0) = "exakt"
        tr(65, 1) = "accurate"

        tr(66, 0) = "nahe"
        tr(66, 1) = "near"

        tr(67, 0) = "nicht zu verarbeiten"
        tr(67, 1) = "not convertable"

        tr(68, 0) = "Online"
        tr(68, 1) = "online"

        ' Because of the surrounding spaces, joining 5, entry 69, 20 and entry 70 gives "5 von 20
        ' Datensätze angezeigt" in German and "5 from 20 records shown" in English.
        tr(69, 0) = " von "
        tr(69, 1) = " from "

        tr(70, 0) = " Datensätze angezeigt"
        tr(70, 1) = " records shown"

        ' For a record named Lager 3, joining entry 71, the name and entry 72 gives "Den Eintrag
        ' Lager 3 wirklich löschen?".
        tr(71, 0) = "Den Eintrag "
        tr(71, 1) = "This record "

        tr(72, 0) = " wirklich löschen?"
        tr(72, 1) = " really delete?"

        tr(73, 0) = "ohne"
        tr(73, 1) = "without"

        tr(74, 0) = "CSV-Datenimport"
        tr(74, 1) = "CSV-Dataimport"

        ' Entries 75 to 80 number six steps with the number written into the text. A seventh step
        ' needs a new row from the free range, because 81 already holds the source selection text.
        tr(75, 0) = "1. Schritt"
        tr(75, 1) = "1st step"

        tr(76, 0) = "2. Schritt"
        tr(76, 1) = "2nd step"

        tr(77, 0) = "3. Schritt"
        tr(77, 1) = "3rd step"

        tr(78, 0) = "4. Schritt"
        tr(78, 1) = "4th step"

        tr(79, 0) = "5. Schritt"
        tr(79, 1) = "5th step"

        tr(80, 0) = "6. Schritt"
        tr(80, 1) = "6th step"

        tr(81, 0) = "CSV-Quelle auswählen"
        tr(81, 1) = "select CSV source"

        tr(82, 0) = "Öffnen"
        tr(82, 1) = "open"

        tr(83, 0) = "CSV-Details festlegen"
        tr(83, 1) = "establish CSV details"

        ' Entries 84, 85 and 88 label the separator, text delimiter and end-of-line settings.
        ' Entries 103 and 156 are the error texts for a separator that does not work.
        tr(84, 0) = "Trennzeichen"
        tr(84, 1) = "seperator"

        tr(85, 0) = "Textbegrenzung"
        tr(85, 1) = "textdelimiter"

        tr(86, 0) = "Kopfzeile"
        tr(86, 1) = "headrow"

        tr(87, 0) = "1. Zeile enthält Kopfdaten"
        tr(87, 1) = "1st row contains headdata"

        tr(88, 0) = "Zeilenendezeichen"
        tr(88, 1) = "end of line character"


        tr(89, 0) = "Feldnamen sortieren"
        tr(89, 1) = "sort field names"

        tr(90, 0) = "Importdatei prüfen"
        tr(90, 1) = "check import file"

        tr(91, 0) = "Datenzuordnung"
        tr(91, 1) = "data allocation"

        tr(92, 0) = "Quellfeld"
        tr(92, 1) = "source field"

        tr(93, 0) = "Vorgabetext"
        tr(93, 1) = "default text"

        tr(94, 0) = "Vorgabe gilt nur bei leerem Quellfeld"
        tr(94, 1) = "only set default value if source field is empty"

        tr(95, 0) = "Daten im aktuellen Projekt vorher löschen"
        tr(95, 1) = "delete current project data prior"

        tr(96, 0) = "Importdaten zu bestehenden Daten im Projekt hinzufügen"
        tr(96, 1) = "add import data to the current project"

        tr(97, 0) = "Import starten"
        tr(97, 1) = "import start"

        ' Entry 98 and entry 14 both read "close" in English but differ in German (Schliessen,
        ' Beenden), so the choice between them only shows in German output.
        tr(98, 0) = "Schliessen"
        tr(98, 1) = "close"

        tr(99, 0) = "Importoptionen"
        tr(99, 1) = "import options"

        ' Entry 100 ends with a colon and a space, so a status word appended directly follows it,
        ' e.g. "Status: Bereit".
        tr(100, 0) = "Status: "
        tr(100, 1) = "status: "

        tr(101, 0) = "Die ausgewählte Datei existiert nicht."
        tr(101, 1) = "The selected file does not exists."

        ' Entry 102 ends with a space for a following column number: appending 3 gives "Spalte 3"
        ' or "column 3".
        tr(102, 0) = "Spalte "
        tr(102, 1) = "column "

        tr(103, 0) = "Die Datei konnte mit den gemachten Einstellungen für das Trennzeichen nicht verarbeitet werden. Bitte wählen Sie ein anderes Trennzeichen aus."
        tr(103, 1) = "The file can not be convert with the selected settings. Please select another seperator."

        ' Entries 104 and 106 end in a colon and a space, while 105 and 107 begin with a space.
        ' With a count of 40 between them they give "Importiere: 40 Datensätze verarbeitet" and
        ' "Importiert: 40 Datensätze".
        tr(104, 0) = "Importiere: "
        tr(104, 1) = "Import: "

        tr(105, 0) = " Datensätze verarbeitet"
        tr(105, 1) = " records convert"

        tr(106, 0) = "Importiert: "
        tr(106, 1) = "Imported: "

        tr(107, 0) = " Datensätze"
        tr(107, 1) = " records"

        tr(108, 0) = "Debugging Datei erfolgreich gelöscht"
        tr(108, 1) = "debugging file successful deleted"

        tr(109, 0) = "zu bearbeiten"
        tr(109, 1) = "to edit"

        tr(110, 0) = "Bitte nur Zeilen mit dem Geocodier-Status ""zu bearbeiten"" auswählen"
        tr(110, 1) = "Please only select cells with geocode-status ""to edit"""

        tr(111, 0) = "Dieser Datensatz konnte nicht verarbeitet werden. Bitte prüfen Sie die Adressangaben und geocodieren Sie diesen Datensatz erneut"
        tr(111, 1) = "This record can´t be converted. Please check the addressinformations und geocode this record again"

        tr(112, 0) = "Dieser Datensatz wurde bereits erfolgreich geocodiert. Sie können diesen Datensatz nun online stellen."
        tr(112, 1) = "This record was already successfully geocoded. You can now set this record online."

        tr(113, 0) = "Dieser Datensatz wurde bereits erfolgreich geocodiert, allerdings wurde nur eine Adresse in der näheren Umgebung gefunden. Sie können diesen Datensatz nun online stellen."
        tr(113, 1) = "This record was already successfully geocoded, but only one address was found in the ambience. You can now set this record online."

        tr(114, 0) = "Dieser Datensatz ergab mehrere mögliche Resultate. Bitte Rechtsklicken, um diesen Eintrag zu bearbeiten."
        tr(114, 1) = "This record has multiple possible results. Please right-click to edit this record."

        tr(115, 0) = "Wollen Sie wirklich die Adressdatenbank im Portal komplett löschen? Dieser Vorgang kann nicht rückgängig gemacht werden!"
        tr(115, 1) = "Would you really like to delete the portal address database? This activity can not be reverse!"

        tr(116, 0) = "Datenbank im Portal wird gelöscht. Bitte warten..."
        tr(116, 1) = "Portal address database will be deleted. Please wait..."

        tr(117, 0) = "Fehler beim löschen der Portal Datenbank"
        tr(117, 1) = "An error occured while deleting the portal address database"

        tr(118, 0) = "Autorisierungsschlüssel (RTI-Firmenkey)"
        tr(118, 1) = "authorization code (rti-company key)"

        tr(119, 0) = "Autorisierungsschlüssel (RTI-Importkey)"
        tr(119, 1) = "authorization code (rti-import key)"

        tr(120, 0) = "Abbrechen"
        tr(120, 1) = "cancel"

        tr(121, 0) = "Adressauswahl"
        tr(121, 1) = "address selection"

        tr(122, 0) = "Bitte wählen Sie die Adresse aus, die der angegebenen Adresse am nächsten ist:"
        tr(122, 1) = "Please select the address, which is the closest to declared one:"

        ' Entries 123, 124, 140 and 141 end in a colon and a space, so detail text can be appended
        ' directly, e.g. "Fehler: " followed by the detail.
        tr(123, 0) = "schwerer Fehler beim Speichern der Geoadresse: "
        tr(123, 1) = "fatal error while storing the geoaddress: "

        tr(124, 0) = "Fehler beim Löschen des Projektes: "
        tr(124, 1) = "Error while deleting the project: "

        tr(125, 0) = "Fehler beim schreiben in die Debug Datei. "
        tr(125, 1) = "Error while writing into the debug file. "

        ' Entry 126 begins with a space so that it can be appended directly after a sentence that
        ' already ends in a full stop.
        tr(126, 0) = " Bitte wenden Sie sich an den Support."
        tr(126, 1) = " Please contact the support."

        tr(127, 0) = "Fehler beim erstellen der Debug Datei. "
        tr(127, 1) = "Error while creation the debug file. "

        tr(128, 0) = "Neues Projekt anlegen"
        tr(128, 1) = "Create new project"

        tr(129, 0) = "Der Name des Projektes"
        tr(129, 1) = "project name"

        tr(130, 0) = "Das Projekt "
        tr(130, 1) = "The project "

        tr(131, 0) = " existiert bereits, möchten Sie es überschreiben?"
        tr(131, 1) = " already exitst, would you like to overwrite it?"

        tr(132, 0) = "Neues Update verfügbar"
        tr(132, 1) = "New update available"

        tr(133, 0) = "Wollen Sie dieses nun installieren?"
        tr(133, 1) = "Would you now like to install the update?"

        tr(134, 0) = "Installierte Version:"
        tr(134, 1) = "installed version:"

        tr(135, 0) = "Verfügbare Version:"
        tr(135, 1) = "available version:"

        ' Entries 120, 136 and 137 hold the cancel, yes and no words for the selected language, as
        ' plain texts in this table like every other entry.
        tr(136, 0) = "Ja"
        tr(136, 1) = "yes"

        tr(137, 0) = "Nein"
        tr(137, 1) = "no"

        tr(138, 0) = "vorhandene Projekte"
        tr(138, 1) = "existing projects"

        tr(139, 0) = "Alle Adressdaten im Portal wurden gelöscht"
        tr(139, 1) = "All records from the portal address database deleted"

        tr(140, 0) = "Fehler: "
        tr(140, 1) = "Error: "

        tr(141, 0) = "Resultat fehlerhaft: "
        tr(141, 1) = "result incorrect: "

        tr(142, 0) = "FEHLER"
        tr(142, 1) = "ERROR"

        tr(143, 0) = "Datensatz bearbeiten"
        tr(143, 1) = "edit record"

        tr(144, 0) = "Datensatz löschen"
        tr(144, 1) = "delete record"

        ' Entries 145 to 151 belong to the key check. 146 covers missing keys, 147 and 148 a wrong
        ' length of each key, 149 and 150 the result, and 151 a failed check.
        tr(145, 0) = "Prüfe RTI Autorisierungsschlüssel"
        tr(145, 1) = "checking RTI authorization codes"

        tr(146, 0) = "Bitte geben Sie zuerst einen Firmen- und Import- Autorisierungsschlüssel ein."
        tr(146, 1) = "Please first enter a company- and import authorization code."

        tr(147, 0) = "Firmenauthorisierungsschlüssel hat nicht die richtige Länge."
        tr(147, 1) = "company authorization code has the wrong length."

        tr(148, 0) = "Importauthorisierungsschlüssel hat nicht die richtige Länge."
        tr(148, 1) = "import authorization code has the wrong length."

        tr(149, 0) = "Schlüssel sind gültig."
        tr(149, 1) = "Keys are valid."

        tr(150, 0) = "Schlüssel sind ungültig!"
        tr(150, 1) = "Keys are invalid."

        tr(151, 0) = "Prüfe RTI Autorisierungsschlüssel: Fehler aufgetreten"
        tr(151, 1) = "checking RTI authorization codes: error occured"

        ' Entry 152 begins with a space and has no subject, so it needs a count in front. With 7
        ' it gives "7 der angezeigten Datensätze sind bereits übertragen worden...".
        tr(152, 0) = " der angezeigten Datensätze sind bereits übertragen worden. Wollen Sie diese wirklich erneut an das Portal übermitteln?"
        tr(152, 1) = " of the displayed records are already transmitted. Would you really like to transmit them again to the portal?"

        tr(153, 0) = "Auswahl Import Datei"
        tr(153, 1) = "selection import file"

        ' In entries 154 and 155 the file pattern in parentheses is part of the display text.
        ' These strings contain no "|" separator and no separate pattern.
        tr(154, 0) = "CSV Dateien (*.csv)"
        tr(154, 1) = "csv files (*.csv)"

        tr(155, 0) = "Alle Dateien (*.*)"
        tr(155, 1) = "all files (*.*)"

        tr(156, 0) = "Es wurde keine Trennzeichen gefunden. Bitte überprüfen Sie Ihre Einstellungen nochmals."
        tr(156, 1) = "No seperators found. Please re-check your settings."

        ' Entry 157 ends with a colon before the duplicate's attributes, and entry 158 asks
        ' whether to add the record. Entries 159 to 162 are a heading and its three choices: ask,
        ' add and discard.
        tr(157, 0) = "Es gibt bereits einen Datensatz in diesem Projekt mit folgenden Merkmalen:"
        tr(157, 1) = "A record with following attributes already exists in this project:"

        tr(158, 0) = "Wollen Sie diesen hinzufügen?"
        tr(158, 1) = "Do you want to add this record?"

        tr(159, 0) = "Reaktion bei gefundenden Dubletten"
        tr(159, 1) = "reaction if a doublet was found"

        tr(160, 0) = "Nachfragen"
        tr(160, 1) = "ask"

        tr(161, 0) = "Dublette übernehmen"
        tr(161, 1) = "add doublet"

        tr(162, 0) = "Dublette verwerfen"
        tr(162, 1) = "discard doublet"

        tr(163, 0) = "Importprüfung erfolgreich"
        tr(163, 1) = "import check successfully"

        tr(164, 0) = "Bitte wählen Sie mind. ein Feld aus, dass Sie importieren wollen."
        tr(164, 1) = "Please select min 1 field, which you would like to import."

        ' Entries 165 and 166 keep the product name Google Earth unchanged in both columns.
        tr(165, 0) = "Unbekannter Fehler beim Öffnen von Google Earth."
        tr(165, 1) = "Unknown error occured while opening Google Earth."

        tr(166, 0) = "Google Earth"
        tr(166, 1) = "Google Earth"

        tr(167, 0) = "Ergebnis der Geocodierung:"
        tr(167, 1) = "Result of geocoding:"

        ' Entry 168 is the highest filled number, leaving the 32 rows 169 to 200 free for new
        ' texts. It differs from 49 and 109 only by "noch" and "still".
        tr(168, 0) = "noch zu bearbeiten"
        tr(168, 1) = "still to edit"


    End Sub

    ''' <summary>
    ''' Returns the text for number nr in the language chosen at construction. If nr is outside 0 to
    ''' 200, the call throws IndexOutOfRangeException. An unfilled number within that range returns
    ''' Nothing, not an empty string or the other language's text.
    ''' </summary>
    Public Function GetTrans(ByVal nr As Integer) As String

        ' The row comes from the caller and the column from langNr. There is no fallback to the
        ' other column, so a German-only entry gives Nothing for an "ENG" instance rather than the
        ' German text.
        Return tr(nr, langNr)

    End Function


    ''' <summary>
    ''' Only the exact codes "DE" and "ENG" are recognised. Any other value, including "EN" or
    ''' Nothing, leaves langNr at 0 and so gives German.
    ''' </summary>
    Public Sub New(ByVal language As String)


        ' The table is an instance field, so each Translation object builds its own full copy of
        ' all texts.
        fillTransArray()

        ' Select Case compares the strings according to the file's Option Compare setting. Under
        ' the default binary comparison, "de" or "Eng" matches no case and German stays in effect.
        Select Case language
            Case "DE"
                ' Setting 0 here repeats the field's initial value. It makes the German case
                ' explicit but changes nothing for a new instance.
                langNr = 0
            Case "ENG"
                langNr = 1
        End Select

    End Sub


End Class
