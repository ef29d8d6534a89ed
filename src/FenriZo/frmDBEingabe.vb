''' <summary>
''' Licence dialog opened by frmDBLokalEingabe.openLizenz. It works on the caller's own dtLizenz:
''' Speichern leaves the fields as a pending row change there and reports the row through
''' aktGeaendert.IDHaupt, and the caller then writes the table. The second tab (single-user
''' licences) has no table here; its fields serve the activation and clipboard buttons only.
''' </summary>
Public Class frmDBEingabe
    ''' <summary>
    ''' The caller must set this before showing the dialog. Speichern writes the saved row's
    ''' IDLizenzen into IDHaupt. Beenden and the close box leave the caller's value, which reads as
    ''' unchanged when it is "".
    ''' </summary>
    Public aktGeaendert As clsGeaendert 'Hier wird bei Close die ID der geänderten Lizenz abgelegt.
    ''' <summary>
    ''' Set by the caller, then overwritten by LizenzAnzeigen (2) and LizenzNeu (1) while
    ''' navigating; butSchreiben reads it to choose between adding a row and editing the shown one.
    ''' </summary>
    Public intArt As Integer '1 = neue Lizenz, 2 = Lizenz bearbeiten
    ''' <summary>
    ''' With intArt 2 this is the licence to open; an ID not found in dtLizenz makes Load fall back
    ''' to a new licence.
    ''' </summary>
    Public strIDLizenzen As String
    ''' <summary>
    ''' LizenzAnzeigen and butSchreiben address columns by name, so the table must hold IDLizenzen,
    ''' Name, Ort, Lizenzkey, Registrierung, Freischaltung, FreischaltungAm, IDLizenzart and
    ''' IDINTProduktgruppe.
    ''' </summary>
    Public dtLizenz As DataTable 'Lizenztabelle des Aufrufers

    ''' <summary>
    ''' Index of the shown row in dtLizenz.DefaultView, the order of the caller's grid; -1 while a
    ''' new licence is shown.
    ''' </summary>
    Private intPosition As Integer = -1

    Private Sub frmDBEingabe_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both tabs show the same machine ID. It is displayed and copied into the clipboard text,
        ' but none of the activation calls in this dialog sends it.
        txtIDMachine.Text = GetMachineID()
        txtAppIDMachine.Text = txtIDMachine.Text

        ' Finds the row by comparing IDLizenzen as text across the view. If the ID sits at view
        ' index 3, intPosition becomes 3 and the header reads "Lizenz 4 von n". With intArt 1 or
        ' no match it stays -1, and a new licence is shown.
        If intArt = 2 Then
            Dim i As Integer
            For i = 0 To dtLizenz.DefaultView.Count - 1
                If dtLizenz.DefaultView(i)("IDLizenzen").ToString = strIDLizenzen Then
                    intPosition = i
                    Exit For
                End If
            Next
        End If

        If intPosition = -1 Then
            LizenzNeu()
        Else
            LizenzAnzeigen(intPosition)
        End If
    End Sub

    Private Sub LizenzAnzeigen(ByVal intNeuePosition As Integer)
        ' Going through DefaultView keeps the order of the caller's grid, so positions and the
        ' navigation buttons follow what the user saw there; DBNull columns show as "" through
        ' ToString.
        Dim drZeile As DataRowView = dtLizenz.DefaultView(intNeuePosition)
        intPosition = intNeuePosition
        ' Showing an existing row always switches to edit mode, so a later Speichern changes this
        ' row.
        intArt = 2
        strIDLizenzen = drZeile("IDLizenzen").ToString

        txtIDLizenzen.Text = strIDLizenzen
        txtName.Text = drZeile("Name").ToString
        txtOrt.Text = drZeile("Ort").ToString
        txtLizenzkey.Text = drZeile("Lizenzkey").ToString
        txtRegistrierung.Text = drZeile("Registrierung").ToString
        txtFreischaltung.Text = drZeile("Freischaltung").ToString
        txtIDArt.Text = drZeile("IDLizenzart").ToString
        txtIDINTProduktgruppe.Text = drZeile("IDINTProduktgruppe").ToString
        ' LizenzkeyZusatz is not among the caller's columns, so it is typed in for each check.
        txtLizenzkeyZusatz.Text = ""
        txtLizenzanzahl.Text = "Lizenz " & (intPosition + 1) & " von " & dtLizenz.DefaultView.Count
    End Sub

    Private Sub LizenzNeu()
        ' Clears only the first tab; the single-user tab keeps its entries.
        intPosition = -1
        intArt = 1
        strIDLizenzen = ""
        txtIDLizenzen.Text = ""
        txtIDArt.Text = ""
        txtIDINTProduktgruppe.Text = ""
        butLizenzLeeren_Click(Nothing, Nothing)
        txtLizenzanzahl.Text = "Neue Lizenz"
    End Sub

    ''' <summary>
    ''' Example with five rows: from a new licence, Back shows index 4 as "Lizenz 5 von 5". At index
    ''' 0 it does nothing, and with an empty table the new licence stays shown.
    ''' </summary>
    Private Sub butNavPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavPrev.Click
        ' From a new licence the step back leads to the last row.
        If intPosition = -1 And dtLizenz.DefaultView.Count > 0 Then
            LizenzAnzeigen(dtLizenz.DefaultView.Count - 1)
        ElseIf intPosition > 0 Then
            LizenzAnzeigen(intPosition - 1)
        End If
    End Sub

    Private Sub butNavNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavNext.Click
        ' Next never leaves a new licence and stops at the last row; only the New button returns
        ' to a new licence.
        If intPosition <> -1 And intPosition < dtLizenz.DefaultView.Count - 1 Then
            LizenzAnzeigen(intPosition + 1)
        End If
    End Sub

    Private Sub butNavNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butNavNew.Click
        LizenzNeu()
    End Sub

    Private Sub butLizenzLeeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butLizenzLeeren.Click
        txtName.Text = ""
        txtOrt.Text = ""
        txtLizenzkey.Text = ""
        txtRegistrierung.Text = ""
        txtFreischaltung.Text = ""
        txtLizenzkeyZusatz.Text = ""
    End Sub

    Private Sub butAppLizenzLeeren_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppLizenzLeeren.Click
        txtAppName.Text = ""
        txtAppOrt.Text = ""
        txtAppLizenzkey.Text = ""
        txtAppRegistrierung.Text = ""
        txtAppFreischaltung.Text = ""
    End Sub

    ''' <summary>
    ''' Name, place and key are needed by every action of a tab. Shows the message for the first
    ''' empty one and returns False.
    ''' </summary>
    Private Function Pflichtfelder(ByVal txtKunde As TextBox, ByVal txtKundenOrt As TextBox, ByVal txtKey As TextBox) As Boolean
        ' Checks name, then place, then key, so only the first empty field gets the message and
        ' the focus; the result stays False unless all three are filled.
        Pflichtfelder = False
        If txtKunde.Text = "" Then
            MsgBox("Bitte geben Sie den Kundennamen ein!", MsgBoxStyle.Critical)
            txtKunde.Focus()
        ElseIf txtKundenOrt.Text = "" Then
            MsgBox("Bitte geben Sie den Ort ein!", MsgBoxStyle.Critical)
            txtKundenOrt.Focus()
        ElseIf txtKey.Text = "" Then
            MsgBox("Bitte geben Sie den Lizenzkey ein!", MsgBoxStyle.Critical)
            txtKey.Focus()
        Else
            Pflichtfelder = True
        End If
    End Function

    Private Sub butClipboardLizenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClipboardLizenz.Click
        ' The extra text begins with a line break so the additional key gets its own line; the
        ' single-user tab passes "" and its text ends with the Freischaltung line.
        Zwischenablage(txtName, txtOrt, txtLizenzkey, txtRegistrierung, txtIDMachine, txtFreischaltung, vbCrLf & "Lizenz Zusatz: " & txtLizenzkeyZusatz.Text)
    End Sub

    Private Sub butAppClipboardLizenz_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppClipboardLizenz.Click
        Zwischenablage(txtAppName, txtAppOrt, txtAppLizenzkey, txtAppRegistrierung, txtAppIDMachine, txtAppFreischaltung, "")
    End Sub

    Private Sub Zwischenablage(ByVal txtKunde As TextBox, ByVal txtKundenOrt As TextBox, ByVal txtKey As TextBox, ByVal txtAktivierung As TextBox, ByVal txtRechner As TextBox, ByVal txtFreischaltkey As TextBox, ByVal strZusatz As String)
        ' The fixed labels keep the text from ever being empty, which Clipboard.SetText would
        ' reject, even when every field is blank.
        Clipboard.SetText("Kundenname: " & txtKunde.Text & vbCrLf & "Ort: " & txtKundenOrt.Text & vbCrLf & "Lizenzkey: " & txtKey.Text & vbCrLf & "Aktivierung: " & txtAktivierung.Text & vbCrLf & "Rechner ID: " & txtRechner.Text & vbCrLf & "Freischaltung: " & txtFreischaltkey.Text & strZusatz)
        MsgBox("Die Daten wurden in die Zwischenablage kopiert.", MsgBoxStyle.Information)
    End Sub

    Private Sub butProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butProxy.Click, butAppProxy.Click
        'Proxy
        frmDBLokalEingabe.openProxy(Me)
    End Sub

    ''' <summary>
    ''' Shows the licence module's answer. True only for a valid licence without a message.
    ''' </summary>
    Private Function LizenzGueltig(ByVal strMeldung As String, ByVal bolGueltig As Boolean) As Boolean
        ' A message takes precedence: it is shown and the result is False even when bolGueltig is
        ' True.
        If strMeldung <> "" Then
            MsgBox(strMeldung, MsgBoxStyle.Critical)
            Return False
        ElseIf Not bolGueltig Then
            MsgBox("Die Lizenz ist ungültig!", MsgBoxStyle.Critical)
            Return False
        End If
        Return True
    End Function

    Private Sub butAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAktivierung.Click
        If Not Pflichtfelder(txtName, txtOrt, txtLizenzkey) Then Exit Sub
        ' The activation is made from a key that the licence module accepts; the key scheme
        ' itself is not part of this program.
        Dim aktLizenzDetail As modLizenz.LizenzDetail = GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, "", "", txtLizenzkeyZusatz.Text)
        If LizenzGueltig(aktLizenzDetail.strMeldung, aktLizenzDetail.bolGueltig) Then
            ' The licence type is kept as text and reaches IDLizenzart only on Speichern; a failed
            ' check changes nothing.
            txtIDArt.Text = aktLizenzDetail.intLizenzart
        End If
    End Sub

    Private Sub butAppAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppAktivierung.Click
        If Not Pflichtfelder(txtAppName, txtAppOrt, txtAppLizenzkey) Then Exit Sub
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail = GetAppLizenzGesamtDetail(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, "", "")
        LizenzGueltig(aktAppLizenzDetail.strMeldung, aktAppLizenzDetail.bolGueltig)
    End Sub

    Private Sub butManuelleAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butManuelleAktivierung.Click
        If Not Pflichtfelder(txtName, txtOrt, txtLizenzkey) Then Exit Sub
        ' Manual activation also needs the Freischaltung; the registration field may stay empty
        ' and is passed as it is.
        If txtFreischaltung.Text = "" Then
            MsgBox("Bitte geben Sie die Freischaltung ein!", MsgBoxStyle.Critical)
            txtFreischaltung.Focus()
            Exit Sub
        End If
        Dim aktLizenzDetail As modLizenz.LizenzDetail = GetLizenzGesamtDetail(txtName.Text, txtOrt.Text, txtLizenzkey.Text, txtRegistrierung.Text, txtFreischaltung.Text, txtLizenzkeyZusatz.Text)
        If LizenzGueltig(aktLizenzDetail.strMeldung, aktLizenzDetail.bolGueltig) Then
            txtIDArt.Text = aktLizenzDetail.intLizenzart
        End If
    End Sub

    Private Sub butAppManuelleAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppManuelleAktivierung.Click
        If Not Pflichtfelder(txtAppName, txtAppOrt, txtAppLizenzkey) Then Exit Sub
        If txtAppFreischaltung.Text = "" Then
            MsgBox("Bitte geben Sie die Freischaltung ein!", MsgBoxStyle.Critical)
            txtAppFreischaltung.Focus()
            Exit Sub
        End If
        Dim aktAppLizenzDetail As modAppLizenz.AppLizenzDetail = GetAppLizenzGesamtDetail(txtAppName.Text, txtAppOrt.Text, txtAppLizenzkey.Text, txtAppRegistrierung.Text, txtAppFreischaltung.Text)
        LizenzGueltig(aktAppLizenzDetail.strMeldung, aktAppLizenzDetail.bolGueltig)
    End Sub

    Private Sub butAutomatischeAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAutomatischeAktivierung.Click
        OnlineAktivierung(txtName, txtOrt, txtLizenzkey, txtRegistrierung, txtFreischaltung)
    End Sub

    Private Sub butAppAutomatischeAktivierung_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAppAutomatischeAktivierung.Click
        OnlineAktivierung(txtAppName, txtAppOrt, txtAppLizenzkey, txtAppRegistrierung, txtAppFreischaltung)
    End Sub

    ''' <summary>
    ''' Asks the RENBEDOR server for the Freischaltkey of the shown fields. The server's message
    ''' is shown as it is; only an answer without a message fills the Freischaltung field.
    ''' </summary>
    Private Sub OnlineAktivierung(ByVal txtKunde As TextBox, ByVal txtKundenOrt As TextBox, ByVal txtKey As TextBox, ByVal txtAktivierung As TextBox, ByVal txtFreischaltkey As TextBox)
        If Not Pflichtfelder(txtKunde, txtKundenOrt, txtKey) Then Exit Sub

        Dim objRenbedorService As RENBEDORService = Nothing
        Dim aktLizenzWebDetail As LizenzWebDetail
        Cursor.Current = Cursors.WaitCursor
        ' The service object is created inside the Try, so a configuration error in its
        ' constructor shows the same message as a network failure. Finally disposes it on both
        ' paths, including the Exit Sub in the Catch.
        Try
            objRenbedorService = New RENBEDORService
            ' The activation field's text travels as the registration key.
            aktLizenzWebDetail = objRenbedorService.ReAktivateLicense(txtKunde.Text, txtKundenOrt.Text, txtKey.Text, txtAktivierung.Text)
        Catch ex As Exception
            ' The cursor is reset before the message box so the wait cursor does not stay over it.
            Cursor.Current = Cursors.Default
            MsgBox("Die Verbindung mit dem RENBEDOR-Service konnte nicht hergestellt werden." & vbCrLf & vbCrLf & "Falls Sie einen Proxy-Server verwenden, überprüfen Sie bitte die Daten unter Proxy Einstellungen.", MsgBoxStyle.Critical)
            Exit Sub
        Finally
            If objRenbedorService IsNot Nothing Then objRenbedorService.Dispose()
        End Try
        Cursor.Current = Cursors.Default

        ' The answer is a structure and always exists here. A strMeldung the server left out stays
        ' Nothing, which VB compares equal to "", so such an answer counts as success and fills
        ' the field.
        If aktLizenzWebDetail.strMeldung <> "" Then
            MsgBox(aktLizenzWebDetail.strMeldung, MsgBoxStyle.Critical)
        Else
            txtFreischaltkey.Text = aktLizenzWebDetail.strFreischaltkey
        End If
    End Sub

    Private Sub butPfadSuchen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butPfadSuchen.Click 'Pfad suchen
        Dim Ordner As New FolderBrowserDialog
        Ordner.ShowNewFolderButton = True
        Ordner.Description = "Bitte wählen Sie den Datenpfad aus."
        If Ordner.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtPfad.Text = Ordner.SelectedPath
        End If
        Ordner.Dispose()
    End Sub

    Private Sub butSchreiben_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butSchreiben.Click
        If Not Pflichtfelder(txtName, txtOrt, txtLizenzkey) Then Exit Sub

        Dim drZeile As DataRow
        ' A new licence gets a fresh GUID string as IDLizenzen. An edit takes the DataRow behind
        ' the shown view position and changes it in place, leaving it as a modified row in
        ' dtLizenz.
        If intArt = 1 Then
            drZeile = dtLizenz.NewRow
            ' The new row needs its key before the caller's grid and delete can find it.
            drZeile("IDLizenzen") = System.Guid.NewGuid.ToString
        Else
            drZeile = dtLizenz.DefaultView(intPosition).Row
        End If

        ' FreischaltungAm records when the Freischaltung last changed.
        If drZeile("Freischaltung").ToString <> txtFreischaltung.Text Then
            drZeile("FreischaltungAm") = Now()
        End If
        drZeile("Name") = txtName.Text
        drZeile("Ort") = txtOrt.Text
        drZeile("Lizenzkey") = txtLizenzkey.Text
        drZeile("Registrierung") = txtRegistrierung.Text
        drZeile("Freischaltung") = txtFreischaltung.Text
        ' Empty type or product group fields leave the column as it was (DBNull on a new row)
        ' instead of writing "".
        If txtIDArt.Text <> "" Then drZeile("IDLizenzart") = txtIDArt.Text
        If txtIDINTProduktgruppe.Text <> "" Then drZeile("IDINTProduktgruppe") = txtIDINTProduktgruppe.Text

        If intArt = 1 Then
            ' NewRow does not put the row into the table; it is added only here, after all its
            ' columns are set.
            dtLizenz.Rows.Add(drZeile)
        End If

        'Lizenz geändert, der Aufrufer schreibt die Tabelle
        aktGeaendert.IDHaupt = drZeile("IDLizenzen").ToString
        Close()
    End Sub

    Private Sub butBeenden_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butBeenden.Click
        ' Leaves dtLizenz and aktGeaendert untouched, so the caller sees no change.
        Close()
    End Sub
End Class
