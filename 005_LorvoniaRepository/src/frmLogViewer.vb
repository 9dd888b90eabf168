' Shows log messages live in a list view. Messages come in through the TTLog.NewLogMessage event
' and are placed in a locked queue. A timer on the UI thread drains that queue into the list and
' into currentLog. Selecting a row shows its Data text, and saving writes currentLog as JSON. One
' shared instance is reused until it is disposed.
Imports System.IO
Imports Newtonsoft.Json
Imports TTUtility

Public Class frmLogViewer
    ''' <summary>
    ''' Hands messages from the event handler to the timer. Both sides lock on the queue itself.
    ''' </summary>
    Private logQueue As New Queue(Of TTLog.TTLogMessage)()
    ''' <summary>
    ''' Mirrors the rows in the list and is the source for saving. btnClear empties both together,
    ''' so a saved file matches what is on screen.
    ''' </summary>
    Private currentLog As New List(Of TTLog.TTLogMessage)
    Private Shared instance As frmLogViewer
    Public Shared Sub ShowLogViewer()
        ' A form shown with Show is disposed when it closes, so a closed viewer is replaced by a
        ' new one and an open one is just brought up again.
        If instance Is Nothing OrElse instance.IsDisposed Then
            instance = New frmLogViewer
        End If
        instance.Show()
    End Sub

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        AddHandler TTLog.NewLogMessage, AddressOf NewLogMessage
        TTLog.LogMessage(TTLog.LogEventType.ActionEvent, "Open Log Viewer", Nothing)
        ' Sizes each of the six columns to its content so the headers fit before any rows arrive.
        lstEvents.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstEvents.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstEvents.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstEvents.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstEvents.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        lstEvents.Columns(5).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
        TTLog.TriggerNewLogMessage()
    End Sub

    ''' <summary>
    ''' May run on any thread, so it only enqueues and leaves all control updates to the timer.
    ''' </summary>
    Private Sub NewLogMessage(message As TTLog.TTLogMessage)
        If message IsNot Nothing AndAlso logQueue IsNot Nothing Then
            SyncLock logQueue
                logQueue.Enqueue(message)
            End SyncLock
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread from the timer. The columns are timestamp, event type, level, thread
    ''' id, name and location, and the Tag keeps the whole message for the details box.
    ''' </summary>
    Private Sub AddMessage(message As TTLog.TTLogMessage)
        If lstEvents IsNot Nothing Then
            currentLog.Add(message)
            Dim listViewItem = lstEvents.Items.Add(message.timestamp)
            listViewItem.SubItems.Add(message.eventtype)
            listViewItem.SubItems.Add(message.level)
            listViewItem.SubItems.Add(CStr(message.threadId))
            listViewItem.SubItems.Add(message.name)
            listViewItem.SubItems.Add(message.location)
            listViewItem.Tag = message
        End If
    End Sub

    Private Sub tmrUpdate_Tick(sender As Object, e As EventArgs) Handles tmrUpdate.Tick
        ' The unlocked Count check is a cheap pre-test. The locked loop checks again, so a message
        ' queued in between is picked up on this tick or the next. Producers wait while the rows
        ' are added.
        If logQueue.Count > 0 Then
            SyncLock logQueue
                Do While logQueue.Count > 0
                    AddMessage(logQueue.Dequeue())
                Loop
            End SyncLock
            If lstEvents.Columns.Count > 0 Then
                lstEvents.Columns(0).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lstEvents.Columns(1).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lstEvents.Columns(2).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lstEvents.Columns(3).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lstEvents.Columns(4).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
                lstEvents.Columns(5).AutoResize(ColumnHeaderAutoResizeStyle.ColumnContent)
            End If
        End If
    End Sub

    Private Sub lstEvents_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lstEvents.SelectedIndexChanged
        If lstEvents.SelectedItems.Count > 0 Then
            ' Tag is typed Object, so Data is resolved late-bound on the stored message of the
            ' first selected row.
            txtDetails.Text = lstEvents.SelectedItems(0).Tag.Data
        Else
            txtDetails.Clear()
        End If
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles btnClear.Click
        lstEvents.Items.Clear()
        currentLog.Clear()
    End Sub

    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Dim diag As New SaveFileDialog
        diag.DefaultExt = ".json"
        ' "HH" is a 24-hour clock, so saves at 2:05 and 14:05 on the same day suggest "0205" and "1405".
        diag.FileName = Format(Now, "yyyy-MM-dd HHmm") & ".json"
        diag.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        If diag.ShowDialog = DialogResult.OK Then
            Try
                TTLog.LogMessage(TTLog.LogEventType.ActionEvent, "Saving Log", Application.ProductVersion)
                ' WriteAllText overwrites an existing file. Any write or serialization error is
                ' shown in a message box instead of being propagated.
                File.WriteAllText(diag.FileName, JsonConvert.SerializeObject(currentLog, Formatting.Indented))
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message, "Save Log", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    Private Sub frmLogViewer_Closed(sender As Object, e As EventArgs) Handles MyBase.Closed
        ' Unsubscribing stops the shared event from calling into a closed form and from filling a
        ' queue nobody drains.
        RemoveHandler TTLog.NewLogMessage, AddressOf NewLogMessage
    End Sub

    Private Sub btnRestart_Click(sender As Object, e As EventArgs) Handles btnRestart.Click
        TTLog.Restart(Application.ProductVersion)
    End Sub

    Private Sub btnPastLogs_Click(sender As Object, e As EventArgs) Handles btnPastLogs.Click
        TTLog.OpenLogFolder()
    End Sub
End Class
