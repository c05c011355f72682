namespace BRADADEX
{
    /// <summary>
    /// The arrow overlay shown over the lists (FrmLaboratorio.PnlFreccia): the background image
    /// panel under the name the forms use.
    /// </summary>
    public class cpt : BackgroundImagePanel
    {
    }
}
