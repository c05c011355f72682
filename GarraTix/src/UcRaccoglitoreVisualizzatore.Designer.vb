Imports TenTec.Windows.iGridLib
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcRaccoglitoreVisualizzatore
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Bs As System.Windows.Forms.BindingSource
    Friend WithEvents Sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuRimuovi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuTaglia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuXRay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Tbc As System.Windows.Forms.TabControl
    Friend WithEvents Bn As System.Windows.Forms.BindingNavigator
    Friend WithEvents BtnLast As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnPrevious As System.Windows.Forms.ToolStripButton
    Friend WithEvents BtnFirst As System.Windows.Forms.ToolStripButton
    Friend WithEvents LblPosizione As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Sep6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuStatoUso As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNuovoGommaIntegra As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNuovoLinguellato As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuUsato As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSconosciuto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuProprietà As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuPosseduto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuNonPosseduto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTag As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuTagImposta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuSeleziona As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSelezionaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSelezionaSconosciuti As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCancellaSelezione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuXrayMisto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuXrayDoppioni As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Pp As PicPlus
    Friend WithEvents BtnModifica As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnRaccoglitoreModifica As System.Windows.Forms.ToolStripButton
    Friend WithEvents Tlt As System.Windows.Forms.ToolTip
    Friend WithEvents MnuCopia As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCopiaPiùVolte As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuCambiaImmagine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Sep1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TxtPagine As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Sep8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuQualità As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents MnuQualitàStandard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuQualitàAlta As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEsportaImmagini As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuImmaginiEsportaSelezione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuImmaginiEsportaTutto As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuIncolla As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuApriScheda As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents ImgLst As System.Windows.Forms.ImageList
    Friend WithEvents Lst As System.Windows.Forms.ListView
    Friend WithEvents ImgGrandi As System.Windows.Forms.ImageList
    Friend WithEvents TpRaccoglitoriElencoVisualizza As System.Windows.Forms.TabPage
    Friend WithEvents ImgPiccole As System.Windows.Forms.ImageList
    Friend WithEvents CmsLstRaccoglitoriElenco As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MnuIconeGrandi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuDettagli As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents BtnRaccoglitoreNuovo As System.Windows.Forms.ToolStripButton
    Friend WithEvents Sep10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents BtnRaccoglitoreDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents MnuIncollaClassico As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuIncollaInPosizione As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuIncollaPrima As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuIncollaDopo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Sep11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MnuCambiaSfondo As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSfondoApri As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuSfondoRimuovi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuEsportazione As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents BtnEsportaPDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BtnEsportaCSV As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuModificaImmagine As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MnuModificaTitolo As System.Windows.Forms.ToolStripMenuItem

    Private _dtRaccoglitori As System.Data.DataTable
    Private _dtRaccoglitoriPagine As System.Data.DataTable
    Private DtArchivioBasiFotoRaccoglitori As System.Data.DataTable
    Private RowRaccoglitore As System.Data.DataRow
    Private rect As System.Collections.Generic.List(Of record)
    Private NoMove As Boolean
    Private Gr As System.Drawing.Graphics
    Private Img As System.Drawing.Bitmap
    Private _idRaccoglitore As Integer
    Private DtFrancobolliPartenza As System.Data.DataTable
    Private _Avanzate As UcRaccoglitoreVisualizzatore.Avanzate
    Public PaginaCorrente As Integer
    Private Base As Short
    Private Altezza As Short
    Private _zoom As Single
    Private _point As System.Drawing.Point
    Private oldPaginaNumero As Short
    Private oldRaccoglitore As String
    Private oldID As Integer
    Private BaseMm As Short
    Private PxMm As Double
    Private _tmpIdRaccoglitore As Integer
    Private _numeroPagineReportElenco As Integer
    Private _rowOver As System.Data.DataRow
    Private _oldX As Integer
    Private _oldY As Integer
    Private newRec As System.Drawing.Rectangle
    Private Rettangoli As System.Collections.Generic.List(Of System.Drawing.Rectangle)
    Private Const _latoMMFrancobolloSconosciutoStandard As Byte = 40
    Private _immagini As System.Collections.Generic.List(Of System.Drawing.Image)
    Private _dfTitolo As System.Drawing.StringFormat
    Private _dfCenter As System.Drawing.StringFormat
    Private _dfFar As System.Drawing.StringFormat
    Private _dfNear As System.Drawing.StringFormat
    Private Lv As PictureBoxPlus.Stati
    Private tm As System.Windows.Forms.Timer
    Private _pointC As System.Drawing.Point
    Private _pointOldIntersezione As System.Drawing.Point
    Private _percorsoImmagini As String
    Private _oldPosizioneTab As Short
    Private _posizioneTabPrima As Boolean
    Public _isModello As Boolean
    Private _rettangoliOld As System.Collections.Generic.List(Of record)
    Private _distanzaIncollaMinima As Byte
    Private _fntTitolo As System.Drawing.Font
    Private _fntPaginaNumero As System.Drawing.Font

End Class
