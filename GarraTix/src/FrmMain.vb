' Handlers for the main MDI window of the stamp-collection program: its menus open the other
' forms, some as modal dialogs and others as maximized MDI children. Load compares the running
' assembly version with rows in the Voci table to decide whether to show the version-news dialog.
' The Window menu is rebuilt each time it opens, so it lists the current children. Closing the
' main form closes the OleConn connection first and then runs FrmGame modally. Several forms are
' the My.Forms default instances, so the settings made here stay on them between uses.
Imports BRADADEXDataLayer.Classes.XRayStatic
Imports GarraTix.Classes

Partial Public Class FrmMain

#Region "Form & control"


    Private Sub FrmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Dbl.ExecuteCmd("Select count(*) from Voci where Tipo = 'VersioneNovità' and Voce = '" & My.Application.Info.Version.ToString & "'", True) = 0 Then
            FrmVersioneNovità.ShowDialog()
        End If
    End Sub

    Private Sub FrmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dbl.OleConn.Close()
        ' The main window is hidden first, so only FrmGame is visible; ShowDialog blocks, so the
        ' close goes on only after FrmGame is dismissed.
        Me.Hide()
        FrmGame.ShowDialog()
    End Sub
#End Region

#Region "Palette items"

    Private Sub MnuArchivioApri_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuArchivioApri.Click
        Dim XRayFrm As FrmXRayC = GetFrmFrancobolliArchivio(True)
        XRayFrm.MdiParent = Me
        XRayFrm.Show()
        XRayFrm.WindowState = FormWindowState.Maximized
        ' Clearing the local reference does not close the form, because it stays open as an MDI
        ' child of this window.
        XRayFrm = Nothing
    End Sub

    Private Sub MnuNuovaScheda_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNuovaScheda.Click
        Dim FrmScheda As New FrmScheda(True, New Visualizzatore(), -1)
        FrmScheda.ShowDialog()
    End Sub

    Private Sub MnuRaccoglitoriElenco_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRaccoglitoriElenco.Click, MnuModelliElenco.Click
        ' One handler serves both menu items; the late-bound sender.name picks the models list
        ' only for MnuModelliElenco.
        Dim FrmRaccoglitori As FrmRaccoglitoriElenco = GetFrmRaccoglitoriElenco(sender.name = "MnuModelliElenco")
        FrmRaccoglitori.MdiParent = Me
        FrmRaccoglitori.Show()
        FrmRaccoglitori.WindowState = FormWindowState.Maximized
        FrmRaccoglitori = Nothing
    End Sub

    Private Function GetFrmRaccoglitoriElenco(ByVal IsModello As Boolean) As FrmRaccoglitoriElenco
        ' An open list whose UcRV.IsModello matches the request is returned as it is, so each mode
        ' gets one list window and a second click reuses it.
        For Each OpenForm As Form In Application.OpenForms
            If TypeOf (OpenForm) Is FrmRaccoglitoriElenco AndAlso DirectCast(OpenForm, FrmRaccoglitoriElenco).UcRV.IsModello = IsModello Then
                Return OpenForm
            End If
        Next
        Dim F As New FrmRaccoglitoriElenco(IsModello)
        ' Only the models list is retitled; the plain binders list keeps the form's own caption.
        If IsModello Then
            With F
                .Text = "Elenco modelli raccoglitori"
            End With
        End If
        Return F
    End Function

    Private Sub MnuRaccoglitoreNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuRaccoglitoreNuovo.Click
        Dim FrmRaccoglitore As New FrmRaccoglitore(0, False)
        FrmRaccoglitore.ShowDialog()
    End Sub

    Private Sub MnuModelloNuovo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuModelloNuovo.Click
        ' The two "new" handlers open the same dialog modally and differ only in their two
        ' constructor arguments.
        Dim FrmRaccoglitore As New FrmRaccoglitore(-1, True)
        FrmRaccoglitore.ShowDialog()
    End Sub

    Private Sub MnuLaboratorio_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuLaboratorio.Click
        ' My.Forms hands back the default instance, so later clicks reuse the same laboratory
        ' window while it is still undisposed.
        Dim FrmLab As FrmLaboratorio = My.Forms.FrmLaboratorio
        FrmLab.MdiParent = Me
        FrmLab.TopMost = True
        FrmLab.Show()
        FrmLab.WindowState = FormWindowState.Maximized
        FrmLab = Nothing
    End Sub

    Private Sub MnuCondivisioneImpostazioni_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuCondivisioneImpostazioni.Click
        My.Forms.FrmCondivisioneImpostazioni.ShowDialog()
    End Sub

    Private Sub MnuSincronizzazione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuSincronizzazione.Click
        Dim FrmSincronizzazione As New FrmSincronizzazione
        FrmSincronizzazione.ShowDialog()
    End Sub

    Private Sub Mnu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNazioni.Click, _
    MnuPeriodiPeriodiDettagli.Click, MnuSerie.Click, MnuStampatiDa.Click, MnuTipiStampe.Click, _
    MnuTipologie.Click, MnuValute.Click, MnuCataloghi.Click, MnuCategorie.Click, MnuCategorieSottocategorie.Click, _
    MnuSottocategorie.Click, MnuColori.Click, MnuDentellature.Click, MnuDentellatureTipi.Click, MnuDisegnatori.Click, _
    MnuFiligrane.Click, MnuFontiQuotazioni.Click, MnuPeriodi.Click, MnuPeriodiDettagli.Click, MnuNazioniPeriodi.Click
        ' Tag must be a string of at least four '#'-separated fields, for example "A#b#c#d", which
        ' gives "A", "b", "c" and "d". Fewer fields raise an index error, and a missing Tag fails
        ' on the late-bound Split.
        Dim MnuItm As String = CStr(sender.tag.split("#")(0))
        Dim MnuItmNomeSing As String = CStr(sender.tag.split("#")(1))
        Dim MnuItmNomeSingDef As String = CStr(sender.tag.split("#")(2))
        Dim MnuItmNomePlur As String = CStr(sender.tag.split("#")(3))
        Dim FrmTabelle As Form = New FrmDati(MnuItm, MnuItmNomeSing, MnuItmNomeSingDef, MnuItmNomePlur)
        FrmTabelle.ShowDialog()
    End Sub


