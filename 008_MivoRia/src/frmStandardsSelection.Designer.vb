<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmStandardsSelection
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmStandardsSelection))
        Me.pnlStandards = New System.Windows.Forms.Panel()
        Me.chkUnitedKingdom = New System.Windows.Forms.CheckBox()
        Me.chkIreland = New System.Windows.Forms.CheckBox()
        Me.chkCanada = New System.Windows.Forms.CheckBox()
        Me.chkAustralia = New System.Windows.Forms.CheckBox()
        Me.chkWyoming = New System.Windows.Forms.CheckBox()
        Me.chkWisconsin = New System.Windows.Forms.CheckBox()
        Me.chkWestVirginia = New System.Windows.Forms.CheckBox()
        Me.chkWashington = New System.Windows.Forms.CheckBox()
        Me.chkVirginia = New System.Windows.Forms.CheckBox()
        Me.chkVermont = New System.Windows.Forms.CheckBox()
        Me.chkUtah = New System.Windows.Forms.CheckBox()
        Me.chkTexas = New System.Windows.Forms.CheckBox()
        Me.chkTennessee = New System.Windows.Forms.CheckBox()
        Me.chkSouthDakota = New System.Windows.Forms.CheckBox()
        Me.chkSouthCarolina = New System.Windows.Forms.CheckBox()
        Me.chkRhodeIsland = New System.Windows.Forms.CheckBox()
        Me.chkPennsylvania = New System.Windows.Forms.CheckBox()
        Me.chkOregon = New System.Windows.Forms.CheckBox()
        Me.chkOklahoma = New System.Windows.Forms.CheckBox()
        Me.chkOhio = New System.Windows.Forms.CheckBox()
        Me.chkNorthDakota = New System.Windows.Forms.CheckBox()
        Me.chkNorthCarolina = New System.Windows.Forms.CheckBox()
        Me.chkNewYork = New System.Windows.Forms.CheckBox()
        Me.chkNewMexico = New System.Windows.Forms.CheckBox()
        Me.chkNewJersey = New System.Windows.Forms.CheckBox()
        Me.chkNewHampshire = New System.Windows.Forms.CheckBox()
        Me.chkNevada = New System.Windows.Forms.CheckBox()
        Me.chkNebraska = New System.Windows.Forms.CheckBox()
        Me.chkMontana = New System.Windows.Forms.CheckBox()
        Me.chkMissouri = New System.Windows.Forms.CheckBox()
        Me.chkMississippi = New System.Windows.Forms.CheckBox()
        Me.chkMinnesota = New System.Windows.Forms.CheckBox()
        Me.chkMichigan = New System.Windows.Forms.CheckBox()
        Me.chkMassachusetts = New System.Windows.Forms.CheckBox()
        Me.chkMaryland = New System.Windows.Forms.CheckBox()
        Me.chkMaine = New System.Windows.Forms.CheckBox()
        Me.chkLouisiana = New System.Windows.Forms.CheckBox()
        Me.chkKentucky = New System.Windows.Forms.CheckBox()
        Me.chkKansas = New System.Windows.Forms.CheckBox()
        Me.chkIndiana = New System.Windows.Forms.CheckBox()
        Me.chkIllinois = New System.Windows.Forms.CheckBox()
        Me.chkIdaho = New System.Windows.Forms.CheckBox()
        Me.chkHawaii = New System.Windows.Forms.CheckBox()
        Me.chkGeorgia = New System.Windows.Forms.CheckBox()
        Me.chkFlorida = New System.Windows.Forms.CheckBox()
        Me.chkDC = New System.Windows.Forms.CheckBox()
        Me.chkDelaware = New System.Windows.Forms.CheckBox()
        Me.chkConnecticut = New System.Windows.Forms.CheckBox()
        Me.chkColorado = New System.Windows.Forms.CheckBox()
        Me.chkCalifornia = New System.Windows.Forms.CheckBox()
        Me.chkArkansas = New System.Windows.Forms.CheckBox()
        Me.chkArizona = New System.Windows.Forms.CheckBox()
        Me.chkAlaska = New System.Windows.Forms.CheckBox()
        Me.chkAlabama = New System.Windows.Forms.CheckBox()
        Me.chkCommonCore = New System.Windows.Forms.CheckBox()
        Me.proStandards = New System.Windows.Forms.ProgressBar()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnDone = New System.Windows.Forms.Button()
        Me.btnDeselectAll = New System.Windows.Forms.Button()
        Me.btnSelectAll = New System.Windows.Forms.Button()
        Me.pnlStandards.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlStandards
        '
        resources.ApplyResources(Me.pnlStandards, "pnlStandards")
        Me.pnlStandards.Controls.Add(Me.chkUnitedKingdom)
        Me.pnlStandards.Controls.Add(Me.chkIreland)
        Me.pnlStandards.Controls.Add(Me.chkCanada)
        Me.pnlStandards.Controls.Add(Me.chkAustralia)
        Me.pnlStandards.Controls.Add(Me.chkWyoming)
        Me.pnlStandards.Controls.Add(Me.chkWisconsin)
        Me.pnlStandards.Controls.Add(Me.chkWestVirginia)
        Me.pnlStandards.Controls.Add(Me.chkWashington)
        Me.pnlStandards.Controls.Add(Me.chkVirginia)
        Me.pnlStandards.Controls.Add(Me.chkVermont)
        Me.pnlStandards.Controls.Add(Me.chkUtah)
        Me.pnlStandards.Controls.Add(Me.chkTexas)
        Me.pnlStandards.Controls.Add(Me.chkTennessee)
        Me.pnlStandards.Controls.Add(Me.chkSouthDakota)
        Me.pnlStandards.Controls.Add(Me.chkSouthCarolina)
        Me.pnlStandards.Controls.Add(Me.chkRhodeIsland)
        Me.pnlStandards.Controls.Add(Me.chkPennsylvania)
        Me.pnlStandards.Controls.Add(Me.chkOregon)
        Me.pnlStandards.Controls.Add(Me.chkOklahoma)
        Me.pnlStandards.Controls.Add(Me.chkOhio)
        Me.pnlStandards.Controls.Add(Me.chkNorthDakota)
        Me.pnlStandards.Controls.Add(Me.chkNorthCarolina)
        Me.pnlStandards.Controls.Add(Me.chkNewYork)
        Me.pnlStandards.Controls.Add(Me.chkNewMexico)
        Me.pnlStandards.Controls.Add(Me.chkNewJersey)
        Me.pnlStandards.Controls.Add(Me.chkNewHampshire)
        Me.pnlStandards.Controls.Add(Me.chkNevada)
        Me.pnlStandards.Controls.Add(Me.chkNebraska)
        Me.pnlStandards.Controls.Add(Me.chkMontana)
        Me.pnlStandards.Controls.Add(Me.chkMissouri)
        Me.pnlStandards.Controls.Add(Me.chkMississippi)
        Me.pnlStandards.Controls.Add(Me.chkMinnesota)
        Me.pnlStandards.Controls.Add(Me.chkMichigan)
        Me.pnlStandards.Controls.Add(Me.chkMassachusetts)
        Me.pnlStandards.Controls.Add(Me.chkMaryland)
        Me.pnlStandards.Controls.Add(Me.chkMaine)
        Me.pnlStandards.Controls.Add(Me.chkLouisiana)
        Me.pnlStandards.Controls.Add(Me.chkKentucky)
        Me.pnlStandards.Controls.Add(Me.chkKansas)
        Me.pnlStandards.Controls.Add(Me.chkIndiana)
        Me.pnlStandards.Controls.Add(Me.chkIllinois)
        Me.pnlStandards.Controls.Add(Me.chkIdaho)
        Me.pnlStandards.Controls.Add(Me.chkHawaii)
        Me.pnlStandards.Controls.Add(Me.chkGeorgia)
        Me.pnlStandards.Controls.Add(Me.chkFlorida)
        Me.pnlStandards.Controls.Add(Me.chkDC)
        Me.pnlStandards.Controls.Add(Me.chkDelaware)
        Me.pnlStandards.Controls.Add(Me.chkConnecticut)
        Me.pnlStandards.Controls.Add(Me.chkColorado)
        Me.pnlStandards.Controls.Add(Me.chkCalifornia)
        Me.pnlStandards.Controls.Add(Me.chkArkansas)
        Me.pnlStandards.Controls.Add(Me.chkArizona)
        Me.pnlStandards.Controls.Add(Me.chkAlaska)
        Me.pnlStandards.Controls.Add(Me.chkAlabama)
        Me.pnlStandards.Controls.Add(Me.chkCommonCore)
        Me.pnlStandards.Name = "pnlStandards"
        '
        'chkUnitedKingdom
        '
        resources.ApplyResources(Me.chkUnitedKingdom, "chkUnitedKingdom")
        Me.chkUnitedKingdom.Name = "chkUnitedKingdom"
        Me.chkUnitedKingdom.UseVisualStyleBackColor = True
        '
        'chkIreland
        '
        resources.ApplyResources(Me.chkIreland, "chkIreland")
        Me.chkIreland.Name = "chkIreland"
        Me.chkIreland.UseVisualStyleBackColor = True
        '
        'chkCanada
        '
        resources.ApplyResources(Me.chkCanada, "chkCanada")
        Me.chkCanada.Name = "chkCanada"
        Me.chkCanada.UseVisualStyleBackColor = True
        '
        'chkAustralia
        '
        resources.ApplyResources(Me.chkAustralia, "chkAustralia")
        Me.chkAustralia.Name = "chkAustralia"
        Me.chkAustralia.UseVisualStyleBackColor = True
        '
        'chkWyoming
        '
        resources.ApplyResources(Me.chkWyoming, "chkWyoming")
        Me.chkWyoming.Name = "chkWyoming"
        Me.chkWyoming.UseVisualStyleBackColor = True
        '
        'chkWisconsin
        '
        resources.ApplyResources(Me.chkWisconsin, "chkWisconsin")
        Me.chkWisconsin.Name = "chkWisconsin"
        Me.chkWisconsin.UseVisualStyleBackColor = True
        '
        'chkWestVirginia
        '
        resources.ApplyResources(Me.chkWestVirginia, "chkWestVirginia")
        Me.chkWestVirginia.Name = "chkWestVirginia"
        Me.chkWestVirginia.UseVisualStyleBackColor = True
        '
        'chkWashington
        '
        resources.ApplyResources(Me.chkWashington, "chkWashington")
        Me.chkWashington.Name = "chkWashington"
        Me.chkWashington.UseVisualStyleBackColor = True
        '
        'chkVirginia
        '
        resources.ApplyResources(Me.chkVirginia, "chkVirginia")
        Me.chkVirginia.Name = "chkVirginia"
        Me.chkVirginia.UseVisualStyleBackColor = True
        '
        'chkVermont
        '
        resources.ApplyResources(Me.chkVermont, "chkVermont")
        Me.chkVermont.Name = "chkVermont"
        Me.chkVermont.UseVisualStyleBackColor = True
        '
        'chkUtah
        '
        resources.ApplyResources(Me.chkUtah, "chkUtah")
        Me.chkUtah.Name = "chkUtah"
        Me.chkUtah.UseVisualStyleBackColor = True
        '
        'chkTexas
        '
        resources.ApplyResources(Me.chkTexas, "chkTexas")
        Me.chkTexas.Name = "chkTexas"
        Me.chkTexas.UseVisualStyleBackColor = True
        '
        'chkTennessee
        '
        resources.ApplyResources(Me.chkTennessee, "chkTennessee")
        Me.chkTennessee.Name = "chkTennessee"
        Me.chkTennessee.UseVisualStyleBackColor = True
        '
        'chkSouthDakota
        '
        resources.ApplyResources(Me.chkSouthDakota, "chkSouthDakota")
        Me.chkSouthDakota.Name = "chkSouthDakota"
        Me.chkSouthDakota.UseVisualStyleBackColor = True
        '
        'chkSouthCarolina
        '
        resources.ApplyResources(Me.chkSouthCarolina, "chkSouthCarolina")
        Me.chkSouthCarolina.Name = "chkSouthCarolina"
        Me.chkSouthCarolina.UseVisualStyleBackColor = True
        '
        'chkRhodeIsland
        '
        resources.ApplyResources(Me.chkRhodeIsland, "chkRhodeIsland")
        Me.chkRhodeIsland.Name = "chkRhodeIsland"
        Me.chkRhodeIsland.UseVisualStyleBackColor = True
        '
        'chkPennsylvania
        '
        resources.ApplyResources(Me.chkPennsylvania, "chkPennsylvania")
        Me.chkPennsylvania.Name = "chkPennsylvania"
        Me.chkPennsylvania.UseVisualStyleBackColor = True
        '
        'chkOregon
        '
        resources.ApplyResources(Me.chkOregon, "chkOregon")
        Me.chkOregon.Name = "chkOregon"
        Me.chkOregon.UseVisualStyleBackColor = True
        '
        'chkOklahoma
        '
        resources.ApplyResources(Me.chkOklahoma, "chkOklahoma")
        Me.chkOklahoma.Name = "chkOklahoma"
        Me.chkOklahoma.UseVisualStyleBackColor = True
        '
        'chkOhio
        '
        resources.ApplyResources(Me.chkOhio, "chkOhio")
        Me.chkOhio.Name = "chkOhio"
        Me.chkOhio.UseVisualStyleBackColor = True
        '
        'chkNorthDakota
        '
        resources.ApplyResources(Me.chkNorthDakota, "chkNorthDakota")
        Me.chkNorthDakota.Name = "chkNorthDakota"
        Me.chkNorthDakota.UseVisualStyleBackColor = True
        '
        'chkNorthCarolina
        '
        resources.ApplyResources(Me.chkNorthCarolina, "chkNorthCarolina")
        Me.chkNorthCarolina.Name = "chkNorthCarolina"
        Me.chkNorthCarolina.UseVisualStyleBackColor = True
        '
        'chkNewYork
        '
        resources.ApplyResources(Me.chkNewYork, "chkNewYork")
        Me.chkNewYork.Name = "chkNewYork"
        Me.chkNewYork.UseVisualStyleBackColor = True
        '
        'chkNewMexico
        '
        resources.ApplyResources(Me.chkNewMexico, "chkNewMexico")
        Me.chkNewMexico.Name = "chkNewMexico"
        Me.chkNewMexico.UseVisualStyleBackColor = True
        '
        'chkNewJersey
        '
        resources.ApplyResources(Me.chkNewJersey, "chkNewJersey")
        Me.chkNewJersey.Name = "chkNewJersey"
        Me.chkNewJersey.UseVisualStyleBackColor = True
        '
        'chkNewHampshire
        '
        resources.ApplyResources(Me.chkNewHampshire, "chkNewHampshire")
        Me.chkNewHampshire.Name = "chkNewHampshire"
        Me.chkNewHampshire.UseVisualStyleBackColor = True
        '
        'chkNevada
        '
        resources.ApplyResources(Me.chkNevada, "chkNevada")
        Me.chkNevada.Name = "chkNevada"
        Me.chkNevada.UseVisualStyleBackColor = True
        '
        'chkNebraska
        '
        resources.ApplyResources(Me.chkNebraska, "chkNebraska")
        Me.chkNebraska.Name = "chkNebraska"
        Me.chkNebraska.UseVisualStyleBackColor = True
        '
        'chkMontana
        '
        resources.ApplyResources(Me.chkMontana, "chkMontana")
        Me.chkMontana.Name = "chkMontana"
        Me.chkMontana.UseVisualStyleBackColor = True
        '
        'chkMissouri
        '
        resources.ApplyResources(Me.chkMissouri, "chkMissouri")
        Me.chkMissouri.Name = "chkMissouri"
        Me.chkMissouri.UseVisualStyleBackColor = True
        '
        'chkMississippi
        '
        resources.ApplyResources(Me.chkMississippi, "chkMississippi")
        Me.chkMississippi.Name = "chkMississippi"
        Me.chkMississippi.UseVisualStyleBackColor = True
        '
        'chkMinnesota
        '
        resources.ApplyResources(Me.chkMinnesota, "chkMinnesota")
        Me.chkMinnesota.Name = "chkMinnesota"
        Me.chkMinnesota.UseVisualStyleBackColor = True
        '
        'chkMichigan
        '
        resources.ApplyResources(Me.chkMichigan, "chkMichigan")
        Me.chkMichigan.Name = "chkMichigan"
        Me.chkMichigan.UseVisualStyleBackColor = True
        '
        'chkMassachusetts
        '
        resources.ApplyResources(Me.chkMassachusetts, "chkMassachusetts")
        Me.chkMassachusetts.Name = "chkMassachusetts"
        Me.chkMassachusetts.UseVisualStyleBackColor = True
        '
        'chkMaryland
        '
        resources.ApplyResources(Me.chkMaryland, "chkMaryland")
        Me.chkMaryland.Name = "chkMaryland"
        Me.chkMaryland.UseVisualStyleBackColor = True
        '
        'chkMaine
        '
        resources.ApplyResources(Me.chkMaine, "chkMaine")
        Me.chkMaine.Name = "chkMaine"
        Me.chkMaine.UseVisualStyleBackColor = True
        '
        'chkLouisiana
        '
        resources.ApplyResources(Me.chkLouisiana, "chkLouisiana")
        Me.chkLouisiana.Name = "chkLouisiana"
        Me.chkLouisiana.UseVisualStyleBackColor = True
        '
        'chkKentucky
        '
        resources.ApplyResources(Me.chkKentucky, "chkKentucky")
        Me.chkKentucky.Name = "chkKentucky"
        Me.chkKentucky.UseVisualStyleBackColor = True
        '
        'chkKansas
        '
        resources.ApplyResources(Me.chkKansas, "chkKansas")
        Me.chkKansas.Name = "chkKansas"
        Me.chkKansas.UseVisualStyleBackColor = True
        '
        'chkIndiana
        '
        resources.ApplyResources(Me.chkIndiana, "chkIndiana")
        Me.chkIndiana.Name = "chkIndiana"
        Me.chkIndiana.UseVisualStyleBackColor = True
        '
        'chkIllinois
        '
        resources.ApplyResources(Me.chkIllinois, "chkIllinois")
        Me.chkIllinois.Name = "chkIllinois"
        Me.chkIllinois.UseVisualStyleBackColor = True
        '
        'chkIdaho
        '
        resources.ApplyResources(Me.chkIdaho, "chkIdaho")
        Me.chkIdaho.Name = "chkIdaho"
        Me.chkIdaho.UseVisualStyleBackColor = True
        '
        'chkHawaii
        '
        resources.ApplyResources(Me.chkHawaii, "chkHawaii")
        Me.chkHawaii.Name = "chkHawaii"
        Me.chkHawaii.UseVisualStyleBackColor = True
        '
        'chkGeorgia
        '
        resources.ApplyResources(Me.chkGeorgia, "chkGeorgia")
        Me.chkGeorgia.Name = "chkGeorgia"
        Me.chkGeorgia.UseVisualStyleBackColor = True
        '
        'chkFlorida
        '
        resources.ApplyResources(Me.chkFlorida, "chkFlorida")
        Me.chkFlorida.Name = "chkFlorida"
        Me.chkFlorida.UseVisualStyleBackColor = True
        '
        'chkDC
        '
        resources.ApplyResources(Me.chkDC, "chkDC")
        Me.chkDC.Name = "chkDC"
        Me.chkDC.UseVisualStyleBackColor = True
        '
        'chkDelaware
        '
        resources.ApplyResources(Me.chkDelaware, "chkDelaware")
        Me.chkDelaware.Name = "chkDelaware"
        Me.chkDelaware.UseVisualStyleBackColor = True
        '
        'chkConnecticut
        '
        resources.ApplyResources(Me.chkConnecticut, "chkConnecticut")
        Me.chkConnecticut.Name = "chkConnecticut"
        Me.chkConnecticut.UseVisualStyleBackColor = True
        '
        'chkColorado
        '
        resources.ApplyResources(Me.chkColorado, "chkColorado")
        Me.chkColorado.Name = "chkColorado"
        Me.chkColorado.UseVisualStyleBackColor = True
        '
        'chkCalifornia
        '
        resources.ApplyResources(Me.chkCalifornia, "chkCalifornia")
        Me.chkCalifornia.Name = "chkCalifornia"
        Me.chkCalifornia.UseVisualStyleBackColor = True
        '
        'chkArkansas
        '
        resources.ApplyResources(Me.chkArkansas, "chkArkansas")
        Me.chkArkansas.Name = "chkArkansas"
        Me.chkArkansas.UseVisualStyleBackColor = True
        '
        'chkArizona
        '
        resources.ApplyResources(Me.chkArizona, "chkArizona")
        Me.chkArizona.Name = "chkArizona"
        Me.chkArizona.UseVisualStyleBackColor = True
        '
        'chkAlaska
        '
        resources.ApplyResources(Me.chkAlaska, "chkAlaska")
        Me.chkAlaska.Name = "chkAlaska"
        Me.chkAlaska.UseVisualStyleBackColor = True
        '
        'chkAlabama
        '
        resources.ApplyResources(Me.chkAlabama, "chkAlabama")
        Me.chkAlabama.Name = "chkAlabama"
        Me.chkAlabama.UseVisualStyleBackColor = True
        '
        'chkCommonCore
        '
        resources.ApplyResources(Me.chkCommonCore, "chkCommonCore")
        Me.chkCommonCore.Name = "chkCommonCore"
        Me.chkCommonCore.UseVisualStyleBackColor = True
        '
        'proStandards
        '
        resources.ApplyResources(Me.proStandards, "proStandards")
        Me.proStandards.Name = "proStandards"
        Me.proStandards.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnDone
        '
        resources.ApplyResources(Me.btnDone, "btnDone")
        Me.btnDone.Name = "btnDone"
        Me.btnDone.UseVisualStyleBackColor = True
        '
        'btnDeselectAll
        '
        resources.ApplyResources(Me.btnDeselectAll, "btnDeselectAll")
        Me.btnDeselectAll.Name = "btnDeselectAll"
        Me.btnDeselectAll.UseVisualStyleBackColor = True
        '
        'btnSelectAll
        '
        resources.ApplyResources(Me.btnSelectAll, "btnSelectAll")
        Me.btnSelectAll.Name = "btnSelectAll"
        Me.btnSelectAll.UseVisualStyleBackColor = True
        '
        'frmStandardsSelection
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnDeselectAll)
        Me.Controls.Add(Me.proStandards)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.pnlStandards)
        Me.Controls.Add(Me.btnDone)
        Me.Controls.Add(Me.btnSelectAll)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmStandardsSelection"
        Me.ShowIcon = False
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.pnlStandards.ResumeLayout(False)
        Me.pnlStandards.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlStandards As System.Windows.Forms.Panel
    Friend WithEvents chkUnitedKingdom As System.Windows.Forms.CheckBox
    Friend WithEvents chkIreland As System.Windows.Forms.CheckBox
    Friend WithEvents chkCanada As System.Windows.Forms.CheckBox
    Friend WithEvents chkAustralia As System.Windows.Forms.CheckBox
    Friend WithEvents chkWyoming As System.Windows.Forms.CheckBox
    Friend WithEvents chkWisconsin As System.Windows.Forms.CheckBox
    Friend WithEvents chkWestVirginia As System.Windows.Forms.CheckBox
    Friend WithEvents chkWashington As System.Windows.Forms.CheckBox
    Friend WithEvents chkVirginia As System.Windows.Forms.CheckBox
    Friend WithEvents chkVermont As System.Windows.Forms.CheckBox
    Friend WithEvents chkUtah As System.Windows.Forms.CheckBox
    Friend WithEvents chkTexas As System.Windows.Forms.CheckBox
    Friend WithEvents chkTennessee As System.Windows.Forms.CheckBox
    Friend WithEvents chkSouthDakota As System.Windows.Forms.CheckBox
    Friend WithEvents chkSouthCarolina As System.Windows.Forms.CheckBox
    Friend WithEvents chkRhodeIsland As System.Windows.Forms.CheckBox
    Friend WithEvents chkPennsylvania As System.Windows.Forms.CheckBox
    Friend WithEvents chkOregon As System.Windows.Forms.CheckBox
    Friend WithEvents chkOklahoma As System.Windows.Forms.CheckBox
    Friend WithEvents chkOhio As System.Windows.Forms.CheckBox
    Friend WithEvents chkNorthDakota As System.Windows.Forms.CheckBox
    Friend WithEvents chkNorthCarolina As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewYork As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewMexico As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewJersey As System.Windows.Forms.CheckBox
    Friend WithEvents chkNewHampshire As System.Windows.Forms.CheckBox
    Friend WithEvents chkNevada As System.Windows.Forms.CheckBox
    Friend WithEvents chkNebraska As System.Windows.Forms.CheckBox
    Friend WithEvents chkMontana As System.Windows.Forms.CheckBox
    Friend WithEvents chkMissouri As System.Windows.Forms.CheckBox
    Friend WithEvents chkMississippi As System.Windows.Forms.CheckBox
    Friend WithEvents chkMinnesota As System.Windows.Forms.CheckBox
    Friend WithEvents chkMichigan As System.Windows.Forms.CheckBox
    Friend WithEvents chkMassachusetts As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaryland As System.Windows.Forms.CheckBox
    Friend WithEvents chkMaine As System.Windows.Forms.CheckBox
    Friend WithEvents chkLouisiana As System.Windows.Forms.CheckBox
    Friend WithEvents chkKentucky As System.Windows.Forms.CheckBox
    Friend WithEvents chkKansas As System.Windows.Forms.CheckBox
    Friend WithEvents chkIndiana As System.Windows.Forms.CheckBox
    Friend WithEvents chkIllinois As System.Windows.Forms.CheckBox
    Friend WithEvents chkIdaho As System.Windows.Forms.CheckBox
    Friend WithEvents chkHawaii As System.Windows.Forms.CheckBox
    Friend WithEvents chkGeorgia As System.Windows.Forms.CheckBox
    Friend WithEvents chkFlorida As System.Windows.Forms.CheckBox
    Friend WithEvents chkDC As System.Windows.Forms.CheckBox
    Friend WithEvents chkDelaware As System.Windows.Forms.CheckBox
    Friend WithEvents chkConnecticut As System.Windows.Forms.CheckBox
    Friend WithEvents chkColorado As System.Windows.Forms.CheckBox
    Friend WithEvents chkCalifornia As System.Windows.Forms.CheckBox
    Friend WithEvents chkArkansas As System.Windows.Forms.CheckBox
    Friend WithEvents chkArizona As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlaska As System.Windows.Forms.CheckBox
    Friend WithEvents chkAlabama As System.Windows.Forms.CheckBox
    Friend WithEvents chkCommonCore As System.Windows.Forms.CheckBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnDone As System.Windows.Forms.Button
    Friend WithEvents btnDeselectAll As System.Windows.Forms.Button
    Friend WithEvents btnSelectAll As System.Windows.Forms.Button
    Friend WithEvents proStandards As System.Windows.Forms.ProgressBar
End Class
