<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmXRayC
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
    Friend WithEvents PicSorgente As PictureBox
    Private components As System.ComponentModel.IContainer
    Friend WithEvents BnSorgenti As System.Windows.Forms.BindingNavigator
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents BtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents BsSorgenti As System.Windows.Forms.BindingSource
    Friend WithEvents Bw1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents PnlRisultati As System.Windows.Forms.Panel
    Friend WithEvents Tls As System.Windows.Forms.ToolStrip
    Friend WithEvents BtnNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnApriScheda As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnElimina As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnRaccoglitori As System.Windows.Forms.ToolStripButton
    Friend WithEvents CmsGriglia As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuVisualizzaFoto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuApriScheda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuLocalizzazione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCopiaPiùVolte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuGrigliaSelezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuGrigliaDeselezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents Sc As System.Windows.Forms.SplitContainer
    Friend WithEvents PnlTrova As System.Windows.Forms.Panel
    Friend WithEvents PnlSorgente As System.Windows.Forms.Panel
    Friend WithEvents LblInfo As System.Windows.Forms.Label
    Friend WithEvents BtnXray As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnAssociaDissocia As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuElimina As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BsPaginazione As System.Windows.Forms.BindingSource
    Friend WithEvents CmsRaccoglitori As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuRaccoglitoriSelezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuRaccoglitoriDeselezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Err1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents PnlFiltro As System.Windows.Forms.Panel
    Friend WithEvents BtnCerca As System.Windows.Forms.Button
    Friend WithEvents BtnFiltriReset As System.Windows.Forms.Button
    Friend WithEvents LblRisultati As System.Windows.Forms.Label
    Friend WithEvents GrbAvanzate As System.Windows.Forms.GroupBox
    Friend WithEvents PnlAvanzate As System.Windows.Forms.Panel
    Friend WithEvents CmbSerie As System.Windows.Forms.ComboBox
    Friend WithEvents LblSerie As System.Windows.Forms.Label
    Friend WithEvents CmbDentellatura As System.Windows.Forms.ComboBox
    Friend WithEvents LblDentellatura As System.Windows.Forms.Label
    Friend WithEvents CmbFiligrana As System.Windows.Forms.ComboBox
    Friend WithEvents LblFiligrana As System.Windows.Forms.Label
    Friend WithEvents TxtAnnoDal As System.Windows.Forms.TextBox
    Friend WithEvents CmbColore As System.Windows.Forms.ComboBox
    Friend WithEvents CmbNazione As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPeriodoDettaglio As System.Windows.Forms.ComboBox
    Friend WithEvents CmbPeriodo As System.Windows.Forms.ComboBox
    Friend WithEvents LblPeriodoDettaglio As System.Windows.Forms.Label
    Friend WithEvents LblAnno As System.Windows.Forms.Label
    Friend WithEvents TxtCatalogoNumero As System.Windows.Forms.TextBox
    Friend WithEvents LblCatalogoNumero As System.Windows.Forms.Label
    Friend WithEvents LblColore As System.Windows.Forms.Label
    Friend WithEvents TxtAnnoAl As System.Windows.Forms.TextBox
    Friend WithEvents LblNazione As System.Windows.Forms.Label
    Friend WithEvents LblPeriodo As System.Windows.Forms.Label
    Friend WithEvents CmbCatalogo As System.Windows.Forms.ComboBox
    Friend WithEvents TxtAltezza As System.Windows.Forms.TextBox
    Friend WithEvents LblCatalogo As System.Windows.Forms.Label
    Friend WithEvents TxtBase As System.Windows.Forms.TextBox
    Friend WithEvents GrbRaccoglitori As System.Windows.Forms.GroupBox
    Friend WithEvents LblTag As System.Windows.Forms.Label
    Friend WithEvents CmbTag As System.Windows.Forms.ComboBox
    Friend WithEvents ChkRaccoglitori As System.Windows.Forms.CheckBox
    Friend WithEvents GrbBase As System.Windows.Forms.GroupBox
    Friend WithEvents PicCondividi As System.Windows.Forms.PictureBox
    Friend WithEvents TxtRicercaLibera As System.Windows.Forms.TextBox
    Friend WithEvents ChkCondivisione As System.Windows.Forms.CheckBox
    Friend WithEvents CmbValuta As System.Windows.Forms.ComboBox
    Friend WithEvents TxtValore As System.Windows.Forms.TextBox
    Friend WithEvents LblRicercaLibera As System.Windows.Forms.Label
    Friend WithEvents LblValore As System.Windows.Forms.Label
    Friend WithEvents LblValuta As System.Windows.Forms.Label
    Friend WithEvents BindingNavigatorCountItem As System.Windows.Forms.ToolStripLabel
    Friend WithEvents CmbPageSize As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents BindingNavigatorSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMoveLastItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveNextItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorPositionItem As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents BindingNavigatorSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BindingNavigatorMovePreviousItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents BindingNavigatorMoveFirstItem As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColRaccoglitore As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PnlAvanzamento As System.Windows.Forms.Panel
    Friend WithEvents PicAvanzamento As System.Windows.Forms.PictureBox
    Friend WithEvents TlsMenù As System.Windows.Forms.ToolStrip
    Friend WithEvents LblAvanzamento As System.Windows.Forms.ToolStripLabel
    Public WithEvents BtnAvanzamentoInterrompi As System.Windows.Forms.ToolStripButton
    Friend WithEvents ColCenter As TenTec.Windows.iGridLib.iGColHdrStyleDesign
    Friend WithEvents CelFoto As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelPosseduti As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelTitolo As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelValore As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelValuta As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelEmissione As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelStandard As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents CelModifica As TenTec.Windows.iGridLib.iGCellStyleDesign
    Friend WithEvents GrdDati As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents GrdRaccoglitori As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle1 As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle1 As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle1 As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents CmbUtente As System.Windows.Forms.ComboBox
    Friend WithEvents LblUtente As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Cpt2 As System.Windows.Forms.PictureBox
    Friend WithEvents Cpt1 As System.Windows.Forms.PictureBox
    Friend WithEvents Cpt3 As System.Windows.Forms.PictureBox
    Friend WithEvents PnlSerie As System.Windows.Forms.Panel
    Friend WithEvents LblSerieDescrizione As System.Windows.Forms.Label
    Friend WithEvents LblSerieTotali As System.Windows.Forms.Label
    Friend WithEvents LblQuotazioniComplessive As System.Windows.Forms.Label
    Friend WithEvents LblQuotazioniUsato As System.Windows.Forms.Label
    Friend WithEvents LblQuotazioniNuovoLinguellato As System.Windows.Forms.Label
    Friend WithEvents LblQuotazioniNuovo As System.Windows.Forms.Label
    Private CurImage As Bitmap
    Private Interrompi As Boolean
    Private _doppioniOn As Boolean
    Private _noMove As Boolean

    Private DisattivaXRay As Boolean
    Public xRayON As Boolean
    Private DtIntestazioniPreDati As DataTable
    Private RowIntestazionePreDati As DataRow

    Private URV As UcRaccoglitoreVisualizzatore

    Private _cmd As String
    Private _ordinamentoCustom As Boolean
    'Dichiarazione degli eventi qui perchè VS degrada la visulaizzazione del designer
    Private Event Cerca As CercaEventHandler
    Private ObjFiltro As Filtro

    Private NoFiltro As Boolean
    Private _recordTotali As Integer
    Private _startPosizione As Integer

End Class