#End Region

#Region "Menu Window"

    Public Sub RefreshWindowList()

        Dim Numero As Integer = MdiChildren.Length
        ' The loop walks backwards so that RemoveAt never shifts an index still to be visited. It
        ' keeps only the three layout commands and Sep6.
        For I As Integer = MnuFinestre.DropDownItems.Count - 1 To 0 Step -1
            Dim TsItm As ToolStripItem = MnuFinestre.DropDownItems.Item(I)
            If Not TsItm Is MnuFinestreAffiancaOrizzontalmente And _
                Not TsItm Is MnuFinestreAffiancaVerticalmente And _
                Not TsItm Is MnuFinestreDisponi And _
                Not TsItm Is Sep6 Then
                MnuFinestre.DropDownItems.RemoveAt(I)
            End If
        Next
        If Numero > 0 Then
            Dim FinestraAttiva As Integer = 1
            For Each Frm As Form In MdiChildren
                ' FrmBkg never gets an entry, and FrmArchivio gets an item that is not inserted.
                ' The number grows only for inserted items, so children FrmBkg, A, FrmArchivio and
                ' B give "1. A" and "2. B".
                If Frm.Name <> "FrmBkg" Then
                    Dim ItemFinestra As New ToolStripMenuItem
                    ItemFinestra.Text = FinestraAttiva.ToString & ". " & Frm.Text
                    ' The child form itself is stored in Tag so that WindowMenuItemClicked can
                    ' activate it.
                    ItemFinestra.Tag = Frm
                    ' A check mark shows which child is active at the moment the menu opens.
                    If Frm Is ActiveMdiChild Then ItemFinestra.Checked = True
                    AddHandler ItemFinestra.Click, AddressOf WindowMenuItemClicked
                    If Frm.Name <> "FrmArchivio" Then
                        MnuFinestre.DropDownItems.Insert(MnuFinestre.DropDownItems.Count, ItemFinestra)
                        FinestraAttiva += 1
                    End If
                End If
            Next
        End If
    End Sub

    Private Sub WindowMenuItemClicked(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim menuItem As ToolStripMenuItem = TryCast(sender, ToolStripMenuItem)
        Dim currentForm As Form = TryCast(menuItem.Tag, Form)
        If Not currentForm Is Nothing Then currentForm.Activate()
    End Sub

    Private Sub MnuFinestre_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFinestre.DropDownOpening
        RefreshWindowList()
        ' OpenForms also counts this main form and any non-MDI form, so a single open child
        ' already gives 2 and enables the layout commands.
        MnuFinestreAffiancaOrizzontalmente.Enabled = Application.OpenForms.Count > 1
        MnuFinestreAffiancaVerticalmente.Enabled = MnuFinestreAffiancaOrizzontalmente.Enabled
        MnuFinestreDisponi.Enabled = MnuFinestreAffiancaOrizzontalmente.Enabled
    End Sub

    Private Sub MnuFinestreAffiancaVerticalmente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFinestreAffiancaVerticalmente.Click
        Me.LayoutMdi(MdiLayout.TileVertical)
    End Sub

    Private Sub MnuFinestreAffiancaOrizzontalmente_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFinestreAffiancaOrizzontalmente.Click
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub MnuFinestreDisponi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuFinestreDisponi.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

#End Region

#Region "Menu Help"

#Region "Informazioni"

    Private Sub MnuInformazioniSu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuInformazioniSu.Click
        ' These changes are made on the default start-up instance and so stay in effect after the
        ' dialog closes.
        FrmInizio.Text = "Informazioni su..."
        FrmInizio.Height = 235
        ' Mono's ShowDialog disables every open form, this one too (hidden since the start): enabled again once shown.
        BeginInvoke(New MethodInvoker(Sub() FrmInizio.Enabled = True))
        FrmInizio.ShowDialog()
    End Sub

#End Region

#End Region

#Region "Menù Strumenti"

    Private Sub BtnImpostazioniXray_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnImpostazioniXray.Click
        FrmXRaySettings.ShowDialog()
    End Sub

#End Region

#Region "Menù Controllo"

    Private Sub MnuEsitoSchedeCondivise_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuEsitoSchedeCondivise.Click
        ' As a default instance this form is reused on each click rather than created anew.
        FrmEsitoSchedeCondivise.MdiParent = Me
        FrmEsitoSchedeCondivise.Show()
        FrmEsitoSchedeCondivise.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub MnuTop100_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTop100.Click
        FrmTop100.ShowDialog()
    End Sub

#End Region

#Region "Menu Novità"
    Private Sub MnuNovitàVersione_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuNovitàVersione.Click
        FrmVersioneNovità.ShowDialog()
    End Sub
#End Region

#Region "Menu allenamento"

    Private Sub MnuTimeMachine_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuTimeMachine.Click
        Dim Fr As New FrmIntro
        ' Time Machine opens FrmIntro modally, not as an MDI child.
        Fr.ShowDialog()
    End Sub

    Private Sub MnuAllenamento_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuAllenamento.DropDownOpening
        ' The item is disabled when any MDI child is an FrmIntro or an FrmQuiz, and enabled again
        ' only when neither is found.
        For Each Frm As Form In MdiChildren
            If TypeOf (Frm) Is FrmIntro Or TypeOf (Frm) Is FrmQuiz Then
                MnuTimeMachine.Enabled = False
                Exit Sub
            End If
        Next
        MnuTimeMachine.Enabled = True
    End Sub
#End Region

#Region "Menù manuale d'uso"
    Private Sub MnuManualeDuso_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuManualeDuso.Click
        ' The path is resolved from the program folder, and Process.Start opens the file with the
        ' PDF viewer registered in Windows, or elsewhere with the desktop's opener xdg-open. A
        ' missing file or opener raises an exception here.
        Dim Manuale As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "Varie", "ManualeFrancobollino.pdf")
        ApriDocumento(Manuale)
    End Sub
#End Region

#Region "Importa da foglio di calcolo"

    Private Sub MnuImportaDaFoglioDiCalcolo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MnuImportaDaFoglioDiCalcolo.Click

    End Sub

#End Region

End Class
