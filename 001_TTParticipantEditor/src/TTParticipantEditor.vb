' Designer-side declarations for a user control that edits a participant list. It holds the child
' controls, the CloseMe and SaveMe events it raises to its host, per-instance editing state, and
' shared tables of column header aliases. WithEvents on the control fields lets handler methods in
' this class attach to them with Handles clauses. The alias tables are built once per type and
' hold upper-cased text, so anything matched against them must be upper-cased the same way first.
Imports Lorvonia.Repository
Imports TurningControls

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class TTParticipantEditor
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base UserControl is always disposed, even if disposing
        ' the component list throws.
        Try
            ' When disposing is False the call comes from finalization, so managed components are
            ' left alone and only the base cleanup in Finally runs.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents wraps each field in a property that moves event subscriptions when a new control
    ''' is assigned, so handlers declared with Handles follow whatever instance the field holds.
    ''' </summary>
    Friend WithEvents btnColumns As TTUI.TTButton
    Friend WithEvents btnSaveClose As TTUI.TTButton
    Friend WithEvents btnCancel As TTUI.TTButton
    Friend WithEvents mnuDuplicateList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuImport As ToolStripMenuItem
    Friend WithEvents mnuExport As ToolStripMenuItem
    Friend WithEvents mnuImportCSV As ToolStripMenuItem
    Friend WithEvents mnuImportTXT As ToolStripMenuItem
    Friend WithEvents mnuImportTemplate As ToolStripMenuItem
    Friend WithEvents mnuExportCSV As ToolStripMenuItem
    Friend WithEvents mnuExportHTML As ToolStripMenuItem
    Friend WithEvents mnuExportTemplate As ToolStripMenuItem
    Friend WithEvents btnPrint As TTUI.TTButton
    Friend WithEvents btnSave As TTUI.TTButton
    Friend WithEvents pbCaution As PictureBox
    Friend WithEvents lblWarning As Label
    Friend WithEvents tips As ToolTip
    Friend WithEvents pnlHeader2 As Panel
    Friend WithEvents Panel1 As Panel
    ''' <summary>
    ''' A second set of buttons and labels, using StandardButton and AlertLabel and ending in 2, is
    ''' declared next to the TTUI.TTButton set; each is declared WithEvents in the same way.
    ''' </summary>
    Friend WithEvents btnPrint2 As StandardButton
    Friend WithEvents btnEdit2 As StandardButton
    Friend WithEvents btnGroups2 As StandardButton
    Friend WithEvents btnColumns2 As StandardButton
    Friend WithEvents btnRows2 As StandardButton
    Friend WithEvents lblPListName2 As Label
    Friend WithEvents pnlFooter2 As Panel
    Friend WithEvents btnSaveClose2 As StandardButton
    Friend WithEvents btnCancel2 As StandardButton
    Friend WithEvents lblWarning2 As AlertLabel

