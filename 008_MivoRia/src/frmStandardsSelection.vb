Imports System.Net
Imports System.IO
''' <summary>
''' Lets the user pick which standards sets to keep on disk, downloading newly checked ones as zip
''' archives from a web service and deleting files for unchecked ones. The constructor runs first
''' LoadStandards, which ticks a box for each standard already recorded in
''' Standards.g_DownloadedStandards, and then CheckAvailableStandards, which enables a box for each
''' code the service offers and records the server's update date per code. CheckForStandardUpdates
''' depends on those dates, so it must run after CheckAvailableStandards. The Done button drives
''' AddRemoveStandards, and WriteStandardsXML is called after a successful pass or an update so the
''' in-memory list is written back.
''' </summary>
Public Class frmStandardsSelection

#Region "Standard Definitions"
    ''' <summary>
    ''' Endpoint assigned to every StandardsDownload proxy this form creates, both for the
    ''' availability query and for downloads.
    ''' </summary>
    Private m_sStandardsURL As String = My.Settings.MivoRia_WSStandards_StandardsDownload
    ''' <summary>
    ''' Server update date per upper-cased code, filled once by CheckAvailableStandards; used as the
    ''' date stored for new downloads and as the baseline that marks installed standards as out of
    ''' date.
    ''' </summary>
    Private dStandardUpdateDates As New Dictionary(Of String, Date)
#End Region

#Region "Form Code"
    ''' <summary>
    ''' Builds the form behind a progress window; the lock returned by StartProgress is passed ByRef
    ''' to CheckForStandardUpdates because that method may stop and restart the window and hand back
    ''' a new lock, which StopProgress below must then receive.
    ''' </summary>
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Dim progressLock As Integer
        With TTUI.frmProgress.GetForm
            progressLock = .StartProgress(My.Resources.Localization.RetrievingStandardsInfo, False, False)

            ' Boxes are ticked from the local list before the service enables them, so an
            ' installed standard the server no longer offers stays ticked but disabled.
            LoadStandards()
            CheckAvailableStandards()

            ' Update detection runs only when the user wants either a prompt or silent updates;
            ' with both flags off the stored dates are never compared.
            If Standards.g_PromptForStandardUpdate Or Standards.g_AutomaticallyUpdateStandards Then
                CheckForStandardUpdates(progressLock)
            End If

            .StopProgress(progressLock)
        End With
    End Sub

    ''' <summary>
    ''' Ticks every enabled checkbox on the panel; disabled boxes, meaning codes the service did not
    ''' offer, keep their state, so an installed but unavailable standard cannot be changed here.
    ''' </summary>
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        For Each obj As Control In pnlStandards.Controls
            ' Exact type test, so only plain CheckBox controls on the panel are touched.
            If obj.GetType Is GetType(CheckBox) Then
                If obj.Enabled Then
                    Dim chk As CheckBox = DirectCast(obj, CheckBox)
                    chk.Checked = True
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Mirror of the select-all handler: clears only enabled boxes, so disabled ones keep their
    ''' state.
    ''' </summary>
    Private Sub btnDeselectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDeselectAll.Click
        For Each obj As Control In pnlStandards.Controls
            If obj.GetType Is GetType(CheckBox) Then
                If obj.Enabled Then
                    Dim chk As CheckBox = DirectCast(obj, CheckBox)
                    chk.Checked = False
                End If
            End If
        Next
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Runs the add/remove pass with the buttons disabled so it cannot be started twice or
    ''' cancelled midway; the form closes only when AddRemoveStandards reports success, otherwise it
    ''' stays open for another try.
    ''' </summary>
    Private Sub btnDone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDone.Click
        Dim bSuccessful As Boolean = False

        SetButtonState(False)

        bSuccessful = AddRemoveStandards()

        SetButtonState(True)
        If bSuccessful Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Toggles all four action buttons together; used to lock the form during work and after a
    ''' failed availability query.
    ''' </summary>
    Private Sub SetButtonState(ByVal enabled As Boolean)
        btnSelectAll.Enabled = enabled
        btnDeselectAll.Enabled = enabled
        btnCancel.Enabled = enabled
        btnDone.Enabled = enabled
    End Sub

    ''' <summary>
    ''' Asks the service which standards it offers, enables the matching checkbox for each one and
    ''' stores each code's update date in dStandardUpdateDates.
    ''' </summary>
    Private Sub CheckAvailableStandards()
        Dim oWS As New WSStandards.StandardsDownload
        Dim oStandards() As WSStandards.TTStandardInfo
        Dim i As Integer

        Try
            oWS.Url = m_sStandardsURL

            oStandards = oWS.AvailableStandards

            For i = 0 To oStandards.Length - 1
                ' Keys are upper-cased here, so later lookups must use upper-case codes; a code
                ' returned twice makes Add throw, which lands in the Catch below and stops
                ' processing the remaining codes.
                dStandardUpdateDates.Add(oStandards(i).StateCode.ToUpper, oStandards(i).UpdateDate)
                ' Codes not listed here still get a date entry but enable no box;
                ' AddRemoveStandards and LoadStandards hold the same code-to-checkbox mapping, so
                ' a new standard has to be added in all three.
                Select Case oStandards(i).StateCode.ToUpper
                    Case "CC"
                        chkCommonCore.Enabled = True
                    Case "AL"
                        chkAlabama.Enabled = True
                    Case "AK"
                        chkAlaska.Enabled = True
                    Case "AZ"
                        chkArizona.Enabled = True
                    Case "AR"
                        chkArkansas.Enabled = True
                    Case "AU"
                        chkAustralia.Enabled = True
                    Case "CA"
                        chkCalifornia.Enabled = True
                    Case "CN"
                        chkCanada.Enabled = True
                    Case "CO"
                        chkColorado.Enabled = True
                    Case "CT"
                        chkConnecticut.Enabled = True
                    Case "DC"
                        chkDC.Enabled = True
                    Case "DE"
                        chkDelaware.Enabled = True
                    Case "FL"
                        chkFlorida.Enabled = True
                    Case "GA"
                        chkGeorgia.Enabled = True
                    Case "HI"
                        chkHawaii.Enabled = True
                    Case "ID"
                        chkIdaho.Enabled = True
                    Case "IL"
                        chkIllinois.Enabled = True
                    Case "IN"
                        chkIndiana.Enabled = True
                    Case "IE"
                        chkIreland.Enabled = True
                    Case "KS"
                        chkKansas.Enabled = True
                    Case "KY"
                        chkKentucky.Enabled = True
                    Case "LA"
                        chkLouisiana.Enabled = True
                    Case "ME"
                        chkMaine.Enabled = True
                    Case "MD"
                        chkMaryland.Enabled = True
                    Case "MA"
                        chkMassachusetts.Enabled = True
                    Case "MI"
                        chkMichigan.Enabled = True
                    Case "MN"
                        chkMinnesota.Enabled = True
                    Case "MS"
                        chkMississippi.Enabled = True
                    Case "MO"
                        chkMissouri.Enabled = True
                    Case "MT"
                        chkMontana.Enabled = True
                    Case "NE"
                        chkNebraska.Enabled = True
                    Case "NV"
                        chkNevada.Enabled = True
                    Case "NH"
                        chkNewHampshire.Enabled = True
                    Case "NJ"
                        chkNewJersey.Enabled = True
                    Case "NM"
                        chkNewMexico.Enabled = True
                    Case "NY"
                        chkNewYork.Enabled = True
                    Case "NC"
                        chkNorthCarolina.Enabled = True
                    Case "ND"
                        chkNorthDakota.Enabled = True
                    Case "OH"
                        chkOhio.Enabled = True
                    Case "OK"
                        chkOklahoma.Enabled = True
                    Case "OR"
                        chkOregon.Enabled = True
                    Case "PA"
                        chkPennsylvania.Enabled = True
                    Case "RI"
                        chkRhodeIsland.Enabled = True
                    Case "SC"
                        chkSouthCarolina.Enabled = True
                    Case "SD"
                        chkSouthDakota.Enabled = True
                    Case "TN"
                        chkTennessee.Enabled = True
                    Case "TX"
                        chkTexas.Enabled = True
                    Case "UK"
                        chkUnitedKingdom.Enabled = True
                    Case "UT"
                        chkUtah.Enabled = True
                    Case "VT"
                        chkVermont.Enabled = True
                    Case "VA"
                        chkVirginia.Enabled = True
                    Case "WA"
                        chkWashington.Enabled = True
                    Case "WV"
                        chkWestVirginia.Enabled = True
                    Case "WI"
                        chkWisconsin.Enabled = True
                    Case "WY"
                        chkWyoming.Enabled = True
                End Select

            Next
        Catch ex As Exception
            ' Any failure, including no response from the service, shows the connection-lost
            ' message and disables all four buttons, so the user can only close the window.
            Call TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InternetConnectionLost, MsgBoxStyle.Exclamation, "TurningPoint", Nothing, "OK")
            SetButtonState(False)
        End Try

        oWS = Nothing
        oStandards = Nothing

    End Sub


    ''' <summary>
    ''' Ticks the box for each standard recorded locally; when the standards folder is missing it
    ''' creates it instead, so later downloads and deletions have a folder to work in.
    ''' </summary>
    Private Sub LoadStandards()
        Dim i As Integer = 0
        Dim sStandardsFilePath As String = g_StandardsPath

        'get all files in standards folder
        If Directory.Exists(sStandardsFilePath) Then

            ' LoadStandardsXML is called only when the folder exists; the loop below reads
            ' Standards.g_DownloadedStandards after that call.
            LoadStandardsXML()

            For Each oStandard As Standards.Standard In Standards.g_DownloadedStandards

                ' Codes are upper-cased before matching; an unknown code ticks nothing and is
                ' skipped.
                Select Case oStandard.StateCode.ToUpper
                    Case "CC"
                        chkCommonCore.Checked = True
                    Case "AL"
                        chkAlabama.Checked = True
                    Case "AK"
                        chkAlaska.Checked = True
                    Case "AZ"
                        chkArizona.Checked = True
                    Case "AR"
                        chkArkansas.Checked = True
                    Case "AU"
                        chkAustralia.Checked = True
                    Case "CA"
                        chkCalifornia.Checked = True
                    Case "CN"
                        chkCanada.Checked = True
                    Case "CO"
                        chkColorado.Checked = True
                    Case "CT"
                        chkConnecticut.Checked = True
                    Case "DC"
                        chkDC.Checked = True
                    Case "DE"
                        chkDelaware.Checked = True
                    Case "FL"
                        chkFlorida.Checked = True
                    Case "GA"
                        chkGeorgia.Checked = True
                    Case "HI"
                        chkHawaii.Checked = True
                    Case "ID"
                        chkIdaho.Checked = True
                    Case "IL"
                        chkIllinois.Checked = True
                    Case "IN"
                        chkIndiana.Checked = True
                    Case "IE"
                        chkIreland.Checked = True
                    Case "KS"
                        chkKansas.Checked = True
                    Case "KY"
                        chkKentucky.Checked = True
                    Case "LA"
                        chkLouisiana.Checked = True
                    Case "ME"
                        chkMaine.Checked = True
                    Case "MD"
                        chkMaryland.Checked = True
                    Case "MA"
                        chkMassachusetts.Checked = True
                    Case "MI"
                        chkMichigan.Checked = True
                    Case "MN"
                        chkMinnesota.Checked = True
                    Case "MS"
                        chkMississippi.Checked = True
                    Case "MO"
                        chkMissouri.Checked = True
                    Case "MT"
                        chkMontana.Checked = True
                    Case "NE"
                        chkNebraska.Checked = True
                    Case "NV"
                        chkNevada.Checked = True
                    Case "NH"
                        chkNewHampshire.Checked = True
                    Case "NJ"
                        chkNewJersey.Checked = True
                    Case "NM"
                        chkNewMexico.Checked = True
                    Case "NY"
                        chkNewYork.Checked = True
                    Case "NC"
                        chkNorthCarolina.Checked = True
                    Case "ND"
                        chkNorthDakota.Checked = True
                    Case "OH"
                        chkOhio.Checked = True
                    Case "OK"
                        chkOklahoma.Checked = True
                    Case "OR"
                        chkOregon.Checked = True
                    Case "PA"
                        chkPennsylvania.Checked = True
                    Case "RI"
                        chkRhodeIsland.Checked = True
                    Case "SC"
                        chkSouthCarolina.Checked = True
                    Case "SD"
                        chkSouthDakota.Checked = True
                    Case "TN"
                        chkTennessee.Checked = True
                    Case "TX"
                        chkTexas.Checked = True
                    Case "UK"
                        chkUnitedKingdom.Checked = True
                    Case "UT"
                        chkUtah.Checked = True
                    Case "VT"
                        chkVermont.Checked = True
                    Case "VA"
                        chkVirginia.Checked = True
                    Case "WA"
                        chkWashington.Checked = True
                    Case "WV"
                        chkWestVirginia.Checked = True
                    Case "WI"
                        chkWisconsin.Checked = True
                    Case "WY"
                        chkWyoming.Checked = True
                End Select
            Next

        Else
            ' No folder means nothing can be installed yet, so the list is not read and every box
            ' stays unticked.
            Directory.CreateDirectory(sStandardsFilePath)

        End If
    End Sub

    ''' <summary>
    ''' Walks every panel control, downloading ticked standards not yet installed and removing
    ''' unticked ones; returns False after any download failure so the caller keeps the form open.
    ''' </summary>
    Private Function AddRemoveStandards() As Boolean
        Dim i As Integer, bInstalled As Boolean = False, bRemoved As Boolean, bSuccessful As Boolean = True
        Dim iStandardsAdded As Integer, iStandardsRemoved As Integer

        ' The bar gets 15 units of headroom beyond one step per panel control: 5 at start, 5 after
        ' the proxy is set up, then one per control; for example 55 controls give a maximum of 70,
        ' the loop ends at 65 and the last step jumps to 70.
        proStandards.Maximum = pnlStandards.Controls.Count + 15
        proStandards.Value = 5
        proStandards.Refresh()
        Me.Refresh()

        Dim oWSStandards As New WSStandards.StandardsDownload
        oWSStandards.Url = m_sStandardsURL

        proStandards.Value += 5
        proStandards.Refresh()
        Me.Refresh()

        iStandardsAdded = 0

        'add/remove standards based on check box list
        iStandardsRemoved = 0
        ' Every panel control advances the bar, checkbox or not, which matches the control count
        ' used to size the maximum.
        For Each obj As Control In pnlStandards.Controls
            proStandards.Value += 1
            proStandards.Refresh()
            Me.Refresh()

            If obj.GetType Is GetType(CheckBox) Then
                Dim chk As CheckBox = DirectCast(obj, CheckBox)
                Dim sAbbrev As String = ""
                ' Maps the checkbox name back to its code; a checkbox not listed leaves sAbbrev
                ' empty.
                Select Case chk.Name
                    Case "chkCommonCore"
                        sAbbrev = "CC"
                    Case "chkAlabama"
                        sAbbrev = "AL"
                    Case "chkAlaska"
                        sAbbrev = "AK"
                    Case "chkArizona"
                        sAbbrev = "AZ"
                    Case "chkArkansas"
                        sAbbrev = "AR"
                    Case "chkAustralia"
                        sAbbrev = "AU"
                    Case "chkCalifornia"
                        sAbbrev = "CA"
                    Case "chkCanada"
                        sAbbrev = "CN"
                    Case "chkColorado"
                        sAbbrev = "CO"
                    Case "chkConnecticut"
                        sAbbrev = "CT"
                    Case "chkDC"
                        sAbbrev = "DC"
                    Case "chkDelaware"
                        sAbbrev = "DE"
                    Case "chkFlorida"
                        sAbbrev = "FL"
                    Case "chkGeorgia"
                        sAbbrev = "GA"
                    Case "chkHawaii"
                        sAbbrev = "HI"
                    Case "chkIdaho"
                        sAbbrev = "ID"
                    Case "chkIllinois"
                        sAbbrev = "IL"
                    Case "chkIndiana"
                        sAbbrev = "IN"
                    Case "chkIreland"
                        sAbbrev = "IE"
                    Case "chkKansas"
                        sAbbrev = "KS"
                    Case "chkKentucky"
                        sAbbrev = "KY"
                    Case "chkLouisiana"
                        sAbbrev = "LA"
                    Case "chkMaine"
                        sAbbrev = "ME"
                    Case "chkMaryland"
                        sAbbrev = "MD"
                    Case "chkMassachusetts"
                        sAbbrev = "MA"
                    Case "chkMichigan"
                        sAbbrev = "MI"
                    Case "chkMinnesota"
                        sAbbrev = "MN"
                    Case "chkMississippi"
                        sAbbrev = "MS"
                    Case "chkMissouri"
                        sAbbrev = "MO"
                    Case "chkMontana"
                        sAbbrev = "MT"
                    Case "chkNebraska"
                        sAbbrev = "NE"
                    Case "chkNevada"
                        sAbbrev = "NV"
                    Case "chkNewHampshire"
                        sAbbrev = "NH"
                    Case "chkNewJersey"
                        sAbbrev = "NJ"
                    Case "chkNewMexico"
                        sAbbrev = "NM"
                    Case "chkNewYork"
                        sAbbrev = "NY"
                    Case "chkNorthCarolina"
                        sAbbrev = "NC"
                    Case "chkNorthDakota"
                        sAbbrev = "ND"
                    Case "chkOhio"
                        sAbbrev = "OH"
                    Case "chkOklahoma"
                        sAbbrev = "OK"
                    Case "chkOregon"
                        sAbbrev = "OR"
                    Case "chkPennsylvania"
                        sAbbrev = "PA"
                    Case "chkRhodeIsland"
                        sAbbrev = "RI"
                    Case "chkSouthCarolina"
                        sAbbrev = "SC"
                    Case "chkSouthDakota"
                        sAbbrev = "SD"
                    Case "chkTennessee"
                        sAbbrev = "TN"
                    Case "chkTexas"
                        sAbbrev = "TX"
                    Case "chkUnitedKingdom"
                        sAbbrev = "UK"
                    Case "chkUtah"
                        sAbbrev = "UT"
                    Case "chkVermont"
                        sAbbrev = "VT"
                    Case "chkVirginia"
                        sAbbrev = "VA"
                    Case "chkWashington"
                        sAbbrev = "WA"
                    Case "chkWestVirginia"
                        sAbbrev = "WV"
                    Case "chkWisconsin"
                        sAbbrev = "WI"
                    Case "chkWyoming"
                        sAbbrev = "WY"
                End Select

                If chk.Checked Then

                    bInstalled = IsStandardInstalled(sAbbrev)

                    ' Only boxes that are ticked, not yet installed and enabled (offered by the
                    ' service) lead to a download; ticked boxes already installed are left alone.
                    If Not bInstalled Then
                        If obj.Enabled Then
                            ' Counted before the download is tried, so the count also includes
                            ' additions skipped or failed after an earlier failure.
                            iStandardsAdded += 1
                            Dim standard As New Standards.Standard
                            ' After the first failed download, later additions in the same pass
                            ' are skipped, while removals below still go ahead.
                            If bSuccessful Then
                                standard.StateCode = sAbbrev
                                ' The server's date is stored when known so
                                ' CheckForStandardUpdates does not flag the fresh download as
                                ' outdated; otherwise a fixed early date is used.
                                If (dStandardUpdateDates.ContainsKey(sAbbrev)) Then
                                    standard.UpdateDate = dStandardUpdateDates(sAbbrev)
                                Else
                                    standard.UpdateDate = "1/1/2000"
                                End If
                                bSuccessful = DownloadStandards(oWSStandards, sAbbrev)
                                If bSuccessful Then
                                    ' The entry is added to the global list only after files were
                                    ' downloaded and extracted.
                                    Standards.g_DownloadedStandards.Add(standard)
                                End If
                            End If
                        End If
                    End If
                Else
                    ' Unticked boxes are removed whether or not they were installed; bRemoved
                    ' comes back True only when a list entry was actually dropped, so unticked
                    ' boxes that were never installed do not count.
                    bRemoved = False
                    RemoveStandards(sAbbrev, True, bRemoved)
                    If bRemoved Then
                        iStandardsRemoved += 1
                    End If
                End If
            End If

        Next

        proStandards.Value = proStandards.Maximum
        proStandards.Refresh()
        Me.Refresh()

        ' On failure the XML is not written and the bar is reset, although removals and successful
        ' additions made in this pass already changed the files and the in-memory list.
        If Not bSuccessful Then
            Call TTUI.TTMsgBox.ShowForm(My.Resources.Localization.InternetConnectionLost, MsgBoxStyle.Exclamation, "TurningPoint", Nothing, "OK")
            AddRemoveStandards = False

            proStandards.Value = 0
            Me.Refresh()

        Else
            WriteStandardsXML()

            ' The success message appears only when something changed; a pass with no changes
            ' closes the form silently.
            If iStandardsAdded > 0 Or iStandardsRemoved > 0 Then
                Call TTUI.TTMsgBox.ShowForm(My.Resources.Localization.StandardsSuccess, MsgBoxStyle.OkOnly, My.Resources.Localization.StandardsSelection, Nothing, "OK")
            End If

            'standards selected successfully / no update
            AddRemoveStandards = True

        End If

    End Function

    ''' <summary>
    ''' Linear search of the global list for an entry whose StateCode equals the given code; callers
    ''' pass the upper-case codes produced by the name mapping.
    ''' </summary>
    Private Function IsStandardInstalled(ByVal sAbbrv As String)
        Dim i As Integer = 0
        Dim bExists As Boolean = False

        For Each standard As Standards.Standard In Standards.g_DownloadedStandards
            If standard.StateCode = sAbbrv Then
                bExists = True
                Exit For
            End If
        Next

        Return bExists
    End Function

    ''' <summary>
    ''' Gets the download URL for one code from the service, streams the response into a file named
    ''' after the code inside the standards folder, extracts that archive into the same folder and
    ''' deletes the archive. Any exception along the way yields False and nothing further is done.
    ''' </summary>
    Private Function DownloadStandards(ByRef oWS As WSStandards.StandardsDownload, ByVal sAbbrev As String) As Boolean
        Dim sDownloadUrl As String
        Dim sFilePath As String
        Dim stream As Stream = Nothing
        ' Buffer of 10,000,001 bytes reused for each read; the response is copied in chunks of up
        ' to that size rather than read in one go.
        Dim receivebuf(10000000) As Byte

        Try
            sDownloadUrl = oWS.DownloadPath(sAbbrev)

            'download standards file
            Dim request As HttpWebRequest = WebRequest.Create(sDownloadUrl)
            sFilePath = Common.g_StandardsPath

            Using resp As HttpWebResponse = request.GetResponse()
                stream = resp.GetResponseStream()

                Dim bytesToRead As Integer = receivebuf.Length
                Dim totalBytes As Integer = 0
                Dim bytesRead As Integer = 0

                ' FileMode.Create overwrites an archive of the same name left from an earlier
                ' attempt.
                Using fs As New FileStream(sFilePath & "\" & sAbbrev, FileMode.Create, FileAccess.Write)
                    ' bytesToRead never shrinks, so the loop ends only when Read returns 0 at the
                    ' end of the response; each chunk is written as it arrives and totalBytes is
                    ' only tallied.
                    While bytesToRead > 0
                        bytesRead = stream.Read(receivebuf, 0, bytesToRead)
                        If bytesRead = 0 Then
                            Exit While
                        End If

                        fs.Write(receivebuf, 0, bytesRead)
                        totalBytes += bytesRead

                    End While
                End Using
                stream.Close()
            End Using
            request = Nothing
            stream = Nothing

            ' Extraction lands directly in the standards folder next to the other standards files,
            ' which RemoveStandards later finds by their two-letter file name prefix.
            ExtractStandards(sFilePath & "\" & sAbbrev, sFilePath)

            File.Delete(sFilePath & "\" & sAbbrev)

        Catch ex As Exception
            Return False
        End Try

        Return True
    End Function

    ''' <summary>
    ''' Extracts a zip archive into the destination folder with the Ionic zip library, overwriting
    ''' existing files and skipping entries that hit extraction errors.
    ''' </summary>
    Private Sub ExtractStandards(ByVal sFileToUnzip As String, ByVal sDestination As String)
        Dim ZipFileToExtractTo As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(sFileToUnzip)

        ZipFileToExtractTo.ZipErrorAction = Ionic.Zip.ZipErrorAction.Skip

        ' The full base path is built with a trailing separator so the prefix test below cannot
        ' match a sibling folder whose name merely starts the same way; an empty destination falls
        ' back to the current directory.
        Dim sBasePath As String = Path.GetFullPath(If(String.IsNullOrEmpty(sDestination), ".", sDestination))
        If Not sBasePath.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
            sBasePath &= Path.DirectorySeparatorChar
        End If

        Try
            For Each oEntry As Ionic.Zip.ZipEntry In ZipFileToExtractTo.Entries
                ' Each entry's target is resolved to a full path; an entry whose name climbs out
                ' of the folder, such as one starting with "../", resolves outside the base path
                ' and is skipped.
                Dim sTargetPath As String = Path.GetFullPath(Path.Combine(sBasePath, oEntry.FileName))
                If sTargetPath.StartsWith(sBasePath, StringComparison.OrdinalIgnoreCase) Then
                    oEntry.Extract(sDestination, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                End If
            Next
        Finally
            ' Disposed in Finally so the archive file is released even when an extraction throws,
            ' which lets DownloadStandards delete it afterwards.
            ZipFileToExtractTo.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every file in the standards folder whose name starts with the given code and, when
    ''' RemoveFromList is True, drops the matching entry from the global list and sets Removed.
    ''' UpdateStandards passes False so the entry survives and its date can be refreshed after
    ''' re-download.
    ''' </summary>
    Private Sub RemoveStandards(ByVal sAbbrev As String, Optional ByVal RemoveFromList As Boolean = True, Optional ByRef Removed As Boolean = False)
        Dim sStandardsFilePath As String = g_StandardsPath
        Dim sStandards() As String
        Dim i As Integer = 0
        'get all files in standards folder
        If Directory.Exists(sStandardsFilePath) Then

            sStandards = Directory.GetFiles(sStandardsFilePath)

            For i = 0 To sStandards.Length - 1
                ' Takes the two characters after the last slash or backslash, upper-cased, as the
                ' file's code; for example a file named "TXmath" inside the folder yields "TX".
                If sStandards(i).Substring(sStandards(i).LastIndexOfAny("\/".ToCharArray) + 1, 2).ToUpper = sAbbrev Then
                    Try
                        ' A file that cannot be deleted is silently skipped, so removal continues
                        ' with the remaining files.
                        File.Delete(sStandards(i))
                    Catch ex As Exception

                    End Try
                End If
            Next
        End If

        If RemoveFromList Then
            For Each standard As Standards.Standard In Standards.g_DownloadedStandards
                If standard.StateCode = sAbbrev Then
                    Removed = True
                    ' Exit For right after Remove stops the enumeration before the modified list
                    ' is stepped again, which would otherwise throw; only the first matching entry
                    ' is removed.
                    Standards.g_DownloadedStandards.Remove(standard)
                    Exit For
                End If
            Next
        End If

    End Sub
#End Region

#Region "Standard Update Code"


    ''' <summary>
    ''' Collects installed standards whose server date is newer than the stored one, then either
    ''' asks the user or, when automatic updates are on, applies them at once.
    ''' </summary>
    Private Sub CheckForStandardUpdates(ByRef ProgressLock As Integer)
        Dim UpdatedStandards As New List(Of String)
        Dim UpdatedStateNames As New List(Of String)

        For Each standard In Standards.g_DownloadedStandards
            ' Lookups use the stored StateCode as is, while the dictionary keys are upper-cased,
            ' so only entries stored in upper case can be matched; codes the server did not report
            ' are never flagged.
            If dStandardUpdateDates.ContainsKey(standard.StateCode) AndAlso dStandardUpdateDates(standard.StateCode) > standard.UpdateDate Then
                UpdatedStandards.Add(standard.StateCode)
                UpdatedStateNames.Add(Standards.StateNameFromAbbrev(standard.StateCode))
            End If
        Next

        If UpdatedStandards.Count > 0 Then
            Dim bAllowUpdate As Boolean = False

            ' With prompting on, the progress window is stopped first so the modal dialog is not
            ' hidden behind it, and a new progress session is started afterwards.
            If g_PromptForStandardUpdate = True Then
                'prompt user to update from here.  this interrupts the loading progress form and consequently skips the major update and check for missing documents until after the "temp" unloading of progress form

                Dim rFrmProgress As TTUI.frmProgress = TTUI.frmProgress.GetForm
                rFrmProgress.StopProgress(ProgressLock)
                Dim rFrm As New frmUpdateStandards(UpdatedStateNames)
                rFrm.ShowDialog()
                If rFrm.Result = Windows.Forms.DialogResult.Yes Then
                    bAllowUpdate = True
                ElseIf rFrm.Result = Windows.Forms.DialogResult.No Then
                    ' Answering No turns off automatic updates; any other result than Yes or No
                    ' leaves both the update and that flag untouched.
                    Standards.g_AutomaticallyUpdateStandards = False
                End If
                ' Ticking the dialog's don't-ask box turns prompting off; combined with Yes below
                ' it turns automatic updates on, so later runs update silently.
                Standards.g_PromptForStandardUpdate = Not rFrm.cbDontAskAgain.Checked

                If bAllowUpdate = True And Standards.g_PromptForStandardUpdate = False Then
                    Standards.g_AutomaticallyUpdateStandards = True
                End If
                ' Declining with don't-ask ticked calls WriteStandardsXML here, since
                ' UpdateStandards, which ends with that call, will not run.
                If bAllowUpdate = False And Standards.g_PromptForStandardUpdate = False Then
                    WriteStandardsXML()
                End If

                'restart progress window
                ProgressLock = rFrmProgress.StartProgress(My.Resources.Localization.RetrievingStandardsInfo, False, False)
            ElseIf Standards.g_AutomaticallyUpdateStandards = True Then
                bAllowUpdate = True
            End If

            If bAllowUpdate Then
                UpdateStandards(UpdatedStandards)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Re-downloads each listed code, showing its own progress form, and copies the server's date
    ''' into the matching list entry so the next check no longer flags it; WriteStandardsXML is
    ''' called at the end.
    ''' </summary>
    Private Sub UpdateStandards(ByVal StandardUpdates As List(Of String))

        Dim oWS As New WSStandards.StandardsDownload
        Dim frm As New frmUpdateStandardsProgress

        oWS.Url = m_sStandardsURL

        frm.Show()
        frm.proUpdatingStandards.Value = 1
        ' One step per update plus two: the bar starts at 1, gains 1 per update and is then set to
        ' the maximum; for example three updates give a maximum of 5 and a value of 4 after the
        ' loop.
        frm.proUpdatingStandards.Maximum = StandardUpdates.Count + 2
        frm.proUpdatingStandards.Refresh()
        frm.Refresh()

        For Each update As String In StandardUpdates
            frm.proUpdatingStandards.Value += 1
            frm.proUpdatingStandards.Refresh()
            frm.Refresh()
            Me.Refresh()

            ' Old files are deleted but the list entry is kept (RemoveFromList False), so a failed
            ' download leaves the entry with its old date but without its files.
            RemoveStandards(update, False)
            ' The date is changed only when the download and extraction succeeded, so a failed
            ' update is offered again on the next check.
            If DownloadStandards(oWS, update) Then
                For Each standard As Standards.Standard In Standards.g_DownloadedStandards
                    If standard.StateCode = update Then
                        If dStandardUpdateDates.ContainsKey(update) Then
                            standard.UpdateDate = dStandardUpdateDates(update)
                            Exit For
                        Else
                            standard.UpdateDate = New Date(2001, 1, 1)
                        End If
                    End If
                Next
            End If

        Next

        frm.proUpdatingStandards.Value = frm.proUpdatingStandards.Maximum
        frm.proUpdatingStandards.Refresh()
        frm.Refresh()
        ' The progress form is closed before WriteStandardsXML runs.
        frm.Close()

        WriteStandardsXML()

    End Sub
#End Region
End Class