#Region "Member variables"

    ''' <summary>
    ''' Both events use named delegate types, so any host handler must match those delegate
    ''' signatures.
    ''' </summary>
    Public Event CloseMe As CloseMeEventHandler
    Public Event SaveMe As SaveMeEventHandler

    Private oDeviceIDs As List(Of String)
    ''' <summary>
    ''' Like every Boolean field, this flag starts as False until code in the class sets it.
    ''' </summary>
    Private bHandlingCellValueChanged As Boolean

    ''' <summary>
    ''' These reference fields start as Nothing, so code that reads them has to cope with the unset
    ''' case.
    ''' </summary>
    Private _Course As TTCourse
    Private ofrmFind As frmFind

#End Region

#Region "Class member variables"

    ''' <summary>
    ''' Until assigned, the count is 0 and the date is DateTime.MinValue.
    ''' </summary>
    Private _DefaultNumParticipants As Integer
    Private _ParticipantListCreationDate As DateTime

    ''' <summary>
    ''' Shared initializers run once, when the type is first initialized, and ToUpper() uses the
    ''' current culture at that moment. For example, under a Turkish culture "firstname" becomes
    ''' "FİRSTNAME" with a dotted capital I, so the stored keys depend on the culture in effect
    ''' then.
    ''' </summary>
    Private Shared FirstNameArray As String() = {"firstname".ToUpper(), "FIRST NAME".ToUpper(), "Imię".ToUpper(), "Vorname".ToUpper(), "Primer nombre".ToUpper(),
                                                 "Prénom".ToUpper(), "الاسم الأول".ToUpper(), "名字".ToUpper(), "Jméno".ToUpper(), "Voornaam".ToUpper(), "Nome".ToUpper(),
                                                 "名".ToUpper(), "Имя".ToUpper(), "Förnamn".ToUpper(), "Fornavn".ToUpper()}

    Private Shared LastNameArray As String() = {"lastname".ToUpper(), "LAST NAME".ToUpper(), "Nazwisko".ToUpper(), "Nachname".ToUpper(), "Apellido".ToUpper(),
                                                "Nom".ToUpper(), "اسم العائلة".ToUpper(), "姓shi".ToUpper(), "Příjmení".ToUpper(), "Achternaam".ToUpper(), "Cognome".ToUpper(),
                                                "姓".ToUpper(), "Последнее имя".ToUpper(), "Efternamn".ToUpper(), "Efternavn".ToUpper()}

    Private Shared UserIdArray As String() = {"userid".ToUpper(), "USER ID".ToUpper(), "ID użytkownika".ToUpper(), "Benutzer ID".ToUpper(), "ID de usuario".ToUpper(),
                                              "ID utilisateur".ToUpper(), "اسم المستخدم".ToUpper(), "用户 ID".ToUpper(), "Identifikace uživatele".ToUpper(), "GebruGebruikers ID".ToUpper(),
                                              "ID Utente".ToUpper(), "ユーザーID".ToUpper(), "Идентификатор пользователя".ToUpper(), "Användar-ID".ToUpper(), "Bruger ID".ToUpper()}

    Private Shared VotingWeightArray As String() = {"votingweight".ToUpper(), "Voting Weight".ToUpper(), "Waga głosu".ToUpper(), "Stimmengewichtung".ToUpper(), "Ponderación de votos".ToUpper(),
                                                    "Coefficient du vote".ToUpper(), "وزن التصويت".ToUpper(), "投票权重".ToUpper(), "Vážení hlasů".ToUpper(), "Stemming Zwaarte".ToUpper(),
                                                    "Peso dei voti".ToUpper(), "投票重量".ToUpper(), "Голосующий вес".ToUpper(), "Röst Vikter".ToUpper(), "Stemmevægt".ToUpper()}

    ''' <summary>
    ''' Some entries are repeated, so this table has 14 entries while FirstNameArray has 15. Code
    ''' must not treat the alias tables as parallel arrays indexed by language.
    ''' </summary>
    Private Shared EmailArray As String() = {"email".ToUpper(), "e-mail".ToUpper(), "البريد الإلكتروني".ToUpper(), "电子邮件".ToUpper(), "E-mail".ToUpper(), "Email".ToUpper(),
                                             "Email".ToUpper(), "E-Mail".ToUpper(), "Email".ToUpper(), "メール".ToUpper(), "Электронная почта".ToUpper(), "Correo Electrónico".ToUpper(),
                                             "E-post".ToUpper(), "E-mail".ToUpper()}

    Private Shared LicenseStatusArray As String() = {"activelicense".ToUpper(), "Subscription STATUS", "Status licencji".ToUpper(), "حالة الرخصة".ToUpper(), "许可证状态".ToUpper(),
                                                     "Status licence".ToUpper(), "LIcentie Status".ToUpper(), "Statut de la Licence".ToUpper(), "Lizenzstatus".ToUpper(),
                                                     "Status della licenza".ToUpper(), "ライセンス状態".ToUpper(), "Статус лицензии".ToUpper(), "Estado de Licencia".ToUpper(), "Licens Status".ToUpper(),
                                                     "Licensstatus".ToUpper()}

    Private Shared DeviceIdArray As String() = {"deviceid".ToUpper(), "Device ID".ToUpper(), "ID urządzenia".ToUpper(), "Sender-ID".ToUpper(), "ID de dispositivo".ToUpper(),
                                                "ID de périphérique".ToUpper(), "اسم(اسماء) الجهاز".ToUpper(), "器件 ID".ToUpper(), "Identifikace zařízení".ToUpper(),
                                                "Toestel ID(s)".ToUpper(), "ID dispositivo(i)".ToUpper(), "デバイスID".ToUpper(), "Идентификатор(ы) устройств(а)".ToUpper(),
                                                "Enhet(s) ID".ToUpper(), "Enhed ID('er)".ToUpper()}

    ''' <summary>
    ''' This table also repeats values and holds 14 entries. A repeated alias only matches text that
    ''' another entry already matches.
    ''' </summary>
    Private Shared LmsIdArray As String() = {"lmsid".ToUpper(), "LMS ID".ToUpper(), "ID LMS".ToUpper(), "اسم LMS".ToUpper(), "Identifikace LMS".ToUpper(), "LMS ID".ToUpper(),
                                             "ID LMS".ToUpper(), "LMS-ID".ToUpper(), "ID dell'LMS".ToUpper(), "LMS ID".ToUpper(), "ID СУО".ToUpper(), "ID de LMS".ToUpper(),
                                             "LMS ID".ToUpper(), "LMS ID".ToUpper()}

    ''' <summary>
    ''' This table and TurningIdArray each hold just two aliases. "LMS USERNAME" is written already
    ''' upper-cased, so it needs no ToUpper() call.
    ''' </summary>
    Private Shared LmsUsernameArray As String() = {"lmsusername".ToUpper(), "LMS USERNAME"}

    ''' <summary>
    ''' Unlike most of the other tables, this one has no spaced English form such as "INITIAL
    ''' POINTS". Only the joined "INITIALPOINTS" and the translated forms are listed.
    ''' </summary>
    Private Shared InitialPointsArray As String() = {"initialpoints".ToUpper(), "Punkty początkowe".ToUpper(), "نقط البدء".ToUpper(), "最初的分数".ToUpper(), "Výchozí body".ToUpper(),
                                                     "Initiële Punten".ToUpper(), "Points initiaux".ToUpper(), "Startpunkte".ToUpper(), "Punti iniziali".ToUpper(), "初回ポイント".ToUpper(),
                                                     "Исходный балл".ToUpper(), "Puntos iniciales".ToUpper(), "Inledande Poäng".ToUpper(), "Indledende points".ToUpper()}

    Private Shared TurningIdArray As String() = {"turningid".ToUpper(), "Turning ID".ToUpper()}

#End Region

End Class
